' Stand-in for the VB6 library GPADMBO: capture formats (form definitions) built from the tables
' WEBFORM and WEBFORMFIELD, in the tag form the web service reads, and saved back to them.
Imports System.Text
Imports System.Text.RegularExpressions

Namespace GPADMBO

    Friend Module Forms

        Friend Function FormRow(formId As String) As DataRow
            Return FirstRow("SELECT FORM_ID, ENTITY, TABLE_NAME, FORM_TYPE, KEY_FIELD, FORM_DESCRIPTION, FORM_LABEL_WIDTH, FORM_ROLE, FORM_AUTH_LEVEL FROM WEBFORM WHERE FORM_ID = @F", "@F", formId)
        End Function

        Friend Function FormFields(formId As String) As DataTable
            Return Rows("SELECT GROUP_NO, GROUP_TITLE, FIELD_NO, FIELD_NAME, FIELD_LABEL, FIELD_TYPE, FIELD_SIZE, MANDATORY, CODE_LIST FROM WEBFORMFIELD WHERE FORM_ID = @F ORDER BY GROUP_NO, FIELD_NO", "@F", formId)
        End Function

        ''' <summary>CAPTURE_FORMAT of a form: entity, type and the other header settings, then GROUP_nn titles and GROUP_nn_FIELD_mm_* entries.</summary>
        Friend Function CaptureFormat(formId As String) As String
            Dim form = FormRow(formId)
            If form Is Nothing Then Return ""
            Dim sb As New StringBuilder("<ENTITY>" & Text(form("ENTITY")) & "</ENTITY>")
            For Each tag In {"FORM_TYPE", "FORM_DESCRIPTION", "FORM_LABEL_WIDTH", "FORM_ROLE", "FORM_AUTH_LEVEL"}
                sb.Append("<" & tag & ">" & Text(form(tag)) & "</" & tag & ">")
            Next
            Dim lastGroup = 0
            For Each f As DataRow In FormFields(formId).Rows
                Dim group = "GROUP_" & CInt(f("GROUP_NO")).ToString("00")
                If CInt(f("GROUP_NO")) <> lastGroup Then sb.Append("<" & group & ">" & Text(f("GROUP_TITLE")) & "</" & group & ">")
                lastGroup = CInt(f("GROUP_NO"))
                Dim prefix = group & "_FIELD_" & CInt(f("FIELD_NO")).ToString("00")
                sb.Append("<" & prefix & "_NAME>" & Text(f("FIELD_NAME")) & "</" & prefix & "_NAME>")
                sb.Append("<" & prefix & "_LABEL>" & Text(f("FIELD_LABEL")) & "</" & prefix & "_LABEL>")
                sb.Append("<" & prefix & "_TYPE>" & Text(f("FIELD_TYPE")) & "</" & prefix & "_TYPE>")
                sb.Append("<" & prefix & "_SIZE>" & Text(f("FIELD_SIZE")) & "</" & prefix & "_SIZE>")
                sb.Append("<" & prefix & "_MANDATORY>" & Text(f("MANDATORY")) & "</" & prefix & "_MANDATORY>")
                sb.Append("<" & prefix & "_UPDATE>Y</" & prefix & "_UPDATE>")
            Next
            Return "<CAPTURE_FORMAT>" & sb.ToString() & "</CAPTURE_FORMAT>"
        End Function

        ''' <summary>
        ''' Saves a form of an entity from its CAPTURE_FORMAT (as CaptureFormat writes it): the form,
        ''' with the table and key of the entity's other forms and its header settings, and its fields
        ''' in their groups, each with the code list the entity's forms give it.
        ''' </summary>
        Friend Sub SaveCaptureFormat(formId As String, entity As String, format As String)
            Dim table = FirstRow("SELECT TABLE_NAME, KEY_FIELD FROM WEBFORM WHERE ENTITY = @E", "@E", entity)
            Dim codeLists = Rows("SELECT f.FIELD_NAME, f.CODE_LIST FROM WEBFORMFIELD f JOIN WEBFORM w ON w.FORM_ID = f.FORM_ID WHERE w.ENTITY = @E AND f.CODE_LIST IS NOT NULL", "@E", entity).
                Rows.Cast(Of DataRow).ToLookup(Function(f) Text(f("FIELD_NAME")), Function(f) f("CODE_LIST"))
            Execute("REPLACE INTO WEBFORM (FORM_ID, ENTITY, TABLE_NAME, FORM_TYPE, KEY_FIELD, FORM_DESCRIPTION, FORM_LABEL_WIDTH, FORM_ROLE, FORM_AUTH_LEVEL) VALUES (@F, @E, @T, @Y, @K, @D, @W, @R, @A)",
                    "@F", formId, "@E", entity, "@T", table?("TABLE_NAME"), "@Y", GetTag(format, "FORM_TYPE"), "@K", table?("KEY_FIELD"),
                    "@D", GetTag(format, "FORM_DESCRIPTION"), "@W", GetTag(format, "FORM_LABEL_WIDTH"), "@R", GetTag(format, "FORM_ROLE"), "@A", GetTag(format, "FORM_AUTH_LEVEL"))
            Execute("DELETE FROM WEBFORMFIELD WHERE FORM_ID = @F", "@F", formId)
            For Each field As Match In Regex.Matches(format, "<((GROUP_(\d+))_FIELD_(\d+))_NAME>")
                Dim value = Function(suffix As String) GetTag(format, field.Groups(1).Value & suffix)
                Execute("INSERT INTO WEBFORMFIELD (FORM_ID, GROUP_NO, GROUP_TITLE, FIELD_NO, FIELD_NAME, FIELD_LABEL, FIELD_TYPE, FIELD_SIZE, MANDATORY, CODE_LIST) VALUES (@F, @G, @T, @N, @A, @L, @Y, @S, @M, @C)",
                        "@F", formId, "@G", CInt(field.Groups(3).Value), "@T", GetTag(format, field.Groups(2).Value), "@N", CInt(field.Groups(4).Value),
                        "@A", value("_NAME"), "@L", value("_LABEL"), "@Y", value("_TYPE"), "@S", If(value("_SIZE") = "", Nothing, value("_SIZE")), "@M", value("_MANDATORY"),
                        "@C", codeLists(value("_NAME")).FirstOrDefault())
            Next
        End Sub

        ''' <summary>The code lists of a form's fields as FIELD_LIST tags.</summary>
        Friend Function Features(formId As String) As String
            Dim sb As New StringBuilder()
            For Each f As DataRow In FormFields(formId).Rows
                If Text(f("CODE_LIST")) <> "" Then sb.Append("<" & Text(f("FIELD_NAME")) & "_LIST>" & Text(f("CODE_LIST")) & "</" & Text(f("FIELD_NAME")) & "_LIST>")
            Next
            Return sb.ToString()
        End Function

        Friend Function FieldList(formId As String) As String
            Return String.Join(",", FormFields(formId).Rows.Cast(Of DataRow).Select(Function(f) Text(f("FIELD_NAME"))))
        End Function

        ''' <summary>Saves the form's fields found in data to its entity: an update of the row keyed by key, or an insert.</summary>
        Friend Function SaveForm(formId As String, data As Dictionary(Of String, String), key As String, owner As KeyValuePair(Of String, String)) As String
            Dim form = FormRow(formId)
            Dim names = FormFields(formId).Rows.Cast(Of DataRow).Select(Function(f) Text(f("FIELD_NAME"))).Where(Function(n) data.ContainsKey(n) AndAlso n <> owner.Key).ToList()
            Dim entity = Text(form("TABLE_NAME")), keyField = Text(form("KEY_FIELD"))
            Dim args As New List(Of Object) From {"@K", key, "@O", owner.Value}
            For i = 0 To names.Count - 1
                args.AddRange({"@P" & i, If(data(names(i)) = "", Nothing, data(names(i)))})
            Next
            If key <> "" Then
                Dim sets = String.Join(", ", names.Select(Function(n, i) n & " = @P" & i))
                If names.Count = 0 OrElse Execute("UPDATE " & entity & " SET " & sets & " WHERE " & keyField & " = @K AND " & owner.Key & " = @O", args.ToArray()) = 0 Then Return ""
                Return key
            End If
            Dim columns = String.Join(", ", names.Concat({owner.Key}))
            Dim values = String.Join(", ", names.Select(Function(n, i) "@P" & i).Concat({"@O"}))
            Return Execute("INSERT INTO " & entity & " (" & columns & ") VALUES (" & values & ")", args.ToArray()).ToString()
        End Function

    End Module

End Namespace
