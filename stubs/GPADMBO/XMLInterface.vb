' Stand-in for the VB6 request object GPADMBO.XMLInterface: XMLRequest takes a request (tags, REQUEST
' naming the job, WINDOWS_ID the signed-in user's e-mail) and hands back the request with the answer
' tags set in it, read from or written to the local database.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace GPADMBO

    <ComVisible(True), ProgId("GPADMBO.XMLInterface")>
    Public Class XMLInterface

        Public Function XMLRequest(ByRef xml As String) As Boolean
            ' The desktop opens the object on its environment first (XMLInterface.Shell.vb).
            If mEnvironment IsNot Nothing Then Return ShellRequest(xml)
            Dim reply = xml
            Try
                Dim empId = Scalar("SELECT EMP_ID FROM WEBUSER WHERE USER_EMAIL = @E", "@E", GetTag(xml, "WINDOWS_ID"))
                Select Case GetTag(xml, "REQUEST")
                    Case "GET_PRIVATE_KEY"
                        SetTag(reply, "PRIVATE_KEY", Scalar("SELECT PRIVATE_KEY FROM WEBUSER WHERE USER_EMAIL = @E", "@E", GetTag(xml, "WINDOWS_ID")))
                    Case "VERIFY_USER", "VERIFY_WEB_USER"
                        VerifyUser(xml, reply)
                    Case "DIARY"
                        SetTag(reply, "XML_DATA", AdoXml(Rows("SELECT SEQ_ID, DIARY_DATE, DESCRIPTION FROM WEBDIARY WHERE EMP_ID = @E ORDER BY DIARY_DATE", "@E", empId), "PNLEMPDAY"), True)
                    Case "QUERY"
                        RunQuery(xml, reply, empId)
                    Case "GET_CAPTURE_DEF"
                        GetCaptureDef(xml, reply, empId)
                    Case "UPDATES"
                        Updates(xml, reply, empId)
                    Case "GET_PAYSLIP_PERIODS"
                        SetTag(reply, "PERIOD_LIST", CodeList(Rows("SELECT DISTINCT CONCAT(YEAR_ID, '-', LPAD(MONTH_ID, 2, '0')), CONCAT(YEAR_ID, '-', LPAD(MONTH_ID, 2, '0')) FROM WEBPAYPERIOD WHERE EMP_ID = @E ORDER BY 1 DESC", "@E", empId)))
                    Case "GET_P60_YEARS"
                        SetTag(reply, "YEAR_LIST", CodeList(Rows("SELECT DISTINCT YEAR_ID, YEAR_ID FROM WEBPAYPERIOD WHERE EMP_ID = @E ORDER BY 1 DESC", "@E", empId)))
                    Case "GET_NOTES"
                        Dim note = FirstRow("SELECT NOTE_ID, NOTE_TITLE, NOTE_TEXT FROM WEBNOTE WHERE EMP_ID = @E AND NOTE_ID = @S", "@E", empId, "@S", GetTag(xml, "SEQ_ID"))
                        If note IsNot Nothing Then reply &= RowTags(note)
                    Case "UPDATE_NOTES"
                        Dim noteId = GetTag(xml, "NOTE_ID")
                        If noteId = "" Then
                            noteId = Execute("INSERT INTO WEBNOTE (EMP_ID, NOTE_TITLE, NOTE_TEXT) VALUES (@E, @T, @X)", "@E", empId, "@T", GetTag(xml, "NOTE_TITLE"), "@X", GetTag(xml, "NOTE_TEXT")).ToString()
                        ElseIf Execute("UPDATE WEBNOTE SET NOTE_TITLE = @T, NOTE_TEXT = @X WHERE NOTE_ID = @N AND EMP_ID = @E", "@E", empId, "@T", GetTag(xml, "NOTE_TITLE"), "@X", GetTag(xml, "NOTE_TEXT"), "@N", noteId) = 0 Then
                            SetTag(reply, "PROCESSING_ERROR", "The note was not found.")
                        End If
                        SetTag(reply, "NOTE_ID", noteId)
                    Case "HOLIDAY_BALANCE"
                        Dim hol = FirstRow("SELECT HOLS_ALLOWANCE, HOLS_AUTHORISED, HOLS_ALLOWANCE - HOLS_AUTHORISED AS HOLS_BALANCE, DAYS_OR_HOURS FROM WEBHOLIDAY WHERE EMP_ID = @E", "@E", empId)
                        If hol IsNot Nothing Then reply &= RowTags(hol)
                    Case "RESET_PASSWORD_EMAIL"
                        Dim guid = GetTag(xml, "GUID"), email = GetTag(xml, "WINDOWS_ID")
                        SetTag(reply, "EMAIL", email)
                        If Execute("UPDATE WEBUSER SET RESET_GUID = @G WHERE USER_EMAIL = @E", "@G", guid, "@E", email) > 0 Then
                            Execute("INSERT INTO WEBEMAIL (EMAIL_ADDRESS, EMAIL_SUBJECT, EMAIL_BODY, CREATED) VALUES (@E, 'Password reset', @B, NOW())",
                                    "@E", email, "@B", "To reset your password go to " & GetTag(xml, "URL") & "?guid=" & guid)
                        End If
                    Case "RESET_PASSWORD"
                        Dim done = Execute("UPDATE WEBUSER SET PASSWORD_HASH = @P, RESET_GUID = NULL WHERE RESET_GUID = @G AND USER_EMAIL = @E",
                                           "@P", HashPassword(GetTag(xml, "NEW_PASSWORD")), "@G", GetTag(xml, "GUID"), "@E", GetTag(xml, "WINDOWS_ID")) > 0
                        SetTag(reply, "SUCCESS", If(done, "YES", "NO"))
                    Case "CHANGE_PASSWORD"
                        Dim email = GetTag(xml, "WINDOWS_ID")
                        If PasswordMatches(GetTag(xml, "OLD_PASSWORD"), Scalar("SELECT PASSWORD_HASH FROM WEBUSER WHERE USER_EMAIL = @E", "@E", email)) Then
                            Execute("UPDATE WEBUSER SET PASSWORD_HASH = @P WHERE USER_EMAIL = @E", "@P", HashPassword(GetTag(xml, "NEW_PASSWORD")), "@E", email)
                        Else
                            SetTag(reply, "PROCESSING_ERROR", "The old password is not correct.")
                        End If
                    Case "MOBILE_UPDATES"
                        reply = "<RESPONSE><REQUEST>MOBILE_UPDATES</REQUEST><UPDATED>" & MobileUpdates(xml, empId) & "</UPDATED></RESPONSE>"
                    Case "SAVE_VARIABLE"
                        Dim values = GetItems(xml.Replace("<items>", "<item>").Replace("</items>", "</item>")).Select(Function(i) i.Values.FirstOrDefault()).ToList()
                        Execute("REPLACE INTO WEBVARIABLE (WINDOWS_ID, VARIABLE_NAME, VARIABLE_VALUE) VALUES (@W, @N, @V)", "@W", GetTag(xml, "WINDOWS_ID"), "@N", GetTag(xml, "VARIABLE_NAME"), "@V", String.Join(",", values))
                        reply = "<RESPONSE><REQUEST>SAVE_VARIABLE</REQUEST><VARIABLE_NAME>" & GetRaw(xml, "VARIABLE_NAME") & "</VARIABLE_NAME><SAVED>" & values.Count & "</SAVED></RESPONSE>"
                    Case "DLL_VERSION"
                        Dim asm = Assembly.GetExecutingAssembly()
                        SetTag(reply, "DLL_VERSION_NO", asm.GetName().Version.ToString())
                        SetTag(reply, "DLL_VERSION_DATE", IO.File.GetLastWriteTime(asm.Location).ToString("yyyy-MM-dd"))
                    Case "GET_REPORT_NAMES"
                        SetTag(reply, "REPORT_NAMES", CodeList(Rows("SELECT REPORT_ID, REPORT_NAME FROM WEBREPORT WHERE MODULE = @M AND (@F = '' OR FOLDER = @F) ORDER BY REPORT_ID", "@M", GetTag(xml, "MODULE"), "@F", GetTag(xml, "FOLDER"))))
                    Case "GET_WP"
                        SetTag(reply, "XML_DATA", AdoXml(Rows("SELECT CODE_ID, DESCRIPTION, FWP, START_DATE, END_DATE, NO_WEEKS, WEEK_ID FROM WEBPATTERN ORDER BY CODE_ID"), "PNLCAT"), True)
                    Case "UPDATE_WP"
                        ' The pattern's fields that the request carries, outside its week rows; dates as the UK writes them (or as GET_WP gives them).
                        Dim fields = GetFields(Regex.Replace(xml, "<item>.*?</item>", "", RegexOptions.Singleline))
                        Dim names = {"DESCRIPTION", "FWP", "START_DATE", "END_DATE", "NO_WEEKS", "WEEK_ID"}.Where(Function(n) fields.ContainsKey(n)).ToList()
                        Dim args As New List(Of Object) From {"@C", GetTag(xml, "CODE_ID")}
                        For i = 0 To names.Count - 1
                            args.AddRange({"@P" & i, If(fields(names(i)) = "", Nothing, If(names(i).EndsWith("_DATE"), CObj(CDate(fields(names(i)))), fields(names(i))))})
                        Next
                        If Execute("UPDATE WEBPATTERN SET " & String.Join("", names.Select(Function(n, i) n & " = @P" & i & ", ")) & "CODE_ID = @C WHERE CODE_ID = @C", args.ToArray()) = 0 Then
                            SetTag(reply, "ERROR", "The working pattern was not found.")
                        Else
                            ' The request's week rows (its <item> rows) replace the pattern's weeks.
                            Execute("DELETE FROM WEBPATTERNWEEK WHERE CODE_ID = @C", "@C", GetTag(xml, "CODE_ID"))
                            For Each week In GetItems(xml)
                                Dim field = Function(n As String) If(week.ContainsKey(n), week(n), Nothing)
                                Execute("INSERT INTO WEBPATTERNWEEK (CODE_ID, WEEK_ID, DAY_ID, START_TIME, END_TIME, HOURS) VALUES (@C, @W, @D, @S, @E, @H)",
                                        "@C", GetTag(xml, "CODE_ID"), "@W", field("WEEK_ID"), "@D", field("DAY_ID"), "@S", field("START_TIME"), "@E", field("END_TIME"), "@H", field("HOURS"))
                            Next
                        End If
                    Case "SET_CANDIDATE_STAGE"
                        Dim ids = GetTag(xml, "CAND_ID_LIST").Split(","c).Select(Function(s) s.Trim()).ToList()
                        Dim args As New List(Of Object) From {"@V", GetTag(xml, "VACANCY_ID"), "@S", GetTag(xml, "STAGE_ID"), "@N", GetTag(xml, "NEW_STAGE_ID")}
                        For i = 0 To ids.Count - 1
                            args.AddRange({"@C" & i, ids(i)})
                        Next
                        Execute("UPDATE WEBCANVAC SET STAGE_ID = @N WHERE VACANCY_ID = @V AND (@S = '' OR STAGE_ID = @S) AND CANDIDATE_ID IN (" & String.Join(", ", ids.Select(Function(s, i) "@C" & i)) & ")", args.ToArray())
                    Case "APPOINT_CANDIDATE"
                        If Execute("UPDATE WEBCANVAC SET STATUS = 'APPOINTED', EMP_ID = @E WHERE VACANCY_ID = @V AND CANDIDATE_ID = @C", "@E", GetTag(xml, "EMP_ID"), "@V", GetTag(xml, "VACANCY_ID"), "@C", GetTag(xml, "SEQ_ID")) = 0 Then
                            SetTag(reply, "PROCESSING_ERROR", "The candidate has not applied for this vacancy.")
                        End If
                    Case Else
                        SetTag(reply, "PROCESSING_ERROR", "Unknown request: " & GetTag(xml, "REQUEST"))
                End Select
            Catch ex As Exception
                SetTag(reply, "PROCESSING_ERROR", ex.Message)
                ' The mobile requests answer with one document.
                If {"MOBILE_UPDATES", "SAVE_VARIABLE"}.Contains(GetTag(xml, "REQUEST")) Then reply = "<RESPONSE>" & reply & "</RESPONSE>"
            End Try
            xml = reply
            Return Not reply.Contains("<PROCESSING_ERROR>")
        End Function

        Private Sub VerifyUser(xml As String, ByRef reply As String)
            Dim user = FirstRow("SELECT * FROM WEBUSER WHERE USER_EMAIL = @E", "@E", GetTag(xml, "USER_EMAIL"))
            Dim verified = user IsNot Nothing AndAlso (GetTag(xml, "REQUEST") = "VERIFY_WEB_USER" OrElse PasswordMatches(GetTag(xml, "PASSWORD"), Text(user("PASSWORD_HASH"))))
            SetTag(reply, "VERIFIED", If(verified, "YES", "NO"))
            If Not verified Then
                SetTag(reply, "ERROR", "This login is not valid.")
                Return
            End If
            For Each col In {"ADMIN_USER", "PORTAL_LOCKED", "PUBLIC_KEY", "PRIVATE_KEY", "FORENAME", "SURNAME", "ROLE", "USER_NAME"}
                SetTag(reply, col, Text(user(col)))
            Next
        End Sub

        Friend Shared Sub RunQuery(xml As String, ByRef reply As String, empId As String)
            Dim queryId = GetTag(xml, "QUERYREFERENCE")
            If queryId = "" Then queryId = GetTag(xml, "QUERY_ID")
            Dim query = FirstRow("SELECT ENTITY, SQL_TEXT FROM WEBQUERY WHERE QUERY_ID = @Q", "@Q", queryId)
            If query Is Nothing Then
                SetTag(reply, "PROCESSING_ERROR", "The query " & queryId & " was not found.")
                Return
            End If
            SetTag(reply, "QUERYENTITY", Text(query("ENTITY")))
            SetTag(reply, "XML_DATA", AdoXml(Rows(Text(query("SQL_TEXT")), "@EMP_ID", empId), Text(query("ENTITY"))), True)
        End Sub

        ''' <summary>A form's definition (and with SEQ_ID its record); the desktop reads errors from ERROR.</summary>
        Private Sub GetCaptureDef(xml As String, ByRef reply As String, empId As String, Optional errorTag As String = "PROCESSING_ERROR")
            Dim formId = GetTag(xml, "CODE_ID")
            Dim form = FormRow(formId)
            If form Is Nothing Then
                SetTag(reply, errorTag, "The form " & formId & " was not found.")
                Return
            End If
            SetTag(reply, "FEATURES", Features(formId), True)
            SetTag(reply, "CAPTURE_FORMAT", GetRaw(CaptureFormat(formId), "CAPTURE_FORMAT"), True)
            SetTag(reply, "FIELD_LIST", FieldList(formId))
            Dim seqId = GetTag(xml, "SEQ_ID")
            If seqId <> "IGNORE" AndAlso seqId <> "" Then
                Dim data = FirstRow("SELECT " & FieldList(formId) & " FROM " & Text(form("TABLE_NAME")) & " WHERE " & Text(form("KEY_FIELD")) & " = @K AND EMP_ID = @E", "@K", seqId, "@E", empId)
                If data Is Nothing Then SetTag(reply, errorTag, "The record was not found.") Else reply &= RowTags(data)
            End If
        End Sub

        Private Sub Updates(xml As String, ByRef reply As String, empId As String)
            Dim attachments = GetRaw(xml, "ATTACHMENTS")
            If attachments <> "" Then
                For Each doc In GetItems(attachments)
                    SaveDocument("EMP", If(GetTag(xml, "EMP_ID") <> "", GetTag(xml, "EMP_ID"), empId), doc)
                Next
            ElseIf GetTag(xml, "OPTION") = "GET_ATTACHMENTS" Then
                SetTag(reply, "ATTACHMENTS", Documents("EMP", empId, False), True)
            ElseIf GetTag(xml, "ACTIVITY") = "PAYAUDDET" Then
                ' Payslip (YEAR_ID and MONTH_ID) or P60 (YEAR_ID, the year's total): a text document.
                Dim sb As New Text.StringBuilder(), month = GetTag(xml, "MONTH_ID")
                For Each r As DataRow In Rows("SELECT SUM(NET_PAY) AS NET_PAY FROM WEBPAYPERIOD WHERE EMP_ID = @E AND YEAR_ID = @Y AND (@M = '' OR MONTH_ID = @M) HAVING COUNT(*) > 0",
                                              "@E", empId, "@Y", GetTag(xml, "YEAR_ID"), "@M", month).Rows
                    Dim title = GetTag(xml, "OPTION") & " " & GetTag(xml, "YEAR_ID") & If(month = "", "", "-" & month)
                    Dim body = title & vbCrLf & "Employee: " & empId & vbCrLf & "Net pay: " & CDec(r("NET_PAY")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
                    sb.Append("<attachment><name>" & title & ".txt</name><description>" & title & "</description><data>" & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(body)) & "</data></attachment>")
                Next
                SetTag(reply, "ATTACHMENTS", sb.ToString(), True)
            Else
                Dim formRef = GetTag(xml, "FORM_REF")
                If FormRow(formRef) Is Nothing Then
                    SetTag(reply, "ERROR", "The form " & formRef & " was not found.")
                    Return
                End If
                Dim seqId = If(GetTag(xml, "MODE") = "A", GetTag(xml, "SEQ_ID"), "")
                Dim saved = SaveForm(formRef, GetFields(GetRaw(xml, "RECORD_DATA_ITEMS")), seqId, New KeyValuePair(Of String, String)("EMP_ID", empId))
                If saved = "" Then SetTag(reply, "ERROR", "The record was not updated.") Else SetTag(reply, "SEQ_ID", saved)
            End If
        End Sub

        Private Function MobileUpdates(xml As String, empId As String) As Long
            Dim query = FirstRow("SELECT TABLE_NAME, KEY_FIELD, UPDATE_FIELDS FROM WEBQUERY WHERE QUERY_ID = @Q", "@Q", GetTag(xml, "QUERY_ID"))
            If query Is Nothing OrElse Text(query("UPDATE_FIELDS")) = "" Then Return 0
            Dim allowed = Text(query("UPDATE_FIELDS")).Split(","c)
            Dim count As Long = 0
            For Each item In GetItems(GetRaw(xml, "UPDATE_DATA"))
                Dim names = allowed.Where(Function(n) item.ContainsKey(n)).ToList()
                If names.Count = 0 OrElse Not item.ContainsKey(Text(query("KEY_FIELD"))) Then Continue For
                Dim args As New List(Of Object) From {"@K", item(Text(query("KEY_FIELD"))), "@E", empId}
                For i = 0 To names.Count - 1
                    args.AddRange({"@P" & i, item(names(i))})
                Next
                count += Execute("UPDATE " & Text(query("TABLE_NAME")) & " SET " & String.Join(", ", names.Select(Function(n, i) n & " = @P" & i)) &
                                 " WHERE " & Text(query("KEY_FIELD")) & " = @K AND EMP_ID = @E", args.ToArray())
            Next
            Return count
        End Function

        Friend Shared Sub SaveDocument(owner As String, ownerId As String, doc As Dictionary(Of String, String))
            Dim value = Function(k As String) If(doc.ContainsKey(k), doc(k), "")
            Execute("INSERT INTO WEBDOCUMENT (OWNER, OWNER_ID, NAME, DESCRIPTION, DATA) VALUES (@O, @I, @N, @D, @X)",
                    "@O", owner, "@I", ownerId, "@N", value("name"), "@D", value("description"), "@X", value("data"))
        End Sub

        ''' <summary>Documents as &lt;attachments&gt;&lt;attachment&gt; id, name, description[, data].</summary>
        Friend Shared Function Documents(owner As String, ownerId As String, includeData As Boolean) As String
            Dim sb As New Text.StringBuilder("<attachments>")
            For Each d As DataRow In Rows("SELECT DOC_ID AS id, NAME AS name, DESCRIPTION AS description, DATA AS data FROM WEBDOCUMENT WHERE OWNER = @O AND OWNER_ID = @I ORDER BY DOC_ID", "@O", owner, "@I", ownerId).Rows
                If Not includeData Then d("data") = DBNull.Value
                sb.Append("<attachment>" & RowTags(d).Replace("<data></data>", "") & "</attachment>")
            Next
            Return sb.Append("</attachments>").ToString()
        End Function

    End Class

End Namespace
