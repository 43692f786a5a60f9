Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>
''' The jobs of the desktop shell on the seeded database (database/start.sh). Each runs
''' in the test driver (Driver/), which opens the desktop behind the licence check from a folder
''' laid out like run/, and reports what the job left as name=value lines.
''' </summary>
Public Class DesktopTests

    ''' <summary>Runs the job in the driver, with a value of its own (a HESA job: the query engine's address) if given.</summary>
    Friend Shared Function Drive(ByVal job As String, Optional ByVal value As String = "") As Dictionary(Of String, String)
        ' The test assembly's CodeBase URI is made a local path. Two levels up from its folder
        ' leads to Driver/bin/Debug, so both projects must be built in Debug for the driver to be
        ' found.
        Dim driver As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(DesktopTests).Assembly.CodeBase).LocalPath), "..", "..", "Driver", "bin", "Debug", "LanveRix.TestDriver.exe"))
        ' The driver path is quoted so spaces in it survive. Job and value follow unquoted, so a
        ' value with spaces reaches the driver as several arguments. Stream redirection requires
        ' UseShellExecute off, and running in the driver's folder puts files that jobs write by
        ' relative path, such as the RIDDOR template, beside the driver.
        Dim start As New ProcessStartInfo("mono", """" & driver & """ " & job & " " & value) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = Path.GetDirectoryName(driver)}
        ' MONO_IOMAP=all makes mono match file paths without regard to case and accept
        ' backslashes, which the jobs' Windows-style paths need.
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim results As New Dictionary(Of String, String)
        Using run As Process = Process.Start(start)
            ' Both pipes are drained asynchronously before waiting; reading them only after exit
            ' could hang once the driver filled a pipe buffer.
            Dim errors As Threading.Tasks.Task(Of String) = run.StandardError.ReadToEndAsync()
            Dim reading As Threading.Tasks.Task(Of String) = run.StandardOutput.ReadToEndAsync()
            ' A job left waiting on a dialog is stopped, so it fails alone and the run goes on.
            Dim finished As Boolean = run.WaitForExit(120000)
            ' After two minutes the process is killed, and its closed pipes let the pending reads
            ' complete.
            If Not finished Then run.Kill()
            Dim output As String = reading.Result
            Assert.True(finished, job & " did not finish: " & output)
            ' A nonzero exit fails with the driver's path plus both the standard output and error
            ' text.
            Assert.True(run.ExitCode = 0, driver & ": " & output & errors.Result)
            ' Output is split on line feeds only; the TrimEnd below drops the carriage return that
            ' CRLF endings leave.
            For Each line As String In output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim at As Integer = line.IndexOf("="c)
                ' Only the first '=' splits, so a value may hold '='. A line starting with '=' or
                ' lacking one is ignored, and a repeated name keeps its last value.
                If at > 0 Then results(line.Substring(0, at)) = line.Substring(at + 1).TrimEnd(ControlChars.Cr)
            Next
        End Using
        ' A job reports its own failure with an error line, whose value becomes the assertion
        ' message; the If keeps the lookup from throwing when there is none.
        Assert.False(results.ContainsKey("error"), If(results.ContainsKey("error"), results("error"), ""))
        Return results
    End Function

    <Fact>
    Public Sub ModulesLoadFromTheirLayoutsAndATreeNodeOpensItsForm()
        Dim results = Drive("ModuleTree")
        Assert.Equal("True", results("recruitmentEnabled"))
        Assert.Equal("System Setup", results("systemName"))
        Assert.Equal("Data Import Check", results("node"))
        Assert.Contains("frmDataImportCheck", results("docked"))
        Assert.Equal("Record Locks: tick the locks to release", results("vb6Screen"))
        ' HR record items without a resource group are always offered; Personal Details needs the
        ' personnel module (ADM APPMODPNL), which the seed turns on.
        Assert.Equal("True", results("hrRecordNotes"))
        Assert.Equal("True", results("hrRecordPersonal"))
    End Sub

    <Fact>
    Public Sub FileMenuOffersSecurityBadgesAndP11AndNoModuleItemOpensAnotherModulesScreen()
        Dim results = Drive("FileMenuModules")
        ' Each module's ribbon tab is captioned with its own id.
        For Each id As String In {"Security Badges", "P11 Management", "Personnel", "Staff Development"}
            Assert.Equal(id, results(id & ".tab"))
        Next
        Assert.Equal("Security Badges", results("Security Badges.group"))
        Assert.Equal("P11 Management", results("P11 Management.group"))
        ' Neither VB6 module has a screen in this code: their trees offer no item.
        Assert.Equal("", results("Security Badges.items"))
        Assert.Equal("", results("P11 Management.items"))
        ' The Personnel tree offers exactly these six items, in this order.
        Assert.Equal("Employee List,Employee Details,Working Patterns,Categories,FE Workforce Staff Checks,Census Checks", results("Personnel.items"))
        Assert.Equal("Training Events", results("Staff Development.items"))
    End Sub

    <Fact>
    Public Sub EmployeeDiaryShowsTheMonthsEntries()
        Assert.Equal("2", Drive("Diary")("appointments"))
    End Sub

    <Fact>
    Public Sub EmploymentHistoryReloadedAfterEditAndCancelTakesAClickOnAnotherRow()
        Dim results = Drive("EmploymentHistoryEditCancel")
        Assert.Equal("Teacher,Tutor", results("listed"))
        Assert.Equal("frmMPNL105", results("screen"))
        ' After Edit then Cancel, the click on the other row makes Tutor the active row.
        Assert.Equal("Tutor", results("active"))
    End Sub

    <Fact>
    Public Sub ARecordLockedByAnotherUserTellsWhoseItIsAndOpensNoScreen()
        Dim results = Drive("EditLockedByAnotherUser")
        ' Edit and Personal Details both report the lock holder and open nothing.
        Assert.Equal("This item is in use by Application password.", results("edit"))
        Assert.Equal("This item is in use by Application password.", results("personal"))
    End Sub

    <Fact>
    Public Sub EmployeeSummaryShowsTheSelectedEmployee()
        Dim results = Drive("Summary")
        Assert.Equal("1", results("rows"))
        Assert.Equal("E100", results("employee"))
    End Sub

    <Fact>
    Public Sub CustomFieldsAreSavedUnlessAMandatoryOneIsMissing()
        Dim results = Drive("CustomFields")
        Assert.Equal("L12", results("locker"))
        Assert.Equal("YO12 ABC", results("car"))
        ' refused is True and the car keeps its earlier value, so the refused save wrote nothing.
        Assert.Equal("True", results("refused"))
        Assert.Equal("YO12 ABC", results("carAfterRefusal"))
    End Sub

    <Fact>
    Public Sub ACustomFieldWarningAnsweredNoStartsNoWorkflow()
        Dim results = Drive("CustomFieldWarningDeclined")
        Assert.Equal("Some fields have not been set. Are you sure you want to continue?", results("warning"))
        ' Declining the warning leaves the workflow count at zero.
        Assert.Equal("0", results("workflows"))
    End Sub

    <Fact>
    Public Sub SavedQueriesAreListedAndRunIntoTheGrid()
        Dim results = Drive("Queries")
        Assert.Equal("All staff", results("query"))
        Assert.Equal("HasRecords", results("state"))
        Assert.Equal("2", results("rows"))
        Assert.Equal("1", results("searchStaff"))
        Assert.Equal("0", results("searchPayroll"))
        Assert.Equal("frmAdvancedQueryOptions", results("advancedOptions"))
    End Sub

    <Fact>
    Public Sub QueriesOpenByAClickAndKeepAMovedColumnAndTheNewSort()
        Dim results = Drive("QueriesSortThenOther")
        ' The saved descending sort is shown; SURNAME dragged first and clicked replaces it.
        Assert.Equal("Emp Id,Knownas Descending,Status Id,Surname", results("opened"))
        ' Each entry is a column, its position and a sort flag; SURNAME, moved first, carries the
        ' ascending flag and the others N.
        Assert.Equal("PNLEMPMST.SURNAME 1 A,PNLEMPMST.EMP_ID 2 N,PNLEMPMST.KNOWNAS 3 N,PNLEMPMST.STATUS_ID 4 N", results("savedLayout"))
        Assert.Equal("Ascending", results("sorted"))
        ' A query without the sorted column opens with its own columns.
        Assert.Equal("Emp Id,Surname", results("columns"))
        Assert.Equal("E100,E101", results("rows"))
        Assert.Equal("PNLEMPMST.EMP_ID 1,PNLEMPMST.SURNAME 2", results("saved"))
        ' Reopening the first query shows Surname first and ascending, replacing the saved
        ' descending sort on Knownas.
        Assert.Equal("Surname Ascending,Emp Id,Knownas,Status Id", results("reopened"))
        ' The ascending surname sort puts E101 ahead of E100.
        Assert.Equal("E101,E100", results("reopenedRows"))
    End Sub

    <Fact>
    Public Sub QueryExportsAreListed()
        Assert.Equal("Staff list", Drive("Exports")("exports"))
    End Sub

    <Fact>
    Public Sub DeletingOneOfTwoExportsLeavesNoButtonOnTheDeletedOne()
        Dim results = Drive("ExportDeletedWhileAnotherRemains")
        Assert.Equal("Are you sure you want to delete the selected export 'Leavers'?", results("asked"))
        Assert.Equal("Staff list", results("listed"))
        Assert.Equal("Staff list", results("saved"))
        ' No export is chosen once the chosen one is gone: Edit has nothing to open.
        Assert.Equal("", results("enabled"))
        ' With no export chosen, the editing value is empty as well.
        Assert.Equal("", results("editing"))
    End Sub

    <Fact>
    Public Sub DashboardShowsTheChosenSavedQuery()
        Dim results = Drive("Dashboard")
        Assert.Equal("All staff", results("item"))
        Assert.Equal("2", results("rows"))
    End Sub

    <Fact>
    Public Sub PreferencesAreSavedAndReapplied()
        ' The width saved by the Preferences job is the one read back after reapplying.
        Assert.Equal("280", Drive("Preferences")("width"))
    End Sub

    <Fact>
    Public Sub NotificationCentreShowsErrorsWithTheirDetailsAndMarksThemSeen()
        Dim results = Drive("Notifications")
        Assert.Equal("NotifDisplay", results("shown"))
        Assert.Equal("Grid could not be loaded", results("listed"))
        Assert.Equal("NotifDisplayDetails", results("details"))
        Assert.Equal("True", results("summary"))
        ' Opening the details marks the notification SEEN.
        Assert.Equal("SEEN", results("status"))
    End Sub

    <Fact>
    Public Sub FeatureToggleGateRefusesAWrongPassword()
        Dim results = Drive("FeatureToggle")
        Assert.Equal("Password mismatch!", results("message"))
        ' The gate stays open after refusing the password.
        Assert.Equal("True", results("open"))
    End Sub

    <Fact>
    Public Sub FeatureToggleSearchListsOnlyWhatMatches()
        Dim results = Drive("FeatureToggleSearch")
        Assert.Equal("NEWDESK", results("desk"))
        ' A term matching nothing leaves the list empty.
        Assert.Equal("", results("zzz"))
    End Sub

    <Fact>
    Public Sub ExitSavesPreferencesAndLogsTheUserOut()
        Dim results = Drive("ExitDesktop")
        Assert.Equal("1", results("loggedInBefore"))
        Assert.Equal("260", results("width"))
        ' Exit drops the logged-in count from 1 to 0 and saves the width of 260.
        Assert.Equal("0", results("loggedIn"))
    End Sub

    <Fact>
    Public Sub TheSearchBoxFiltersTheEmployeesAndExceptionsOpensItsScreen()
        Dim results = Drive("SearchAndExceptions")
        Assert.Equal("Taylor", results("found"))
        Assert.Equal("Exceptions: employee query (left), check query (right)", results("exceptions"))
        ' Contains is used because the list may hold other queries besides this one.
        Assert.Contains("1001 - All staff", results("queries"))
    End Sub

    <Fact>
    Public Sub WorkflowOnADiaryRowOpensWithTheRowsValues()
        Dim results = Drive("DiaryWorkflow")
        ' Splitting on commas checks for a whole entry rather than a substring.
        Assert.Contains("Annual leave", results("diary").Split(","c))
        Assert.Equal("frmEADM027", results("workflow"))
        ' The workflow screen receives the diary table, the employee id and a value from the
        ' clicked row.
        Assert.Equal("PNLEMPDAY,E100,2", results("arguments"))
    End Sub

    <Fact>
    Public Sub EveryHRRecordItemOpensWhatItNames()
        Dim results = Drive("HRRecordItems")
        ' Keys are the items' ids, each mapped to the name of the form its item opened.
        Assert.Equal("frmMPNL010", results(".frmMPNL010.A"))
        Assert.Equal("frmMPNL102", results(".frmMPNL102.A"))
        Assert.Equal("frmMPAY020", results(".frmMPAY020.A"))
        Assert.Equal("frmMPAY227", results(".frmMPAY227.A"))
        Assert.Equal("Lecturer", results("history"))
    End Sub

    <Fact>
    Public Sub HRRecordItemsWithoutAGroupAreOfferedAfterOnesWhoseGroupIsOff()
        ' The offered item ids are comma-joined in order, with the item that has no group coming
        ' last.
        Assert.Equal("GarraRia.frmGrid.PNLEMPDAY..frmMPNL109.A,.frmMADM010.A", Drive("HRRecordItemsAfterGroupedOnes")("offered"))
    End Sub

    <Fact>
    Public Sub DataImportCheckIsShownFromItsTreeItem()
        ' The item's caption is followed by True for the screen being shown.
        Assert.Equal("Data Import Check True", Drive("DataImportCheck")("shown"))
    End Sub

End Class
