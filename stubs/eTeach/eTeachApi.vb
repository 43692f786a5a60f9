' Stand-in for the eTeach job-board client. SubmitJob posts the vacancy's fields as JSON, with the
' service key, the posting id and the vacancy number, to the address in the ADM parameter
' ETEACH_URL (POST <address>/vacancies, answering {"VacancyNo":...,"Errors":...}); on success the
' posting id and number are stored as the vacancy's ETEACH_VAC_ID and ETEACH_VAC_NO. The HR
' database is reached through the running program's GarraRia, found at run time.
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json.Linq

Namespace eTeach

    Public Class eTeachApi
        Private ReadOnly serviceKey As String
        Private ReadOnly vacancyId As String
        Private ReadOnly vacancyNo As String
        Public Errors As String = ""

        Public Sub New(serviceKey As String, vacancyId As String, vacancyNo As String)
            Me.serviceKey = serviceKey
            Me.vacancyId = vacancyId
            Me.vacancyNo = vacancyNo
        End Sub

        ''' <summary>Posts the vacancy held in the argument string; Errors holds any failure.</summary>
        Public Sub SubmitJob(data As String)
            Try
                Dim job As JObject = Fields(data)
                job("ServiceKey") = serviceKey
                job("VacancyId") = vacancyId
                job("VacancyNo") = vacancyNo
                Dim address As String = CStr(GarraRia("HRDataFunctions", "gGetParameter", "", "ADM", "ETEACH_URL", "", "")).Trim().TrimEnd("/"c)
                Using client As New HttpClient()
                    Dim response = client.PostAsync(address & "/vacancies", New StringContent(job.ToString(), Encoding.UTF8, "application/json")).Result
                    Dim reply As JObject = JObject.Parse(response.Content.ReadAsStringAsync().Result)
                    Errors = If(reply("Errors"), "").ToString()
                    If Not response.IsSuccessStatusCode AndAlso Errors = "" Then Errors = CInt(response.StatusCode).ToString()
                    If Errors = "" Then
                        GarraRia("HRDataFunctions", "gfncExecute", "UPDATE PNLVACANT SET ETEACH_VAC_ID = ?, ETEACH_VAC_NO = ? WHERE VARIATION_ID = ? AND CODE_ID = ?", "",
                                 New Object() {vacancyId, If(reply("VacancyNo"), "").ToString(), GarraRia("HRGlobalVariables", "VARIATION_ID"), If(job("CODE_ID"), "").ToString()})
                    End If
                End Using
            Catch ex As Exception
                Errors = ex.Message
            End Try
        End Sub

    End Class

End Namespace
