Imports Xunit
Imports JSNetConversionExample

' Needs the seeded database (database/start.sh): E100's two 2026 diary entries and the non-working day.
Public Class DiaryTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every fact, so this constructor runs before
    ''' each test and Dispose runs after it; every test sets the shared environment afresh.
    ''' </summary>
    Public Sub New()
        ' The session's environment, as the COM caller holds it (the desktop's start-up path is not the test host's).
        Dim appConfig As New Dictionary(Of String, String)
        ' The six lookups below throw KeyNotFoundException if the config file lacks any of DBType,
        ' Server, Database, User, Password or Provider.
        GarraRia.HRGlobalFunctions.ReadAppConfig(Example.ConfigPath, appConfig)
        Dim objEnvironment As New JSEnvironmentObject.objEnvironment
        objEnvironment.ConnectionString(GarraRia.HRGlobalFunctions.BuildConnectionString(appConfig("DBType"), appConfig("Server"), appConfig("Database"), appConfig("User"), appConfig("Password"), appConfig("Provider")), True)
        objEnvironment.CompanyCode = "SELV"
        objEnvironment.HREnvironment.UserCode = "ADMIN"
        ' GetDiary takes only the XML fragment, so the connection, company and user reach it
        ' through this shared field, which must be set before any call.
        GarraRia.GlobalEnvironment.mobjEnvironment = objEnvironment
    End Sub

    <Fact>
    Public Sub EmployeeDiaryHoldsEntriesAndNonWorkingDays()
        ' The argument is a bare run of elements with no root element. Assert.Contains is a
        ' substring match, so the attributes must appear in exactly this order and spacing.
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><SHOW_NON_WORKING_DAYS>Y</SHOW_NON_WORKING_DAYS>")
        Assert.Contains("DATE=""2026-12-14T00:00:00"" AM_PM=""AM"" TYPE_ID=""T"" DESCRIPTION=""First aid course"" EMP_ID=""E100"" KNOWNAS=""Alex Taylor""", xml)
        Assert.Contains("DATE=""2026-12-25T00:00:00"" AM_PM="""" TYPE_ID=""N"" DESCRIPTION=""Non-working day""", xml)
    End Sub

    <Fact>
    Public Sub ExcludeCoursesLeavesOutTraining()
        ' SHOW_NON_WORKING_DAYS is absent here, which is why the non-working day is expected to be
        ' missing as well as the course.
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><EXCLUDE_COURSES>Y</EXCLUDE_COURSES>")
        Assert.DoesNotContain("First aid course", xml)
        Assert.Contains("Annual leave", xml)
        Assert.DoesNotContain("Non-working day", xml)
    End Sub

    <Fact>
    Public Sub TeamWithoutMembersGivesNoXml()
        ' A team with no members yields an empty string, not an empty document.
        Assert.Equal("", Example.GetDiary("<ACTIVITY>TEAM</ACTIVITY><USER_ID>SELVOZA</USER_ID><YEAR>2026</YEAR>"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the SEQ_ID 901 row that AddNovemberRow or the holiday-year test inserts, even
        ' after a failed assert; in the other tests it deletes nothing.
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDAY WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 901")
    End Sub

    ''' <summary>E100 also gets a diary row in November, outside the December ranges asked for below.</summary>
    Private Shared Sub AddNovemberRow()
        ' Deleting first keeps the insert from clashing with a 901 row already present.
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDAY WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 901")
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO PNLEMPDAY (VARIATION_ID, SEQ_ID, EMP_ID, DIARY_DATE, TYPE_ID, DESCRIPTION) VALUES ('SELV', 901, 'E100', '2026-11-16', 'A', 'Dentist')")
    End Sub

    <Fact>
    Public Sub MonthAndYearGiveThatMonth()
        AddNovemberRow()
        ' Month 12 of 2026 bounds the range to December, so the row dated 16 November lies outside
        ' it.
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><MONTH>12</MONTH><YEAR>2026</YEAR>")
        Assert.Contains("First aid course", xml)
        Assert.DoesNotContain("Dentist", xml)
    End Sub

    <Fact>
    Public Sub StartDateAloneGivesAYearFromTheFirstOfItsMonth()
        AddNovemberRow()
        ' The date is day-first: 15/12/2026 starts the range on 01/12/2026, so the row on
        ' 16/11/2026 falls just before it.
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><START_DATE>15/12/2026</START_DATE>")
        Assert.Contains("First aid course", xml)
        Assert.DoesNotContain("Dentist", xml)
    End Sub

    <Fact>
    Public Sub UserDiaryKeepsToItsDateRange()
        ' 14 December is before the 20/12 start, so the course drops out while the leave inside
        ' the range stays.
        Dim xml As String = Example.GetDiary("<ACTIVITY>USER</ACTIVITY><EMP_ID>E100</EMP_ID><START_DATE>20/12/2026</START_DATE><END_DATE>31/12/2026</END_DATE>")
        Assert.Contains("Annual leave", xml)
        Assert.DoesNotContain("First aid course", xml)
    End Sub

    <Fact>
    Public Sub HolidayYearStartsAtTheEmployeesHolidayYear()
        ' 10 August 2026 lies inside calendar year 2026, so its absence shows that the
        ' holiday-year range starts after it while still covering 14 December.
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO PNLEMPDAY (VARIATION_ID, SEQ_ID, EMP_ID, DIARY_DATE, TYPE_ID, DESCRIPTION) VALUES ('SELV', 901, 'E100', '2026-08-10', 'A', 'Dentist')")
        Dim xml As String = Example.GetDiary("<ACTIVITY>EMP</ACTIVITY><EMP_ID>E100</EMP_ID><YEAR>2026</YEAR><DATE_DISPLAY_TYPE>HOL_YEAR</DATE_DISPLAY_TYPE>")
        Assert.Contains("First aid course", xml)
        Assert.DoesNotContain("Dentist", xml)
    End Sub

End Class
