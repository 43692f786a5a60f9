' Scheduled entry point: connects to the database using the parameter string, logs and returns
' False if that fails, otherwise runs the GetGot applicant update synchronously.
Imports GarraRia.HRClassFunctions
Imports GarraRia.HRGlobalFunctions

Module frmSchedulerCallIn

    Public Function subScheduledGetGotCall(ByVal paramString1 As String) As Boolean
        If gfncConnection(paramString1) = False Then
            gsubOutputToDisk("C:\temp\GetGotLog.txt", "Could not establish database connection. Aborting. Params:- " & paramString1, False)
            Return False
        End If

        Dim apiConnect As New GetGotApi
        ' Wait blocks this thread, so True is returned only after the update task has completed
        ' without throwing.
        apiConnect.UpdateApplicantDataAsync.Wait()

        Return True
    End Function

End Module
