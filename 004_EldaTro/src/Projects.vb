' Looks up dimension entries through a DimensionSetEntries web service proxy and exposes them to
' COM clients. Initialise must run first, because it creates the proxy held in the service field
' that every other method calls through. GetDescription filters on a dimension value code and
' returns one name. GetAllAsADOXML filters on a dimension code and emits one recordset row per
' distinct value code, formatting each row through convertTOADOXML and XMLAttribute.
Imports System.Text



<ComClass(Projects.ClassId, Projects.InterfaceId, Projects.EventsId)> _
Public Class Projects

    ''' <summary>
    ''' The ComClass attribute registers the class, its interface and its events under these
    ''' identifiers, and COM clients bind to them, so they must stay unchanged once clients are
    ''' registered.
    ''' </summary>
    Public Const ClassId As String = "9D08169F-4B32-4f70-A6D1-7AE33039081F"
    Public Const InterfaceId As String = "0BF8EF7E-502D-48eb-BC5E-0A3329F57429"
    Public Const EventsId As String = "B73AAA99-8029-42cd-BAA0-039F527EBC6B"

    ''' <summary>
    ''' Nothing until Initialise runs, so calling GetDescription or GetAllAsADOXML before that
    ''' raises a NullReferenceException.
    ''' </summary>
    Private service As DimensionSetEntriesService.DimensionSetEntries_Service

    ''' <summary>
    ''' COM creation needs a public constructor without parameters, so all setup happens in
    ''' Initialise instead.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns True whenever it returns; a failure while building the proxy escapes as an
    ''' exception. Calling it again replaces the proxy and its credentials.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean

        service = New DimensionSetEntriesService.DimensionSetEntries_Service
        service.Url = url
        service.Credentials = New System.Net.NetworkCredential(user, password, domain)
        Return True

    End Function

    ''' <summary>
    ''' When several entries share the code, only the first one returned supplies the name. No
    ''' match, or a Nothing result, gives an empty string.
    ''' </summary>
    Public Function GetDescription(ByVal dimensionCode As String) As String

        Dim filters(0) As DimensionSetEntriesService.DimensionSetEntries_Filter
        filters(0) = New DimensionSetEntriesService.DimensionSetEntries_Filter
        filters(0).Field = DimensionSetEntriesService.DimensionSetEntries_Fields.DimensionValueCode
        filters(0).Criteria = dimensionCode

        Dim entries() As DimensionSetEntriesService.DimensionSetEntries = service.ReadMultiple(filters, String.Empty, 0)
        If entries Is Nothing OrElse entries.Length = 0 Then Return String.Empty
        Return entries(0).Dimension_Value_Name

    End Function


    ''' <summary>
    ''' Builds an ADO persisted-recordset XML document with the columns CODE_ID (up to 20 chars) and
    ''' DESC (up to 40). It has one row per distinct dimension value under projectCode. If an
    ''' exception occurs, it is written to the console and thrown again to the caller.
    ''' </summary>
    Public Function GetAllAsADOXML(ByVal projectCode As String) As String


        '<rs:data>
        '<z:row CODE_ID="ASD" DESC="ASD1" />
        '</rs:data>
        '</xml>

        Dim sb As StringBuilder = New StringBuilder
        Dim filters(0) As DimensionSetEntriesService.DimensionSetEntries_Filter

        Try
            With sb
                .AppendLine("<xml xmlns:s=""uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"" xmlns:dt=""uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"" xmlns:rs=""urn:schemas-microsoft-com:rowset"" xmlns:z=""#RowsetSchema"">")
                .AppendLine("<s:Schema id=""RowsetSchema"">")
                .AppendLine("<s:ElementType name=""row"" content=""eltOnly"" rs:updatable=""false"">")
                .AppendLine("<s:AttributeType name=""CODE_ID"" rs:number=""1"" rs:write=""false"" rs:keycolumn=""true"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""20"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:AttributeType name=""DESC"" rs:number=""2"" rs:write=""false"">")
                .AppendLine("<s:datatype dt:type=""string"" rs:dbtype=""str"" dt:maxLength=""40"" rs:precision=""0"" rs:fixedlength=""false"" rs:maybenull=""false""/>")
                .AppendLine("</s:AttributeType>")
                .AppendLine("<s:extends type=""rs:rowbase""/>")
                .AppendLine("</s:ElementType>")
                .AppendLine("</s:Schema>")
                .AppendLine("<rs:data>")

                filters(0) = New DimensionSetEntriesService.DimensionSetEntries_Filter
                filters(0).Field = DimensionSetEntriesService.DimensionSetEntries_Fields.Dimension_Code
                filters(0).Criteria = projectCode

                Dim lines() As DimensionSetEntriesService.DimensionSetEntries = service.ReadMultiple(filters, String.Empty, 0)
                ' Used only as a set of codes already written. For entries with value codes A, B,
                ' A, rows A and B are emitted, and A's description comes from the first entry.
                ' Keys compare case-sensitively, so a and A give two rows.
                Dim seenProjects As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)

                For Each lin As DimensionSetEntriesService.DimensionSetEntries In lines
                    If Not seenProjects.ContainsKey(lin.DimensionValueCode) Then
                        sb.AppendLine(convertTOADOXML(lin))
                        seenProjects.Add(lin.DimensionValueCode, True)
                    End If
                Next

                .AppendLine("</rs:data>")
                .AppendLine("</xml>")

            End With

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
            Console.WriteLine(ex.Message)
            Throw
        End Try

        ' Reached only when no exception occurred, so callers never receive a half-built document.
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Attributes appear in the order the schema numbers them, CODE_ID then DESC. The extra spaces
    ''' before the closing slash are allowed in XML.
    ''' </summary>
    Private Function convertTOADOXML(ByVal d As DimensionSetEntriesService.DimensionSetEntries) As String

        Dim sb As StringBuilder = New StringBuilder
        sb.Append("<z:row ")
        sb.Append(XMLAttribute("CODE_ID", d.DimensionValueCode)).Append(" ")
        sb.Append(XMLAttribute("DESC", d.Dimension_Value_Name)).Append(" ")
        sb.Append(" />")
        Return sb.ToString
    End Function


    ''' <summary>
    ''' HtmlEncode escapes ampersands, angle brackets and double quotes, so a value such as A"B
    ''' becomes CODE_ID="A&amp;quot;B" and cannot end the attribute early. A Nothing value
    ''' concatenates as empty, giving CODE_ID="".
    ''' </summary>
    Private Function XMLAttribute(ByVal field As String, ByVal value As String) As String
        Return field & "=""" & _
            System.Web.HttpUtility.HtmlEncode(value) & """"
    End Function


End Class
