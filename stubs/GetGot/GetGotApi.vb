' Stand-in for the GetGot client library (remote recruitment service). It talks JSON over HTTP to
' the address held in the ADM parameter GETGOT (the parameter that switches GetGot on):
'   GET  <address>/jobs                       the jobs with their application counts
'   POST <address>/jobs                       a vacancy's fields; answers {"ID":...,"Errors":...}
'   GET  <address>/jobs/<id>/applicants       the applicants, each an object of PNLCAND fields
' The HR database is reached through the running program's GarraRia (it references this
' library, so it is found at run time): parameters, queries and the PNLCAND update class.
Imports System.Net.Http
Imports System.Text
Imports GetGot.Models
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace GetGot

    Public Class GetGotApi
        Public jobsList As New List(Of JobProxyList)
        Public postedJob As New PostedJob()

        ''' <summary>Fetches the jobs with their application counts into jobsList.</summary>
        Public Async Function DownloadJobsListAsync() As Task
            Using client As New HttpClient()
                Dim json As String = Await client.GetStringAsync(Address() & "/jobs")
                jobsList = JsonConvert.DeserializeObject(Of List(Of JobProxyList))(json)
            End Using
        End Function

        ''' <summary>
        ''' Posts the vacancy held in the argument string; on success the job's id is stored as the
        ''' vacancy's GETGOT_VAC_ID. postedJob.Errors holds any failure.
        ''' </summary>
        Public Async Function PostToGetGotAsync(data As String) As Task
            Try
                Dim job As JObject = Fields(data)
                Using client As New HttpClient()
                    Dim response = Await client.PostAsync(Address() & "/jobs", New StringContent(job.ToString(), Encoding.UTF8, "application/json"))
                    Dim body As String = Await response.Content.ReadAsStringAsync()
                    If Not response.IsSuccessStatusCode Then
                        postedJob = New PostedJob With {.Errors = CInt(response.StatusCode) & " " & body}
                        Return
                    End If
                    postedJob = JsonConvert.DeserializeObject(Of PostedJob)(body)
                End Using
                If postedJob.Errors Is Nothing Then postedJob.Errors = ""
                If postedJob.Errors = "" Then
                    GarraRia("HRDataFunctions", "gfncExecute", "UPDATE PNLVACANT SET GETGOT_VAC_ID = ? WHERE VARIATION_ID = ? AND CODE_ID = ?", "",
                             New Object() {postedJob.ID, GarraRia("HRGlobalVariables", "VARIATION_ID"), If(job("CODE_ID"), "").ToString()})
                End If
            Catch ex As Exception
                postedJob = New PostedJob With {.Errors = ex.Message}
            End Try
        End Function

        ''' <summary>Adds the job's applicants that the vacancy does not hold yet as its candidates.</summary>
        Public Async Function DownloadJobsCollegeDataAsync(vacancyId As String, getGotVacancyId As String) As Task
            If String.IsNullOrEmpty(getGotVacancyId) Then Return
            Dim applicants As JArray
            Using client As New HttpClient()
                applicants = JArray.Parse(Await client.GetStringAsync(Address() & "/jobs/" & Uri.EscapeDataString(getGotVacancyId) & "/applicants"))
            End Using
            Dim variation As String = GarraRia("HRGlobalVariables", "VARIATION_ID")
            For Each a As JObject In applicants
                Dim forename As String = If(a("CAN_FORENAME"), "").ToString()
                Dim surname As String = If(a("CAN_SURNAME"), "").ToString()
                Dim rs As Object = GarraRia("HRDataFunctions", "gfncExecute", "SELECT COUNT(*) FROM PNLCAND WHERE VARIATION_ID = ? AND VACANCY_ID = ? AND CAN_FORENAME = ? AND CAN_SURNAME = ?", "",
                                            New Object() {variation, vacancyId, forename, surname})
                If CInt(rs.Fields(0).Value) > 0 Then Continue For
                Dim args As String = "<MODE>I</MODE><VARIATION_ID>" & variation & "</VARIATION_ID><VACANCY_ID>" & vacancyId & "</VACANCY_ID>"
                For Each p As JProperty In a.Properties()
                    args &= "<" & p.Name & ">" & p.Value.ToString() & "</" & p.Name & ">"
                Next
                Dim candidate As Object = Nothing
                Dim entity As String = "PNLCAND"
                Dim open As Object() = {entity, candidate}
                If CBool(GarraRiaMethod("HRGlobalFunctions", "gfncOpenClass").Invoke(Nothing, open)) Then open(1).Transaction(args)
            Next
        End Function

        ''' <summary>Brings in the applicants of every vacancy that has been posted to GetGot.</summary>
        Public Async Function UpdateApplicantDataAsync() As Task
            Dim rs As Object = GarraRia("HRDataFunctions", "gfncExecute", "SELECT CODE_ID, GETGOT_VAC_ID FROM PNLVACANT WHERE VARIATION_ID = ? AND GETGOT_VAC_ID <> ''", "",
                                        New Object() {GarraRia("HRGlobalVariables", "VARIATION_ID")})
            Dim vacancies As New List(Of String())
            Do While Not rs.EOF
                vacancies.Add({rs.Fields("CODE_ID").Value.ToString().Trim(), rs.Fields("GETGOT_VAC_ID").Value.ToString().Trim()})
                rs.MoveNext()
            Loop
            For Each v As String() In vacancies
                Await DownloadJobsCollegeDataAsync(v(0), v(1))
            Next
        End Function

        ' The service address: the GETGOT parameter, when it is an http(s) address.
        Private Shared Function Address() As String
            Dim value As String = CStr(GarraRia("HRDataFunctions", "gGetParameter", "", "ADM", "GETGOT", "", "")).Trim()
            Dim uri As Uri = Nothing
            If Not Uri.TryCreate(value, UriKind.Absolute, uri) OrElse Not uri.Scheme.StartsWith("http") Then
                Throw New InvalidOperationException("The ADM parameter GETGOT holds no GetGot address (http://...).")
            End If
            Return value.TrimEnd("/"c)
        End Function

    End Class

End Namespace
