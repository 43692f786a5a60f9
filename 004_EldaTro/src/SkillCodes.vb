' Creates, updates, deletes and reads skill code records through a SkillCodes web service proxy,
' and lists them as ADO recordset XML. Initialise must succeed before any other method, since each
' one calls through the service field it sets. Update and Delete read the record first, so the
' service receives its current state.
Imports EldaTro.SkillCodesService
Imports System.Web
Imports System.Text
Imports System.IO

Public Class SkillCodes

    Private service As SkillCodesService.SkillCodes_Service

    ''' <summary>
    ''' Any exception while building the proxy is reported as False rather than thrown.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean

        Try
            service = New SkillCodesService.SkillCodes_Service
            service.Url = url
            service.Credentials = New System.Net.NetworkCredential(user, password, domain)


            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Sub Create(ByVal code As String, ByVal description As String)

        ' Only Code and Description are set; every other field keeps the value a new SkillCodes
        ' object starts with.
        Dim skillCode As SkillCodesService.SkillCodes = New SkillCodesService.SkillCodes
        skillCode.Code = code
        skillCode.Description = description
        service.Create(skillCode)

    End Sub

    Public Sub Update(ByVal code As String, ByVal description As String)

        ' Reading first gives the object the service's current Key, and the update is sent with
        ' that Key. When Read returns Nothing for an unknown code, the next line raises a
        ' NullReferenceException.
        Dim skillCode As SkillCodesService.SkillCodes = service.Read(code)
        skillCode.Description = description
        service.Update(skillCode)

    End Sub

    ''' <summary>
    ''' The Key comes from a fresh read, so the record is deleted in its current state. Returns the
    ''' service's result, or False if no record has this code.
    ''' </summary>
    Public Function Delete(ByVal code As String) As Boolean

        Dim skillCode As SkillCodesService.SkillCodes = service.Read(code)
        If skillCode Is Nothing Then Return False
        Return service.Delete(skillCode.Key)

    End Function

    ''' <summary>
    ''' Brackets are needed because Get is a VB keyword. The result is whatever Read returns for the
    ''' code, Nothing included.
    ''' </summary>
    Public Function [Get](ByVal code As String) As SkillCodesService.SkillCodes

        Return service.Read(code)

    End Function


    ''' <summary>
    ''' Same ADO recordset layout as Projects.GetAllAsADOXML. Rows are not truncated to the declared
    ''' 20 and 40 character limits. If an exception occurs, it is written to the console and thrown
    ''' again to the caller.
    ''' </summary>
    Public Function GetAllAsADOXML() As String

        Dim sb As StringBuilder = New StringBuilder
        Dim codes() As SkillCodesService.SkillCodes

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

                ' Unlike Projects, codes are not deduplicated. Each record returned becomes one
                ' row, in the service's order.
                codes = service.ReadMultiple(Nothing, String.Empty, -1)

                For Each code As SkillCodesService.SkillCodes In codes
                    sb.AppendLine(convertTOADOXML(code))
                Next

                .AppendLine("</rs:data>")
                .AppendLine("</xml>")

            End With

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
            Console.WriteLine(ex.Message)
            Throw
        End Try

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Writes CODE_ID then DESC, in the order the schema numbers them. A record with Code WELD and
    ''' Description Arc &amp; gas gives &lt;z:row CODE_ID="WELD" DESC="Arc &amp;amp; gas"  /&gt;.
    ''' </summary>
    Private Function convertTOADOXML(ByVal sc As SkillCodesService.SkillCodes) As String

        Dim sb As StringBuilder = New StringBuilder
        sb.Append("<z:row ")
        sb.Append(XMLAttribute("CODE_ID", sc.Code)).Append(" ")
        sb.Append(XMLAttribute("DESC", sc.Description)).Append(" ")
        sb.Append(" />")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' HtmlEncode escapes ampersands, angle brackets and double quotes, so the value cannot close
    ''' the double-quoted attribute. A Nothing value yields an empty attribute.
    ''' </summary>
    Private Function XMLAttribute(ByVal field As String, ByVal value As String) As String
        Return field & "=""" & _
            System.Web.HttpUtility.HtmlEncode(value) & """"
    End Function


End Class
