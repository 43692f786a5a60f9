' Stand-in for the VB6 request object GPADMBO.ExternalInterface: the requests of the recruitment
' portal (vacancies, applications, candidates), which come without a signed-in user. XMLRequest hands
' back the request with the answer tags set in it, from the local database.
Imports System.Runtime.InteropServices
Imports System.Security

Namespace GPADMBO

    <ComVisible(True), ProgId("GPADMBO.ExternalInterface")>
    Public Class ExternalInterface

        Public Function XMLRequest(ByRef xml As String) As Boolean
            Dim reply = xml
            Try
                Select Case GetTag(xml, "REQUEST")
                    Case "QUERY"
                        XMLInterface.RunQuery(xml, reply, "")
                    Case "GET_VACANCY"
                        GetVacancy(xml, reply)
                    Case "GET_VACANCY_APPLICATION"
                        GetVacancyApplication(xml, reply)
                    Case "APPLY_FOR_VACANCY"
                        ApplyForVacancy(xml, reply)
                    Case "SET_ATTACHMENTS"
                        Dim candidateId = FindCandidate(GetTag(xml, "USER_ID"))
                        If candidateId = "" Then candidateId = GetTag(xml, "CANDIDATE_ID")
                        For Each doc In GetItems(GetRaw(xml, "ATTACHMENTS"))
                            XMLInterface.SaveDocument("CAN", candidateId, doc)
                        Next
                    Case "GET_CAN_VAC_STATUS"
                        Dim sb As New Text.StringBuilder("<vacancies>")
                        For Each r As DataRow In Rows("SELECT a.VACANCY_ID, v.DESCRIPTION, a.DATE_APP_REC, a.STATUS FROM WEBCANVAC a JOIN WEBVACANCY v ON v.VACANCY_ID = a.VACANCY_ID JOIN WEBCANDIDATE c ON c.CANDIDATE_ID = a.CANDIDATE_ID WHERE c.USER_ID = @U ORDER BY a.DATE_APP_REC", "@U", GetTag(xml, "USER_ID")).Rows
                            sb.Append("<vacancy>" & RowTags(r) & "</vacancy>")
                        Next
                        SetTag(reply, "VACANCY_STATUS", sb.Append("</vacancies>").ToString(), True)
                    Case "RESET_PASSWORD_EMAIL"
                        Dim email = GetTag(xml, "EMAIL_ADDRESS")
                        If Execute("UPDATE WEBCANDIDATE SET RESET_GUID = @G WHERE USER_ID = @E", "@G", GetTag(xml, "GUID"), "@E", email) = 0 Then
                            SetTag(reply, "PROCESSING_ERROR", "No candidate is registered with this e-mail address.")
                        Else
                            Execute("INSERT INTO WEBEMAIL (EMAIL_ADDRESS, EMAIL_SUBJECT, EMAIL_BODY, CREATED) VALUES (@E, @S, @B, NOW())",
                                    "@E", email, "@S", GetTag(xml, "EMAIL_SUBJECT"), "@B", GetTag(xml, "EMAIL_BODY").Replace("{GUID}", GetTag(xml, "GUID")))
                            SetTag(reply, "SUCCESS_MESSAGE", "An email has been sent to " & email & " with further instructions.")
                        End If
                    Case Else
                        SetTag(reply, "PROCESSING_ERROR", "Unknown request: " & GetTag(xml, "REQUEST"))
                End Select
            Catch ex As Exception
                SetTag(reply, "PROCESSING_ERROR", ex.Message)
            End Try
            xml = reply
            Return Not reply.Contains("<PROCESSING_ERROR>")
        End Function

        Private Function FindCandidate(userId As String) As String
            Return Scalar("SELECT CANDIDATE_ID FROM WEBCANDIDATE WHERE USER_ID = @U", "@U", userId)
        End Function

        Private Function FormDef(formId As String) As String
            Return CaptureFormat(formId) & "<FIELD_LIST>" & FieldList(formId) & "</FIELD_LIST>"
        End Function

        Private Sub GetVacancy(xml As String, ByRef reply As String)
            Dim vacancy = FirstRow("SELECT * FROM WEBVACANCY WHERE VACANCY_ID = @V AND EXTERNAL = 'Y'", "@V", GetTag(xml, "CODE_ID"))
            If vacancy Is Nothing Then
                SetTag(reply, "PROCESSING_ERROR", "The vacancy was not found.")
                Return
            End If
            SetTag(reply, "MASTER_FEATURES", Features("VAC_SUMMARY") & Features("VAC_DETAILS"), True)
            SetTag(reply, "SUMMARY_FORM_DEF", CaptureFormat("VAC_SUMMARY"), True)
            SetTag(reply, "DETAILS_FORM_DEF", CaptureFormat("VAC_DETAILS"), True)
            SetTag(reply, "RECORD_DATA", RowTags(vacancy), True)
            SetTag(reply, "JOB_DESCRIPTION", Text(vacancy("JOB_DESCRIPTION")))
            SetTag(reply, "DOCUMENTS", XMLInterface.Documents("VAC", GetTag(xml, "CODE_ID"), GetTag(xml, "INCLUDE_DOC_DATA") = "Y"), True)
        End Sub

        Private Sub GetVacancyApplication(xml As String, ByRef reply As String)
            Dim candidate = FirstRow("SELECT * FROM WEBCANDIDATE WHERE USER_ID = @U", "@U", GetTag(xml, "USER_ID"))
            Dim candidateId = If(candidate Is Nothing, "", Text(candidate("CANDIDATE_ID")))
            Dim applied = Scalar("SELECT STATUS FROM WEBCANVAC WHERE VACANCY_ID = @V AND CANDIDATE_ID = @C", "@V", GetTag(xml, "CODE_ID"), "@C", candidateId)
            SetTag(reply, "readonly", If(applied <> "", "true", "false"))
            SetTag(reply, "MASTER_FEATURES", "<CAN_FEATURES>" & Features("PNLCAND") & "</CAN_FEATURES><QUA_FEATURES>" & Features("PNLCANQUA") & "</QUA_FEATURES>", True)
            SetTag(reply, "PNLCAND", FormDef("PNLCAND"), True)
            SetTag(reply, "PERSONAL_DETAILS_DATA", RowTags(candidate), True)
            SetTag(reply, "PNLCANQUA", FormDef("PNLCANQUA"), True)
            Dim education As New Text.StringBuilder()
            For Each r As DataRow In Rows("SELECT " & FieldList("PNLCANQUA") & " FROM WEBCANQUA WHERE CANDIDATE_ID = @C ORDER BY SEQ_ID", "@C", candidateId).Rows
                education.Append("<item>" & RowTags(r) & "</item>")
            Next
            SetTag(reply, "EDUCATION_DATA", education.ToString(), True)
            If candidateId <> "" Then SetTag(reply, "DOCUMENTS", XMLInterface.Documents("CAN", candidateId, False), True)
        End Sub

        Private Sub ApplyForVacancy(xml As String, ByRef reply As String)
            Dim vacancyId = GetTag(xml, "VACANCY_ID")
            If Scalar("SELECT VACANCY_ID FROM WEBVACANCY WHERE VACANCY_ID = @V AND EXTERNAL = 'Y'", "@V", vacancyId) = "" Then
                SetTag(reply, "PROCESSING_ERROR", "The vacancy was not found.")
                Return
            End If
            Dim details = GetFields(GetRaw(xml, "PERSONAL_DETAILS_DATA"))
            Dim userId = If(details.ContainsKey("USER_ID"), details("USER_ID"), "")
            Dim owner As New KeyValuePair(Of String, String)("USER_ID", userId)
            Dim candidateId = FindCandidate(userId)
            If candidateId = "" Then
                candidateId = SaveForm("PNLCAND", details, "", owner)
            Else
                SaveForm("PNLCAND", details, candidateId, owner)
            End If
            For Each item In GetItems(GetRaw(xml, "EDUCATION_DATA"))
                SaveForm("PNLCANQUA", item, "", New KeyValuePair(Of String, String)("CANDIDATE_ID", candidateId))
            Next
            For Each doc In GetItems(GetRaw(xml, "DOCUMENTS"))
                XMLInterface.SaveDocument("CAN", candidateId, doc)
            Next
            If GetTag(xml, "ACTION") <> "SAVE" Then
                Execute("REPLACE INTO WEBCANVAC (CANDIDATE_ID, VACANCY_ID, DATE_APP_REC, STATUS, STAGE_ID) VALUES (@C, @V, NOW(), 'APPLIED', 'NEW')", "@C", candidateId, "@V", vacancyId)
            End If
            SetTag(reply, "CANDIDATE_ID", candidateId)
        End Sub

    End Class

End Namespace
