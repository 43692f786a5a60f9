''' <summary>
''' Handles a holiday balance sync request by reading EMP_ID, CAT_ID and HOURS from the arguments as
''' strings and passing them to HolidaysData, whose SyncData does the work. Nothing here catches
''' exceptions, so any failure in SyncData propagates out of Request.
''' </summary>
Public Class SyncHolidayBalanceDataHandler
    Inherits RequestHandler
    Private _result As Boolean = True

    Public Overrides Sub Request(ByVal args As String)
        SyncHolidayBalanceData(args)
    End Sub

    Public Overrides Function Result() As Boolean
        Return _result
    End Function

    Private Sub SyncHolidayBalanceData(ByVal args As String)
        Dim strEmployeeId As String
        Dim strCategoryId As String
        Dim strHours As String
        Dim oHolidayData As HolidaysData

        strEmployeeId = gfncGetArgument(args, "EMP_ID")
        strCategoryId = gfncGetArgument(args, "CAT_ID")
        strHours = gfncGetArgument(args, "HOURS")
        ' Values are passed on as raw strings; any parsing or checking happens inside
        ' HolidaysData.
        oHolidayData = New HolidaysData(strEmployeeId, strCategoryId, strHours)
        oHolidayData.SyncData()
    End Sub


End Class
