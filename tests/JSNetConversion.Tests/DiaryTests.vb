Imports Xunit
Imports JSNetConversionExample

' Needs the seeded database (database/start.sh): E100's two 2026 diary entries and the non-working day.
Public Class DiaryTests

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        ' The session's environment, as the COM caller holds it (the desktop's start-up path is not the test host's).
        Dim appConfig As New Dictionary(Of String, String)
        GarraRia.HRGlobalFunctions.ReadAppConfig(Example.ConfigPath, appConfig)
        Dim objEnvironment As New JSEnvironmentObject.objEnvironment
        objEnvironment.ConnectionString(GarraRia.HRGlobalFunctions.BuildConnectionString(appConfig("DBType"), appConfig("Server"), appConfig("Database"), appConfig("User"), appConfig("Password"), appConfig("Provider")), True)
        objEnvironment.CompanyCode = "SELV"
        objEnvironment.HREnvironment.UserCode = "ADMIN"
        GarraRia.GlobalEnvironment.mobjEnvironment = objEnvironment
    End Sub

    <Fact>
    Public Sub EmployeeDiaryHoldsEntriesAndNonWorkingDays()
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><SHOW_NON_WORKING_DAYS>Y</SHOW_NON_WORKING_DAYS>")
        Assert.Contains("DATE=""2026-12-14T00:00:00"" AM_PM=""AM"" TYPE_ID=""T"" DESCRIPTION=""First aid course"" EMP_ID=""E100"" KNOWNAS=""Alex Taylor""", xml)
        Assert.Contains("DATE=""2026-12-25T00:00:00"" AM_PM="""" TYPE_ID=""N"" DESCRIPTION=""Non-working day""", xml)
    End Sub

    <Fact>
    Public Sub ExcludeCoursesLeavesOutTraining()
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><EXCLUDE_COURSES>Y</EXCLUDE_COURSES>")
        Assert.DoesNotContain("First aid course", xml)
        Assert.Contains("Annual leave", xml)
        Assert.DoesNotContain("Non-working day", xml)
    End Sub

    <Fact>
    Public Sub TeamWithoutMembersGivesNoXml()
        Assert.Equal("", Example.GetDiary("<ACTIVITY>TEAM</ACTIVITY><USER_ID>SELVOZA</USER_ID><YEAR>2026</YEAR>"))
    End Sub

End Class
