' Stand-in for the GetGot client library (remote recruitment service): the models it reads from
' and writes to the service as JSON.
Namespace GetGot.Models

    ''' <summary>A job on the service with its counts of applications.</summary>
    Public Class JobProxyList
        Public Property ID As String
        Public Property CompleteApplications As Integer
        Public Property IncompleteApplications As Integer
    End Class

    ''' <summary>The service's answer to a posted job: its id, or the errors (empty when none).</summary>
    Public Class PostedJob
        Public Property ID As String = ""
        Public Property Errors As String = ""
    End Class

End Namespace
