Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

''' <summary>The administrator screen shown and used with the mouse and keys.</summary>
Public Class AdministratorScreenTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' Every test runs as ADMIN, and the queries and clean-ups on ADMUSER and ADMACCLVL below
    ''' depend on that. xUnit creates the shared DatabaseFixture before the class's first test.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "ADMIN"
    End Sub

    ''' <summary>The screen shown, its lists loaded as Activated loads them, and the tab of that index clicked.</summary>
    Private Shared Function ShowAdministrator(ByVal intTab As Integer) As SelvoZa.frmAdministrator
        Dim frm As New SelvoZa.frmAdministrator
        frm.Show()
        Invoke(frm, "OnActivated", EventArgs.Empty)
        Dim tabs As TabControl = Member(frm, "TabControl1")
        ' The click lands 5 pixels inside the top-left corner of the tab's rectangle, so it hits
        ' that tab itself.
        ClickOn(tabs, tabs.GetTabRect(intTab).X + 5, tabs.GetTabRect(intTab).Y + 5)
        Return frm
    End Function

    ''' <summary>A click on each named box of the form, then its text typed.</summary>
    Private Shared Sub Fill(ByVal frm As Form, ParamArray arrNamesAndTexts() As String)
        ' Names and texts alternate, so the loop steps by two and needs an even count. Find
        ' searches nested controls, and its first match is used.
        For i As Integer = 0 To arrNamesAndTexts.Length - 1 Step 2
            ClickOn(frm.Controls.Find(arrNamesAndTexts(i), True)(0))
            TypeKeys(frm.Controls.Find(arrNamesAndTexts(i), True)(0), arrNamesAndTexts(i + 1))
        Next
    End Sub

    <Fact>
    Public Sub AdministratorIsUsableAfterAUserIsSaved()
        Dim frmAdmin As SelvoZa.frmAdministrator = ShowAdministrator(1)
        ' The handler is registered before the click that opens the user's dialog. It types " Two"
        ' after the existing name, giving "Administrator Two", and then saves.
        Answer(Sub(f)
                   Fill(f, "txtName", " Two")
                   ClickOn(Member(f, "cmdSAVE"))
               End Sub)
        ' Under Mono a dialog disposed instead of closed never returns: the run is then ended as failed.
        Dim tmrWait As New Timer With {.Interval = 15000, .Enabled = True}
        ' If the click has not returned within 15 seconds, the tick ends the process with exit
        ' code 1. Disposing the timer straight after the click keeps it from firing once the
        ' dialog has returned.
        AddHandler tmrWait.Tick, Sub()
                                     Console.Error.WriteLine("The user's dialog did not return to the administrator screen.")
                                     System.Environment.Exit(1)
                                 End Sub
        ClickOn(Member(frmAdmin, "cmdEditUser"))
        tmrWait.Dispose()
        ' The name is read before it is restored, so a failing assertion does not leave
        ' "Administrator Two" behind for later tests.
        Dim strName As String = Data("SELECT NAME FROM ADMUSER WHERE USER_ID = 'ADMIN'")
        HRDataFunctions.gDataUpdate("UPDATE ADMUSER SET NAME = 'Administrator' WHERE USER_ID = 'ADMIN'")
        Assert.Equal("Administrator Two", strName)
        Assert.True(Member(frmAdmin, "cmdNewUser").Enabled)
        Assert.True(Member(frmAdmin, "cmdEditUser").Enabled)
        frmAdmin.Close()
    End Sub

    <Fact>
    Public Sub AccessLevelIsAddedOnTheNewRow()
        ' ADMIN's access rows are removed first, so the grid starts empty and the final query sees
        ' only the row added here.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMACCLVL WHERE USER_ID = 'ADMIN'")
        Dim frmAdmin As SelvoZa.frmAdministrator = ShowAdministrator(1)
        Answer(Sub(f)
                   ClickOn(Member(f, "cmdAccessLevels"))
                   ClickOn(Member(f, "cmdClose"))
               End Sub)
        ClickOn(Member(frmAdmin, "cmdEditUser"))
        Dim frm As Form = Application.OpenForms.OfType(Of SelvoZa.frmAccessLevels).First()
        Dim grid As Janus.Windows.GridEX.GridEX = Member(frm, "grdAccessLevels")
        ' The click lands 5 pixels inside the cell of the named column and row.
        Dim ClickCell = Sub(strColumn As String, intRow As Integer)
                            Dim rct As Rectangle = grid.GetCellDisplayRectangle(grid.Columns(strColumn).Index, intRow, False)
                            ClickOn(grid, rct.X + 5, rct.Y + 5)
                        End Sub
        ClickCell("ACCESS_LEVEL", 0)
        ' Typing 8 and then Escape (ChrW(27)) must cancel the new row, which leaves the grid with
        ' no rows.
        TypeKeys(grid, "8" & ChrW(27))
        Assert.Equal(0, grid.RowCount)
        ClickCell("ACCESS_LEVEL", 0)
        ' Enter commits each cell. The expected "7 SELVOZA !" is the level, the alternate user and
        ' U_VERSION, joined by spaces.
        TypeKeys(grid, "7" & vbCr)
        ClickCell("ALT_USER_ID", 0)
        TypeKeys(grid, "SELVOZA" & vbCr)
        ClickOn(Member(frm, "btnOk"))
        frm.Close()
        frmAdmin.Close()
        Assert.Equal("7 SELVOZA !", Data("SELECT GROUP_CONCAT(CONCAT(ACCESS_LEVEL, ' ', ALT_USER_ID, ' ', U_VERSION)) FROM ADMACCLVL WHERE USER_ID = 'ADMIN'"))
    End Sub

    <Fact>
    Public Sub AccessLevelWithNoAlternateUserIsChanged()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMACCLVL WHERE USER_ID = 'ADMIN'")
        ' The first seeded row has a NULL alternate user, and that is the row changed below.
        HRDataFunctions.gDataUpdate("INSERT INTO ADMACCLVL (USER_ID, U_VERSION, ACCESS_LEVEL, ALT_USER_ID) VALUES ('ADMIN', '!', 1, NULL), ('ADMIN', '!', 2, 'SELVOZA')")
        ' Opened as the user's Access Levels button opens it.
        Dim frm As New SelvoZa.frmAccessLevels
        frm.GetArguments("ADMIN")
        frm.Show()
        Dim grid As Janus.Windows.GridEX.GridEX = Member(frm, "grdAccessLevels")
        ' Both rows are clicked, but only the first gets a new level, 4. The second keeps 2, so
        ' the sorted list reads 2,4.
        For intRow As Integer = 0 To 1
            Dim rct As Rectangle = grid.GetCellDisplayRectangle(grid.Columns("ACCESS_LEVEL").Index, intRow, False)
            ClickOn(grid, rct.X + 5, rct.Y + 5)
            If intRow = 0 Then TypeKeys(grid, "4")
        Next
        ClickOn(Member(frm, "btnOk"))
        frm.Close()
        Assert.Equal("2,4", Data("SELECT GROUP_CONCAT(ACCESS_LEVEL ORDER BY ACCESS_LEVEL) FROM ADMACCLVL WHERE USER_ID = 'ADMIN'"))
    End Sub

    <Fact>
    Public Sub SecondNewCompanyHasNoFinancialCompany()
        ' Rows left by an earlier run are cleared so the new variations can be inserted.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMCOMP WHERE VARIATION_ID IN ('TCA', 'TCB')")
        Dim frmAdmin As SelvoZa.frmAdministrator = ShowAdministrator(0)
        Answer(Sub(f)
                   ' Both companies are entered in the one dialog: TCA with company id 4001, then
                   ' TCB without one, before Cancel closes it.
                   Fill(f, "txtVARIATION_ID", "TCA", "txtDESCRIPTION", "First College", "txtCompany_ID", "4001")
                   ClickOn(Member(f, "cmdOK"))
                   Fill(f, "txtVARIATION_ID", "TCB", "txtDESCRIPTION", "Second College")
                   ClickOn(Member(f, "cmdOK"))
                   ClickOn(Member(f, "cmdCancel"))
               End Sub)
        ClickOn(Member(frmAdmin, "cmdNewCompany"))
        frmAdmin.Close()
        ' COALESCE turns a NULL MAP_TO_COMPANY_ID into an empty string, so TCB reads "TCB " with a
        ' trailing space.
        Dim strSaved As String = Data("SELECT GROUP_CONCAT(CONCAT(VARIATION_ID, ' ', COALESCE(MAP_TO_COMPANY_ID, '')) ORDER BY VARIATION_ID) FROM ADMCOMP WHERE VARIATION_ID IN ('TCA', 'TCB')")
        ' The rows are deleted before the assertion, so a failure still leaves the table clean.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMCOMP WHERE VARIATION_ID IN ('TCA', 'TCB')")
        Assert.Equal("TCA 4001,TCB ", strSaved)
    End Sub

End Class
