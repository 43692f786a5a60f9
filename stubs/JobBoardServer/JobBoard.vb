' Stand-in for the eTeach and GetGot job boards (not the real services), on 127.0.0.1, holding what
' is posted in memory:
'   eTeach  POST /vacancies                  a vacancy (JSON, with ServiceKey, VacancyId, VacancyNo);
'                                            answers {"VacancyNo":...,"Errors":...}, numbering a new one
'   GetGot  GET  /jobs                       the jobs with their counts of complete and incomplete applications
'           POST /jobs                       a vacancy's fields; answers {"ID":...,"Errors":...}
'           GET  /jobs/<id>/applicants       the job's applicants (PNLCAND fields)
'           POST /jobs/<id>/applicants       an application made on the board (Complete: true or false)
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

Public Class JobBoard
    Inherits LocalServer

    Public ReadOnly Address As String
    ''' <summary>The eTeach postings by vacancy number.</summary>
    Public ReadOnly Postings As New Dictionary(Of String, JObject)
    ''' <summary>The GetGot jobs by id, each holding its applicants in "Applicants".</summary>
    Public ReadOnly Jobs As New Dictionary(Of String, JObject)

    Public Sub New(ByVal port As Integer)
        MyBase.New(port)
        Address = "http://127.0.0.1:" & port
    End Sub

    Protected Overrides Sub Handle(ByVal ctx As HttpListenerContext)
        Dim result As JToken
        SyncLock Jobs
            result = Answer(ctx.Request.HttpMethod, ctx.Request.Url.AbsolutePath.Trim("/"c).Split("/"c), ctx.Request)
        End SyncLock
        If result Is Nothing Then
            Reply(ctx, 404, "application/json", New JObject From {{"Errors", "Not found"}}.ToString())
        Else
            Reply(ctx, 200, "application/json", result.ToString())
        End If
    End Sub

    Protected Overrides Sub Failed(ByVal ctx As HttpListenerContext, ByVal ex As Exception)
        Reply(ctx, 400, "application/json", New JObject From {{"Errors", ex.Message}}.ToString())
    End Sub

    Private Function Body(ByVal request As HttpListenerRequest) As JObject
        Using reader As New IO.StreamReader(request.InputStream, Encoding.UTF8)
            Return JObject.Parse(reader.ReadToEnd())
        End Using
    End Function

    Private Function Answer(ByVal method As String, ByVal path() As String, ByVal request As HttpListenerRequest) As JToken
        Select Case method & " " & path(0) & "/" & path.Length
            Case "POST vacancies/1"
                Dim vacancy As JObject = Body(request)
                If CStr(vacancy("ServiceKey")) = "" Then Return New JObject From {{"VacancyNo", ""}, {"Errors", "No service key"}}
                Dim number As String = CStr(vacancy("VacancyNo"))
                If number = "" Then number = "ET" & (Postings.Count + 1)
                vacancy("VacancyNo") = number
                Postings(number) = vacancy
                Return New JObject From {{"VacancyNo", number}, {"Errors", ""}}
            Case "GET jobs/1"
                Return New JArray(Jobs.Values.Select(Function(job) New JObject From {
                    {"ID", job("ID")},
                    {"CompleteApplications", job("Applicants").Count(Function(a) CBool(a("Complete")))},
                    {"IncompleteApplications", job("Applicants").Count(Function(a) Not CBool(a("Complete")))}}))
            Case "POST jobs/1"
                Dim job As JObject = Body(request)
                If CStr(job("CODE_ID")) = "" Then Return New JObject From {{"ID", ""}, {"Errors", "No vacancy code"}}
                job("ID") = "GG" & (Jobs.Count + 1)
                job("Applicants") = New JArray
                Jobs(CStr(job("ID"))) = job
                Return New JObject From {{"ID", job("ID")}, {"Errors", ""}}
            Case "GET jobs/3", "POST jobs/3"
                If path(2) <> "applicants" OrElse Not Jobs.ContainsKey(path(1)) Then Return Nothing
                Dim applicants As JArray = Jobs(path(1))("Applicants")
                If method = "POST" Then applicants.Add(Body(request))
                Return applicants
        End Select
        Return Nothing
    End Function

End Class
