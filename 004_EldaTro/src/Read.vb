' Exports chart of accounts records from a web service to a text file in a fixed export folder and
' returns the same text. getCodes turns each hashtable key into a filter field. With filters, it
' serializes each record through XmlSerializer in convertToXML; without them, it builds ADO
' recordset XML through convertTOADOXML. Option Compare Text makes the VB comparison operators in
' this file case-insensitive. Each call ends by waiting for Enter on the console.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Net

Public Class Read

    Public Shared Function getCodes(Optional ByVal hshFilters As Hashtable = Nothing, Optional ByVal fileName As String = "") As String

        Dim service As COAService.Chart_of_Accounts_Service = New COAService.Chart_of_Accounts_Service
        ' No Url is assigned, so the proxy keeps whatever address its generated constructor sets.
        service.Credentials = New NetworkCredential("Administrator", "<password>", "EXAMPLEDOMAIN")

        Dim writer As IO.StreamWriter = Nothing
        Dim filePath As String
        ' In VB, a Nothing fileName also compares equal to an empty string, so both fall back to
        ' COA.txt.
        If Not fileName = "" Then
            filePath = "X:\Exports\" & fileName
        Else
            filePath = "X:\Exports\COA.txt"
        End If

        Dim sb As StringBuilder = New StringBuilder
        Dim result As String = ""
        Dim filterList As New List(Of Object)
        Msg("Writing to file: " & filePath)


        Try

            ' Create or open the specified file. 
            writer = IO.File.CreateText(filePath)

            If Not hshFilters Is Nothing Then
                For Each filter As String In hshFilters.Keys

                    'Do filtering here
                    Dim value As String
                    Dim tmpFilter As COAService.Chart_of_Accounts_Filter = New COAService.Chart_of_Accounts_Filter
                    value = hshFilters.Item(filter)
                    ' Keys are trimmed and their spaces become underscores, so " Account Type " is
                    ' looked up as Account_Type. Enum.IsDefined still compares names
                    ' case-sensitively despite Option Compare Text.
                    filter = filter.Trim()

                    filter = Replace(filter, " ", "_")

                    If [Enum].IsDefined(GetType(COAService.Chart_of_Accounts_Fields), filter) Then
                        tmpFilter.Field = StringToEnum(Of COAService.Chart_of_Accounts_Fields)(filter)
                        tmpFilter.Criteria = value
                        filterList.Add(tmpFilter)
                    Else
                        Msg("Filter on incorrect field")
                        Msg("You entered: " & filter)
                        ' One unknown key abandons every filter. Exit Try skips the read, which
                        ' leaves the freshly created file empty and the return value an empty
                        ' string. Finally still closes the writer and waits for Enter.
                        filterList.Clear()
                        Exit Try
                    End If
                Next

                Dim codes() As COAService.Chart_of_Accounts = service.ReadMultiple(filterList.Cast(Of COAService.Chart_of_Accounts_Filter)().ToArray, Nothing, 0)

                For Each code As COAService.Chart_of_Accounts In codes
                    ' convertToXML returns an empty string when serialization fails, so such a
                    ' record leaves only a blank line.
                    result &= convertToXML(code) & vbCrLf
                Next
                ' Each serialized record starts with this declaration, because convertToXML writes
                ' UTF-16. With Start = 1, Replace removes every occurrence and keeps the whole text.
                result = Replace(result, "<?xml version=""1.0"" encoding=""utf-16""?>", "", 1, -1, CompareMethod.Text)
                ' This branch writes the serialized records one after another, with no enclosing
                ' root element.
                sb.Append(result)
                writer.Write(result)
            Else
                Dim codes() As COAService.Chart_of_Accounts = service.ReadMultiple(Nothing, Nothing, 0)

                ' Create the XML document containing the texts. 

                sb.AppendLine("<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">")
                sb.AppendLine("<s:Schema id=""RowsetSchema"">")
                sb.AppendLine("<s:ElementType name=""row"" content=""eltOnly"" rs:updatable=""false"">")
                sb.AppendLine("<s:AttributeType name=""CODE_ID"" rs:number=""1"" rs:write=""false"" rs:keycolumn=""true"">")
                sb.AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""20"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                sb.AppendLine("</s:AttributeType>")
                sb.AppendLine("<s:AttributeType name=""DESC"" rs:number=""2"" rs:write=""false"">")
                sb.AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                sb.AppendLine("</s:AttributeType>")
                sb.AppendLine("<s:extends type=""rs:rowbase""/>")
                sb.AppendLine("</s:ElementType>")
                sb.AppendLine("</s:Schema>")
                sb.AppendLine("<rs:data>")


                For Each code As COAService.Chart_of_Accounts In codes
                    sb.AppendLine(convertTOADOXML(code))
                Next


                sb.AppendLine("</rs:data>")
                sb.AppendLine("</xml>")

                writer.Write(sb.ToString)


            End If
            ' Closing here and again in Finally is harmless, since a second Close on a
            ' StreamWriter does nothing.
            writer.Close()

        Catch ex As Exception
            ' The exception is not rethrown. The caller receives whatever sb held at the failure,
            ' which in the unfiltered branch may be a header without its closing tags.
            Msg("Something went wrong")
            Msg(ex.StackTrace)
            Msg(ex.Message)
        Finally
            If Not (writer Is Nothing) Then
                writer.Close()
            End If
            ' Runs on success and failure alike and blocks until a line is read; the input is
            ' discarded.
            Msg("Press [ENTER] to exit program!")
            Dim input As String
            input = Console.ReadLine
        End Try

        Return sb.ToString

    End Function

    Public Shared Function StringToEnum(Of T)(ByVal name As String) As T
        Return CType([Enum].Parse(GetType(T), name), T)
    End Function

    ''' <summary>
    ''' The ByRef parameter is only read. A record with No 1000 and Name Cash &amp; Bank yields
    ''' &lt;z:row CODE_ID="1000" DESC="Cash &amp;amp; Bank" /&gt;.
    ''' </summary>
    Public Shared Function convertTOADOXML(ByRef c As COAService.Chart_of_Accounts) As String

        Dim description As String = HttpUtility.HtmlEncode(c.Name)
        Return "<z:row CODE_ID=""" & HttpUtility.HtmlEncode(c.No) & """ DESC=""" & description & """ />"

    End Function


    Public Shared Function convertToXML(ByRef c As COAService.Chart_of_Accounts) As String

        Dim code As String
        Dim memStream As MemoryStream = Nothing
        Dim txtWriter As TextWriter = Nothing

        Try
            memStream = New MemoryStream()
            ' Encoding.Unicode is UTF-16, which is why the serializer writes the utf-16
            ' declaration that getCodes removes.
            txtWriter = New StreamWriter(memStream, Encoding.Unicode)
            ' Do the serialization
            Dim xmlSrlzr As System.Xml.Serialization.XmlSerializer
            xmlSrlzr = New System.Xml.Serialization.XmlSerializer(GetType(COAService.Chart_of_Accounts))
            xmlSrlzr.Serialize(txtWriter, c)
            ' Buffer the memstream
            Dim bufferLen As Integer = CInt(memStream.Length)
            ' VB array bounds are inclusive, so an upper bound of bufferLen - 1 gives exactly
            ' bufferLen bytes.
            Dim buffer() As Byte = New Byte(bufferLen - 1) {}
            ' Serialization left the position at the end, so without rewinding, Read would copy
            ' nothing.
            memStream.Seek(0, SeekOrigin.Begin)
            memStream.Read(buffer, 0, bufferLen)
            ' Map the bytes into a string
            Dim unicodeEnc As System.Text.UnicodeEncoding = New Text.UnicodeEncoding
            code = unicodeEnc.GetString(buffer).Trim
            Return code

        Catch
            code = String.Empty
        Finally
            If Not (memStream Is Nothing) Then

                memStream.Close()
            End If
            If Not (txtWriter Is Nothing) Then
                txtWriter.Close()
            End If
        End Try
        Return code

    End Function

    Public Shared Sub Msg(ByVal message As String)
        Console.WriteLine(message)
    End Sub

End Class
