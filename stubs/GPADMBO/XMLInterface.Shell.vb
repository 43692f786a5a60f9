' Stand-in for the VB6 request object GPADMBO.XMLInterface: the desktop shell's requests.
' The desktop opens the object on its environment (OpenObject) before each XMLRequest; the request
' then runs for that environment's company and user: saved queries and their groups and exports,
' entity grids, records, the employee list, summary and diary, SQL, notes, workflow steps and
' the web forms' definitions (GET_CAPTURE_DEF, answered as for the web service; SAVE_CAPTURE_DEF).
' Rows go back in the ADO XML rowset form inside XML_DATA; names of tables and columns are checked
' against the database before they are used.
Imports System.Security
Imports System.Text.RegularExpressions

Namespace GPADMBO

    Partial Public Class XMLInterface

        Private mEnvironment As Object

        ''' <summary>Keeps the desktop's environment; its requests run for its company and user.</summary>
        Public Function OpenObject(environment As Object) As Boolean
            mEnvironment = environment
            Return environment IsNot Nothing
        End Function

        Private ReadOnly Property Company As String
            Get
                Return UCase(Trim(CStr(mEnvironment.CompanyCode)))
            End Get
        End Property

        Private ReadOnly Property UserId As String
            Get
                Return UCase(Trim(CStr(mEnvironment.UserCode)))
            End Get
        End Property

        Private Function ShellRequest(ByRef xml As String) As Boolean
            Dim reply = xml
            Try
                Select Case GetTag(xml, "REQUEST")
                    Case "SQL"
                        SetTag(reply, "XML_DATA", AdoXml(Rows(GetTag(xml, "SQL")), ""), True)
                    Case "QUERY"
                        If GetTag(xml, "QUERY_ID") <> "" Then
                            ShellQuery(reply, FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "QUERY_ID")), "", "", "", "", "")
                        Else
                            ShellQuery(reply, Nothing, GetTag(xml, "ACTIVITY"), GetTag(xml, "QUERYTYPE"), "", "", "")
                        End If
                    Case "RESET_QUERY_SELECT"
                        ShellQuery(reply, Nothing, GetTag(xml, "ENTITY_ID"), GetTag(xml, "QUERYTYPE"), GetTag(xml, "FIELD_ID"), GetTag(xml, "QUERY_FUNCTION"), GetTag(xml, "QUERY_VALUE"))
                    Case "QUERYLIST", "QUERYLISTNOTME"
                        QueryList(reply, GetTag(xml, "REQUEST") = "QUERYLIST", If(GetTag(xml, "MODE") = "", "Q", GetTag(xml, "MODE")))
                    Case "QUERY_GROUPS"
                        QueryGroups(xml, reply)
                    Case "GET_QUERY_DEF"
                        GetQueryDef(xml, reply)
                    Case "SAVE_QUERY_DEF"
                        SaveQueryDef(xml, reply)
                    Case "DELETE_QUERY_DEF"
                        Execute("DELETE FROM ADMGRIDD WHERE CODE_ID = @Q AND USER_ID = @U", "@Q", GetTag(xml, "QUERY_ID"), "@U", UserId)
                        Execute("DELETE FROM ADMGRIDH WHERE CODE_ID = @Q AND USER_ID = @U", "@Q", GetTag(xml, "QUERY_ID"), "@U", UserId)
                    Case "EXCEPTIONS"
                        Exceptions(xml, reply)
                    Case "GET_CAPTURE_DEF"
                        GetCaptureDef(xml, reply, SelectedEmployee(), "ERROR")
                    Case "SAVE_CAPTURE_DEF"
                        SaveCaptureFormat(GetTag(xml, "CODE_ID"), GetTag(xml, "ACTIVITY"), GetRaw(xml, "CAPTURE_FORMAT"))
                    Case "GET_QUERY_EXPORT_LIST"
                        SetTag(reply, "XML_DATA", AdoXml(Rows("SELECT EXPORT_REFERENCE AS CODE_ID, DESCRIPTION, CREATE_FILE, DOCUMENT_NAME FROM ADMQEXPORT WHERE QUERY_ID = @Q ORDER BY EXPORT_REFERENCE", "@Q", GetTag(xml, "QUERY_ID")), "ADMQEXPORT"), True)
                    Case "GET_QUERY_EXPORT"
                        reply &= RowTags(FirstRow("SELECT DESCRIPTION, CREATE_FILE, DOCUMENT_NAME FROM ADMQEXPORT WHERE QUERY_ID = @Q AND EXPORT_REFERENCE = @X", "@Q", GetTag(xml, "QUERY_ID"), "@X", GetTag(xml, "EXPORT_REFERENCE")))
                    Case "NEW_QUERY_EXPORT"
                        Dim last = Scalar("SELECT MAX(EXPORT_REFERENCE) FROM ADMQEXPORT WHERE QUERY_ID = @Q", "@Q", GetTag(xml, "QUERY_ID"))
                        Dim ref = "X" & (CInt(Val(Mid(last & "X0", 2))) + 1).ToString("0000")
                        Execute("INSERT INTO ADMQEXPORT (QUERY_ID, EXPORT_REFERENCE) VALUES (@Q, @X)", "@Q", GetTag(xml, "QUERY_ID"), "@X", ref)
                        SetTag(reply, "EXPORT_REFERENCE", ref)
                    Case "SAVE_QUERY_EXPORT"
                        Execute("UPDATE ADMQEXPORT SET DESCRIPTION = @D, CREATE_FILE = @C, DOCUMENT_NAME = @N WHERE QUERY_ID = @Q AND EXPORT_REFERENCE = @X",
                                "@D", GetTag(xml, "DESCRIPTION"), "@C", GetTag(xml, "CREATE_FILE"), "@N", GetTag(xml, "DOCUMENT_NAME"), "@Q", GetTag(xml, "QUERY_ID"), "@X", GetTag(xml, "EXPORT_REFERENCE"))
                    Case "DELETE_QUERY_EXPORT"
                        Execute("DELETE FROM ADMQEXPORT WHERE QUERY_ID = @Q AND EXPORT_REFERENCE = @X", "@Q", GetTag(xml, "QUERY_ID"), "@X", GetTag(xml, "EXPORT_REFERENCE"))
                    Case "EXPORT_QUERY_DATA"
                        ExportQueryData(xml, reply)
                    Case "EMP_LIST"
                        SetTag(reply, "XML_DATA", AdoXml(Rows("SELECT EMP_ID, KNOWNAS, FORENAME, SURNAME, STATUS_ID, HESA_ID, SORT_ID FROM PNLEMPMST WHERE VARIATION_ID = @V ORDER BY SURNAME, FORENAME", "@V", Company), "PNLEMPMST"), True)
                    Case "WEBCARD"
                        WebCard(xml, reply)
                    Case "RECORD"
                        Record(xml, reply)
                    Case "UPDATES"
                        UpdateRecord(xml, reply)
                    Case "DIARY"
                        SetTag(reply, "XML_DATA", AdoXml(Rows("SELECT DIARY_DATE AS [DATE], DESCRIPTION, TYPE_ID FROM PNLEMPDAY WHERE VARIATION_ID = @V AND EMP_ID = @E AND DIARY_DATE BETWEEN @S AND @F ORDER BY DIARY_DATE",
                                                                   "@V", Company, "@E", GetTag(xml, "EMP_ID"), "@S", CDate(GetTag(xml, "START_DATE")).Date, "@F", CDate(GetTag(xml, "END_DATE")).Date.AddDays(1).AddSeconds(-1)), "PNLEMPDAY"), True)
                    Case "GET_NOTES"
                        Dim entity = Table(GetTag(xml, "ACTIVITY"))
                        Dim noteId = If(Columns(entity).Contains("NOTE_ID"), Scalar("SELECT NOTE_ID FROM " & entity & " WHERE " & KeyColumn(entity) & " = @K", "@K", GetTag(xml, "SEQ_ID")), "")
                        SetTag(reply, "NOTE_ID", noteId)
                        SetTag(reply, "NOTE_TEXT", Scalar("SELECT NOTE_TEXT FROM ADMNOTE WHERE NOTE_ID = @N", "@N", noteId))
                    Case "START_WORK_FLOWS"
                        For Each action As DataRow In Rows("SELECT CODE_ID FROM ADMWFACTIONS WHERE VARIATION_ID = @V AND AF_ID = @A", "@V", Company, "@A", GetTag(xml, "ENTITY_ID")).Rows
                            Dim nextId = CLng(Val(Scalar("SELECT MAX(SEQ_ID) FROM PNLEMPWFST WHERE VARIATION_ID = @V", "@V", Company))) + 1
                            Execute("INSERT INTO PNLEMPWFST (VARIATION_ID, SEQ_ID, EMP_ID, ORIG_SEQ_ID, ACTION_ID, STATUS_ID) VALUES (@V, @S, @E, @O, @A, 'O')",
                                    "@V", Company, "@S", nextId, "@E", GetTag(xml, "EMP_ID"), "@O", GetTag(xml, "SEQ_ID"), "@A", Text(action("CODE_ID")))
                        Next
                    Case Else
                        SetTag(reply, "ERROR", "Unknown request: " & GetTag(xml, "REQUEST"))
                End Select
            Catch ex As Exception
                SetTag(reply, "ERROR", ex.Message)
            End Try
            xml = reply
            Return Not reply.Contains("<ERROR>")
        End Function

        ''' <summary>A table of the database, by name; an error for any other name.</summary>
        Private Shared Function Table(name As String) As String
            Dim found = Scalar("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @T", "@T", name)
            If found = "" Then Throw New ArgumentException("The entity " & name & " does not exist.")
            Return UCase(found)
        End Function

        Private Shared Function Columns(table As String) As List(Of String)
            Return Rows("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = @T ORDER BY ORDINAL_POSITION", "@T", table).
                Rows.Cast(Of DataRow).Select(Function(r) UCase(Text(r(0)))).ToList()
        End Function

        ''' <summary>The column that identifies a record: SEQ_ID, else CODE_ID, else EMP_ID.</summary>
        Private Shared Function KeyColumn(table As String) As String
            Dim names = Columns(table)
            Return {"SEQ_ID", "CODE_ID", "EMP_ID"}.First(Function(c) names.Contains(c))
        End Function

        ''' <summary>The employee the user has selected (the user's VAR parameter EMP_ID).</summary>
        Private Function SelectedEmployee() As String
            Return Scalar("SELECT PARAM_VALUE FROM ADMCNTRL WHERE CONTROL_TYPE = 'P' AND VARIATION_ID = @V AND LANGUAGE_ID = @U AND MODULE_ID = 'VAR' AND PARAM_ID = 'EMP_ID'", "@V", Company, "@U", UserId).Trim()
        End Function

        ''' <summary>
        ''' The rows of a saved query (header) or of an entity's grid (the user's definition of that
        ''' entity and type, made with every column when there is none): the included columns of the entity, its conditions
        ''' and the extra condition field/op/value; the company's rows only, and for the HR record
        ''' (type S) and employee card (C) the selected employee's.
        ''' </summary>
        Private Sub ShellQuery(ByRef reply As String, header As DataRow, entity As String, queryType As String, field As String, op As String, value As String)
            If header Is Nothing AndAlso entity <> "" Then
                header = FirstRow("SELECT * FROM ADMGRIDH WHERE USER_ID = @U AND ENTITY_ID = @E AND QUERY_TYPE = @T", "@U", UserId, "@E", entity, "@T", queryType)
                If header Is Nothing Then
                    ' A user without a grid of the entity gets a default one (every column), as GarraRia's
                    ' gfncDefaultScreen makes it: the shell reloads the grid by its reference.
                    Dim code = CStr(CLng(Val(Scalar("SELECT MAX(CAST(CODE_ID AS UNSIGNED)) FROM ADMGRIDH"))) + 1)
                    Execute("INSERT INTO ADMGRIDH (USER_ID, CODE_ID, ENTITY_ID, DESCRIPTION, QUERY_TYPE) VALUES (@U, @C, @E, @D, @T)",
                            "@U", UserId, "@C", code, "@E", Table(entity), "@D", "Default Screen " & Table(entity), "@T", queryType)
                    header = FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", code)
                End If
            End If
            If header IsNot Nothing Then
                entity = Text(header("ENTITY_ID"))
                queryType = Text(header("QUERY_TYPE"))
            End If
            If entity = "" Then Throw New ArgumentException("The query was not found.")
            entity = Table(entity)
            Dim names = Columns(entity)
            Dim selects As New List(Of String)
            Dim conditions As New List(Of String)
            Dim args As New List(Of Object)
            Dim layout As New Dictionary(Of String, String)
            If header IsNot Nothing Then
                For Each item As DataRow In Rows("SELECT * FROM ADMGRIDD WHERE CODE_ID = @Q ORDER BY COLUMN_POSITION", "@Q", Text(header("CODE_ID"))).Rows
                    Dim parts = Text(item("ITEM_ID")).Split("."c)
                    Dim column = UCase(parts(parts.Length - 1))
                    If UCase(parts(0)) <> entity OrElse Not names.Contains(column) Then Continue For
                    If Text(item("INCLUDE_YN")) = "Y" Then
                        selects.Add(column)
                        ' The layout saved from the grid (Save grid) goes back as the rs: attributes the grid reads.
                        layout(column) = ""
                        For Each saved In {({"COLUMN_POSITION", "columnposition"}), ({"COLUMN_WIDTH", "columnwidth"}), ({"COLUMN_SORTING", "sorting"}), ({"COLUMN_GROUPING", "grouping"})}
                            If Not IsDBNull(item(saved(0))) Then layout(column) &= " rs:" & saved(1) & "='" & SecurityElement.Escape(Text(item(saved(0)))) & "'"
                        Next
                    End If
                    AddCondition(conditions, args, column, Text(item("QUERY_FUNCTION")), Text(item("QUERY_VALUE")))
                Next
            End If
            If names.Contains(UCase(field)) Then AddCondition(conditions, args, UCase(field), op, value)
            If names.Contains("VARIATION_ID") Then AddCondition(conditions, args, "VARIATION_ID", "=", Company)
            If (queryType = "S" OrElse queryType = "C") AndAlso names.Contains("EMP_ID") Then AddCondition(conditions, args, "EMP_ID", "=", SelectedEmployee())
            Dim sql = "SELECT " & If(selects.Count = 0, "*", String.Join(", ", selects)) & " FROM " & entity &
                      If(conditions.Count = 0, "", " WHERE " & String.Join(" AND ", conditions))
            SetTag(reply, "QUERYNAME", If(header Is Nothing, entity, Text(header("DESCRIPTION"))))
            SetTag(reply, "QUERYENTITY", entity)
            SetTag(reply, "QUERYREFERENCE", If(header Is Nothing, "", Text(header("CODE_ID"))))
            SetTag(reply, "QUERYTYPE", queryType)
            Dim data = AdoXml(Rows(sql, args.ToArray()), entity)
            For Each saved In layout
                data = data.Replace("<s:AttributeType name='" & saved.Key & "'", "<s:AttributeType name='" & saved.Key & "'" & saved.Value)
            Next
            SetTag(reply, "XML_DATA", data, True)
        End Sub

        Private Shared Sub AddCondition(conditions As List(Of String), args As List(Of Object), column As String, op As String, value As String)
            op = UCase(Trim(op))
            If Not {"=", "<", ">", "<=", ">=", "<>", "LIKE"}.Contains(op) Then Exit Sub
            Dim name = "@P" & args.Count \ 2
            conditions.Add(column & " " & op & " " & name)
            args.AddRange({name, value})
        End Sub

        ''' <summary>
        ''' The user's saved queries of a type (QUERYLIST), or the ones other users share with all
        ''' (QUERYLISTNOTME): QUERY_ITEMS and the QUERY_GROUPS they sit in, a query without a group
        ''' sitting in its owner's own group (code = user id).
        ''' </summary>
        Private Sub QueryList(ByRef reply As String, mine As Boolean, queryType As String)
            Dim owner = If(mine, "h.USER_ID = @U", "h.USER_ID <> @U AND h.ACCESS_BY_ALL = 'Y'")
            Dim items = Rows("SELECT h.CODE_ID AS QUERY_CODE, h.DESCRIPTION AS QUERY_NAME, h.USER_ID, COALESCE(NULLIF(h.GROUP_CODE, ''), h.USER_ID) AS GROUP_CODE FROM ADMGRIDH h WHERE " & owner & " AND h.QUERY_TYPE = @T ORDER BY h.DESCRIPTION", "@U", UserId, "@T", queryType)
            Dim groups = Rows("SELECT g.CODE_ID AS GROUP_CODE, g.DESCRIPTION AS GROUP_NAME, g.USER_ID FROM ADMQGROUP g WHERE " & If(mine, "g.USER_ID = @U", "EXISTS (SELECT 1 FROM ADMGRIDH h WHERE " & owner & " AND h.QUERY_TYPE = @T AND h.USER_ID = g.USER_ID AND h.GROUP_CODE = g.CODE_ID)") &
                              " UNION SELECT u.USER_ID, COALESCE(u.NAME, u.USER_ID), u.USER_ID FROM ADMUSER u WHERE " & If(mine, "u.USER_ID = @U", "EXISTS (SELECT 1 FROM ADMGRIDH h WHERE " & owner & " AND h.QUERY_TYPE = @T AND h.USER_ID = u.USER_ID)"), "@U", UserId, "@T", queryType)
            SetTag(reply, "QUERY_GROUPS", AdoXml(groups, "ADMQGROUP"), True)
            SetTag(reply, "QUERY_ITEMS", AdoXml(items, "ADMGRIDH"), True)
        End Sub

        ''' <summary>Adds (MODE I, new CODE_ID in the reply), renames (A) or deletes (D) one of the user's groups.</summary>
        Private Sub QueryGroups(xml As String, ByRef reply As String)
            Dim code = GetTag(xml, "CODE_ID")
            Select Case GetTag(xml, "MODE")
                Case "I"
                    code = "G" & (CLng(Val(Scalar("SELECT COUNT(*) FROM ADMQGROUP WHERE USER_ID = @U", "@U", UserId))) + 1).ToString("000")
                    Do While Scalar("SELECT CODE_ID FROM ADMQGROUP WHERE USER_ID = @U AND CODE_ID = @C", "@U", UserId, "@C", code) <> ""
                        code = "G" & (CLng(Mid(code, 2)) + 1).ToString("000")
                    Loop
                    Execute("INSERT INTO ADMQGROUP (USER_ID, CODE_ID, DESCRIPTION) VALUES (@U, @C, @D)", "@U", UserId, "@C", code, "@D", GetTag(xml, "DESCRIPTION"))
                Case "A"
                    Execute("UPDATE ADMQGROUP SET DESCRIPTION = @D WHERE USER_ID = @U AND CODE_ID = @C", "@D", GetTag(xml, "DESCRIPTION"), "@U", UserId, "@C", code)
                Case "D"
                    Execute("DELETE FROM ADMQGROUP WHERE USER_ID = @U AND CODE_ID = @C", "@U", UserId, "@C", code)
            End Select
            SetTag(reply, "CODE_ID", code)
        End Sub

        ''' <summary>A query's group and whether the user may change it; without HEADERS_ONLY also its columns and conditions.</summary>
        Private Sub GetQueryDef(xml As String, ByRef reply As String)
            Dim header = FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "QUERY_ID"))
            If header Is Nothing Then
                SetTag(reply, "ERROR", "The query was not found.")
                Return
            End If
            Dim editable = If(UCase(Text(header("USER_ID"))) = UserId, "Y", "N")
            SetTag(reply, "QUERY_GROUP", Text(header("GROUP_CODE")))
            SetTag(reply, "ALLOW_EDIT_SELECT", editable)
            SetTag(reply, "ALLOW_EDIT_WHERE", editable)
            If GetTag(xml, "HEADERS_ONLY") = "Y" Then Return
            Dim selects As New Text.StringBuilder, wheres As New Text.StringBuilder
            For Each item As DataRow In Rows("SELECT ITEM_ID, INCLUDE_YN, QUERY_FUNCTION, QUERY_VALUE FROM ADMGRIDD WHERE CODE_ID = @Q ORDER BY COLUMN_POSITION", "@Q", Text(header("CODE_ID"))).Rows
                If Text(item("INCLUDE_YN")) = "Y" Then selects.Append("<Select Field=""" & SecurityElement.Escape(Text(item("ITEM_ID"))) & """/>")
                If Text(item("QUERY_FUNCTION")) <> "" Then wheres.Append("<Where Field=""" & SecurityElement.Escape(Text(item("ITEM_ID"))) & """ Function=""" & SecurityElement.Escape(Text(item("QUERY_FUNCTION"))) & """ Value=""" & SecurityElement.Escape(Text(item("QUERY_VALUE"))) & """/>")
            Next
            SetTag(reply, "XML_DATA", "<Where>" & wheres.ToString() & "</Where><Select>" & selects.ToString() & "</Select>", True)
        End Sub

        ''' <summary>Moves one of the user's queries to a group (NULL: the user's own group), renames it, sets its columns or stores its grid's layout.</summary>
        Private Sub SaveQueryDef(xml As String, ByRef reply As String)
            Dim queryId = GetTag(xml, "QUERY_ID")
            If Scalar("SELECT CODE_ID FROM ADMGRIDH WHERE CODE_ID = @Q AND USER_ID = @U", "@Q", queryId, "@U", UserId) = "" Then
                SetTag(reply, "ERROR", "The query can only be changed by its owner.")
                Return
            End If
            If GetRaw(xml, "QUERY_GROUP") <> "" Then
                Dim group = GetTag(xml, "QUERY_GROUP")
                Execute("UPDATE ADMGRIDH SET GROUP_CODE = @G WHERE CODE_ID = @Q", "@G", If(group = "NULL" OrElse group = UserId, Nothing, group), "@Q", queryId)
            End If
            If GetRaw(xml, "DESCRIPTION") <> "" Then Execute("UPDATE ADMGRIDH SET DESCRIPTION = @D WHERE CODE_ID = @Q", "@D", GetTag(xml, "DESCRIPTION"), "@Q", queryId)
            Dim fields = Regex.Matches(GetRaw(xml, "XML_DATA"), "<Select Field=""([^""]+)""")
            If fields.Count > 0 Then
                Execute("UPDATE ADMGRIDD SET INCLUDE_YN = 'N' WHERE CODE_ID = @Q", "@Q", queryId)
                For i = 0 To fields.Count - 1
                    Dim item = fields(i).Groups(1).Value
                    If Execute("UPDATE ADMGRIDD SET INCLUDE_YN = 'Y', COLUMN_POSITION = @P WHERE CODE_ID = @Q AND ITEM_ID = @I", "@P", i + 1, "@Q", queryId, "@I", item) = 0 Then
                        Execute("INSERT INTO ADMGRIDD (USER_ID, CODE_ID, ITEM_ID, INCLUDE_YN, COLUMN_POSITION, QUERY_FUNCTION, QUERY_VALUE) VALUES (@U, @Q, @I, 'Y', @P, '', '')", "@U", UserId, "@Q", queryId, "@I", item, "@P", i + 1)
                    End If
                Next
            End If
            ' The grid's layout (Save grid): an ADMGRIDD row of each column, its position, width, sorting and grouping.
            For Each row As Match In Regex.Matches(GetRaw(xml, "XML_DATA"), "<z:row([^>]*)/>")
                Dim saved = Regex.Matches(row.Groups(1).Value, "(\w+)=""([^""]*)""").Cast(Of Match).ToDictionary(Function(m) m.Groups(1).Value, Function(m) Net.WebUtility.HtmlDecode(m.Groups(2).Value))
                Execute("UPDATE ADMGRIDD SET COLUMN_POSITION = @P, COLUMN_WIDTH = @W, COLUMN_SORTING = @S, COLUMN_GROUPING = @G WHERE CODE_ID = @Q AND ITEM_ID = @I",
                        "@P", saved("COLUMN_POSITION"), "@W", CLng(Val(saved("COLUMN_WIDTH"))), "@S", saved("COLUMN_SORTING"), "@G", saved("COLUMN_GROUPING"), "@Q", queryId, "@I", saved("ITEM_ID"))
            Next
        End Sub

        ''' <summary>The rows of the employee query (EMP_QUERY) whose employee the check query (CHECK_QUERY) does not return.</summary>
        Private Sub Exceptions(xml As String, ByRef reply As String)
            Dim employees As String = "", checks As String = ""
            ShellQuery(employees, FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "EMP_QUERY")), "", "", "", "", "")
            ShellQuery(checks, FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "CHECK_QUERY")), "", "", "", "", "")
            Dim checked As New HashSet(Of String)(Regex.Matches(GetRaw(checks, "XML_DATA"), "<z:row[^>]* EMP_ID=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
            Dim data = Regex.Replace(GetRaw(employees, "XML_DATA"), "<z:row[^>]*/>",
                Function(m) If(checked.Contains(Regex.Match(m.Value, " EMP_ID=""([^""]*)""").Groups(1).Value), "", m.Value))
            SetTag(reply, "XML_DATA", data, True)
        End Sub

        ''' <summary>Writes the query's rows (with their keys) to CREATE_FILE as CSV.</summary>
        Private Sub ExportQueryData(xml As String, ByRef reply As String)
            Dim header = FirstRow("SELECT * FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "QUERY_ID"))
            Dim result As String = ""
            ShellQuery(result, header, GetTag(xml, "ENTITY_ID"), "Q", "", "", "")
            Dim rows = Regex.Matches(GetRaw(result, "XML_DATA"), "<z:row([^>]*)/>")
            Dim csv As New Text.StringBuilder
            Dim names As List(Of String) = Nothing
            For Each row As Match In rows
                Dim values = Regex.Matches(row.Groups(1).Value, "(\w+)=""([^""]*)""").Cast(Of Match).ToList()
                If names Is Nothing Then
                    names = values.Select(Function(v) v.Groups(1).Value).ToList()
                    csv.AppendLine(String.Join(",", names))
                End If
                csv.AppendLine(String.Join(",", values.Select(Function(v) """" & Net.WebUtility.HtmlDecode(v.Groups(2).Value).Replace("""", """""") & """")))
            Next
            IO.File.WriteAllText(GetTag(xml, "CREATE_FILE"), csv.ToString())
        End Sub

        ''' <summary>The employee's FIELD_LIST columns, each as a tag and all in DATA_LIST, comma separated.</summary>
        Private Sub WebCard(xml As String, ByRef reply As String)
            Dim entity = Table(GetTag(xml, "ACTIVITY"))
            Dim names = Columns(entity)
            Dim fields = GetTag(xml, "FIELD_LIST").Split(","c).Select(Function(f) UCase(Trim(f))).Where(Function(f) names.Contains(f)).ToList()
            If fields.Count = 0 Then Return
            Dim row = FirstRow("SELECT " & String.Join(", ", fields) & " FROM " & entity & " WHERE VARIATION_ID = @V AND EMP_ID = @E", "@V", Company, "@E", GetTag(xml, "EMP_ID"))
            If row Is Nothing Then
                SetTag(reply, "ERROR", "The employee was not found.")
                Return
            End If
            reply &= RowTags(row)
            SetTag(reply, "DATA_LIST", String.Join(",", fields.Select(Function(f) Text(row(f)))))
        End Sub

        ''' <summary>
        ''' One record as tags: of ACTIVITY by its key SEQ_ID (of the employee EMP_ID when given), or
        ''' the row of a saved query's entity whose key is SEQ_ID; FIELD_LIST limits the columns.
        ''' </summary>
        Private Sub Record(xml As String, ByRef reply As String)
            Dim entity = GetTag(xml, "ACTIVITY")
            If entity = "" Then entity = Scalar("SELECT ENTITY_ID FROM ADMGRIDH WHERE CODE_ID = @Q", "@Q", GetTag(xml, "QUERY_ID"))
            entity = Table(entity)
            Dim names = Columns(entity)
            Dim fields = GetTag(xml, "FIELD_LIST").Split(","c).Select(Function(f) UCase(Trim(f))).Where(Function(f) names.Contains(f)).ToList()
            Dim sql = "SELECT " & If(fields.Count = 0, "*", String.Join(", ", fields)) & " FROM " & entity & " WHERE " & KeyColumn(entity) & " = @K"
            Dim args As New List(Of Object) From {"@K", GetTag(xml, "SEQ_ID")}
            If names.Contains("VARIATION_ID") Then sql &= " AND VARIATION_ID = @V" : args.AddRange({"@V", Company})
            If GetTag(xml, "EMP_ID") <> "" AndAlso names.Contains("EMP_ID") Then sql &= " AND EMP_ID = @E" : args.AddRange({"@E", GetTag(xml, "EMP_ID")})
            Dim row = FirstRow(sql, args.ToArray())
            If row Is Nothing Then SetTag(reply, "ERROR", "The record was not found.") Else reply &= RowTags(row)
        End Sub

        ''' <summary>MODE A sets the record's columns that the request carries; MODE D deletes the record.</summary>
        Private Sub UpdateRecord(xml As String, ByRef reply As String)
            Dim entity = Table(GetTag(xml, "ACTIVITY"))
            Dim key = KeyColumn(entity)
            Dim names = Columns(entity)
            Dim where = " WHERE " & key & " = @K" & If(names.Contains("VARIATION_ID"), " AND VARIATION_ID = @V", "")
            Dim args As New List(Of Object) From {"@K", GetTag(xml, "SEQ_ID"), "@V", Company}
            If GetTag(xml, "MODE") = "D" Then
                If Execute("DELETE FROM " & entity & where, args.ToArray()) = 0 Then SetTag(reply, "ERROR", "The record was not found.")
                Return
            End If
            Dim values = GetFields(xml).Where(Function(f) names.Contains(UCase(f.Key)) AndAlso UCase(f.Key) <> key AndAlso UCase(f.Key) <> "VARIATION_ID").ToList()
            If values.Count = 0 Then Return
            For i = 0 To values.Count - 1
                args.AddRange({"@S" & i, values(i).Value})
            Next
            If Execute("UPDATE " & entity & " SET " & String.Join(", ", values.Select(Function(f, i) UCase(f.Key) & " = @S" & i)) & where, args.ToArray()) = 0 Then
                SetTag(reply, "ERROR", "The record was not found.")
            End If
        End Sub

    End Class

End Namespace
