Option Strict Off
Option Explicit On

Imports Xunit

' The driver runs open the desktop one at a time on the one display and database.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The desktop's GarraRia screens and grid reload on the seeded database, each run in
''' the test driver (Driver/Driver.Shell.vb) behind the licence check.
''' </summary>
Public Class ShellScreenTests

    <Fact>
    Public Sub EteachSetupListsTheLocationsAndStoresOnlyAFullKey()
        Dim results = DesktopTests.Drive("EteachSetup")
        Assert.Equal("frmEteachSetup", results("shown"))
        Assert.Equal("York", results("schools"))
        Assert.Equal("https://jobs.example.org/york", results("url"))
        Assert.Equal("Keys are 36 characters, please check the key value.", results("refused"))
        Assert.Equal("", results("keyAfterRefusal"))
        Assert.Equal("0f8fad5b-d9cb-469f-a165-70867728950e", results("key"))
        Assert.Equal("OTHER-KEY", results("otherKey"))
        Assert.Equal("York - 0f8fad5b-d9cb-469f-a165-70867728950e - https://jobs.example.org/york", results("listed"))
    End Sub

    <Fact>
    Public Sub FormBuilderScreensOpenOnAKnownFormAndCloseOnAnUnknownOneAndDuplicateIt()
        Dim results = DesktopTests.Drive("FormBuilder")
        Assert.Equal("Personal details", results("frmHRFormBuilder.PNLCAND.groups"))
        ' The builder shows the form's type and level as it loads.
        Assert.Equal("2", results("frmHRFormBuilder.PNLCAND.messages"))
        Assert.Equal("PNLCAND", results("frmHRFormEditorView.PNLCAND.reference"))
        Assert.Equal("PNLCAND", results("frmHRFormEditorDuplicate.PNLCAND.reference"))
        For Each screen As String In {"frmHRFormBuilder", "frmHRFormEditorView", "frmHRFormEditorDuplicate"}
            Assert.Equal("False", results(screen & ".PNLCAND.closedOnLoad"))
            Assert.Equal("True", results(screen & ".NOFORM.closedOnLoad"))
        Next
        ' The builder and the view screen say why.
        Assert.Equal("1", results("frmHRFormBuilder.NOFORM.messages"))
        Assert.Equal("1", results("frmHRFormEditorView.NOFORM.messages"))
        ' PNLCAND duplicated as PNLCOPY: saved with its fields, the builder shows the same groups.
        Assert.Equal("The form has been successfully duplicated.", results("duplicated"))
        Assert.Equal("1 USER_ID E-mail,1 CAN_FORENAME Forename,1 CAN_SURNAME Surname,1 CAN_PHONE Telephone", results("copyFields"))
        Assert.Equal("Personal details", results("frmHRFormBuilder.PNLCOPY.groups"))
        ' Each screen shows the form's name: the seeded one, and the copy's new one.
        For Each screen As String In {"frmHRFormBuilder", "frmHRFormEditorView", "frmHRFormEditorDuplicate"}
            Assert.Equal("Candidate", results(screen & ".PNLCAND.name"))
            Assert.Equal("Candidate copy", results(screen & ".PNLCOPY.name"))
        Next
    End Sub

    <Fact>
    Public Sub FormBuilderSavesTheChangedHeaderAndKeepsTheFields()
        Dim results = DesktopTests.Drive("FormBuilderSave")
        Assert.Equal("Vacancy summary", results("originalName"))
        ' A display-only form has no authorisation level.
        Assert.Equal("R", results("originalType"))
        Assert.Equal("Vacancy overview", results("name"))
        Assert.Equal("180", results("labelWidth"))
        Assert.Equal("M_1", results("type"))
        Assert.Equal("AU", results("role"))
        ' Opened again, the builder shows the saved type and level while it loads.
        Assert.Equal("M|Level = 1", results("reopened"))
        Assert.Equal("Vacancy", results("groups"))
        Assert.Contains("LOCATION Location C 10 N HQ=Head Office;NC=North Campus", results("fields"))
        Assert.Equal(results("originalFields"), results("fields"))
    End Sub

    <Fact>
    Public Sub FeWorkforceReturnIsWrittenAndStopsWithoutABirthDate()
        Dim results = DesktopTests.Drive("FewReturn")
        Assert.Equal("1", results("files"))
        Assert.StartsWith("Report successfully generated at ", results("status"))
        Dim xml As String = results("xml")
        Assert.Contains("xmlns=""ESFA/FEW/2025-26""", xml)
        Assert.Contains("<FirstName>Sam</FirstName>", xml)
        Assert.Contains("<DateOfBirth>1985-03-14</DateOfBirth>", xml)
        Assert.Contains("<EmploymentStartDate>2021-09-01</EmploymentStartDate>", xml)
        Assert.DoesNotContain("<EmploymentEndDate>", xml)
        Assert.Contains("<WeeksAYearContractedToWork>39</WeeksAYearContractedToWork>", xml)
        Assert.Equal("0", results("filesWithoutBirthDate"))
        Assert.Equal("Unable to complete the action because an exception occurred", results("statusWithoutBirthDate"))
        Assert.Equal("True", results("statusWithoutBirthDateCanRetry"))
    End Sub

    <Fact>
    Public Sub ReloadedGridKeepsItsActiveRow()
        Dim results = DesktopTests.Drive("GridReload")
        Assert.Equal("EMP_ID", results("primaryKey"))
        Assert.Equal("E101", results("before"))
        Assert.Equal("E101", results("after"))
        ' The tree's employee list, with no saved grid of the user: reloaded by the default grid made for it.
        Assert.Equal(results("userGrid"), results("listQueryId"))
        Assert.Equal("", results("listReloadMessage"))
        Assert.Equal(results("listRows"), results("listRowsAfter"))
        Assert.Equal("E101", results("listBefore"))
        Assert.Equal("E101", results("listAfter"))
    End Sub

    <Fact>
    Public Sub AQueryWithoutAKeyColumnReloadsAfterItsActiveEmployeeLeaves()
        Dim results = DesktopTests.Drive("GridReloadWithoutKey")
        Assert.Equal("frmAdvancedQueryOptions", results("shown"))
        Assert.Equal("Alex Taylor", results("reloaded"))
    End Sub

    <Fact>
    Public Sub ChangeSchoolListsTheConfigurationsAndReloadsTheDesktopOnTheChosenOne()
        Dim results = DesktopTests.Drive("ChangeSchool")
        Assert.Equal("frmChangeSchool", results("shown"))
        Assert.Equal("SelvoZa.exe.config,SelvoZa.York.config", results("schools"))
        Assert.Equal("SelvoZa.York.config", results("config"))
        Assert.StartsWith("Data Source=127.0.0.1,3306;", results("connection"))
        ' Reloaded whole: the Home tab keeps its dashboard group, the school's name is shown.
        Assert.Equal("homeDashboardGroup", results("home"))
        Assert.Equal("Selvoza College", results("school"))
    End Sub

    <Fact>
    Public Sub ChangeSchoolLeftAtTheCompanyPromptAsksForACompanyAgainWhenTheOldOneIsNoLongerTheUsers()
        Dim results = DesktopTests.Drive("ChangeSchoolCancelled")
        Assert.Equal("frmChangeSchool|frmCompany|No company selected|frmCompany", results("shown"))
        Assert.Equal("EAST", results("company"))
    End Sub

End Class
