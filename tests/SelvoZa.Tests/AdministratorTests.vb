Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

''' <summary>The administrator screen's user and company maintenance on the seeded database.</summary>
Public Class AdministratorTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the environment's user
    ''' code set to ADMIN. The shared database fixture is taken so that it is set up first; it is
    ''' not used here.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "ADMIN"
    End Sub

    <Fact>
    Public Sub UserIsAddedAmendedAndDeleted()
        ' Removes any TUSER row left in the database, so the same user id can be added, amended
        ' and deleted in turn.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMUSER WHERE USER_ID = 'TUSER'")
        Dim frmAdmin As New SelvoZa.frmAdministrator
        ' Answer must come before the Invoke below, because the click handler shows its dialog
        ' modally and does not return until a step or the default OK closes it. This first step
        ' fills the new user's fields, grants access on the grid's first row and saves.
        Answer(Sub(f)
                   Member(f, "txtUSER_ID").Text = "TUSER"
                   Member(f, "txtName").Text = "Test User"
                   Member(f, "txtPassword").Text = "First#1"
                   Member(f, "cboGlobalAccess").SelectedValue = "AU"
                   Member(f, "cboCompany").SelectedValue = "SELV"
                   Dim gex As Object = Member(f, "gexMain")
                   gex.Row = 0
                   gex.SetValue("ACCESS", True)
                   Member(f, "cmdSAVE").PerformClick()
               End Sub)
        ' Nothing is passed as sender and event arguments. The call returns once the queued step
        ' has saved and the dialog has closed.
        Invoke(frmAdmin, "cmdNewUser_Click", Nothing, Nothing)
        ' The stored hash is EncodePassword of the typed password with the row's own salt, so the
        ' expected value is computed from the salt read back rather than fixed.
        Dim strSalt As String = Data("SELECT PASSWORD_SALT FROM ADMUSER WHERE USER_ID = 'TUSER'")
        Assert.Equal(HRCryptoFunctions.EncodePassword("First#1", strSalt), Data("SELECT PASSWORD_ID FROM ADMUSER WHERE USER_ID = 'TUSER'"))
        ' The company SELV chosen in the combo is recorded as the user's default, and it reads
        ' back as the text True.
        Assert.Equal("True", Data("SELECT DEFAULT_YN FROM ADMUCOMP WHERE USER_ID = 'TUSER' AND VARIATION_ID = 'SELV'"))

        ' Answer clears the captions and the queue from the first stage. This step renames the
        ' user and types a new password before saving.
        Answer(Sub(f)
                   Member(f, "txtName").Text = "Renamed"
                   Member(f, "txtPassword").Text = "Second#2"
                   Member(f, "cmdSAVE").PerformClick()
               End Sub)
        ' GetArguments opens the maintenance form for TUSER with the argument A, and the queued
        ' step answers it. The result is checked only in the database.
        Call New SelvoZa.frmUserMaintenance().GetArguments("A", "TUSER")
        Assert.Equal("Renamed", Data("SELECT NAME FROM ADMUSER WHERE USER_ID = 'TUSER'"))
        Dim strNewSalt As String = Data("SELECT PASSWORD_SALT FROM ADMUSER WHERE USER_ID = 'TUSER'")
        ' A changed password is stored under a fresh salt, so the old and new salts must differ
        ' and the hash must match the new one.
        Assert.NotEqual(strSalt, strNewSalt)
        Assert.Equal(HRCryptoFunctions.EncodePassword("Second#2", strNewSalt), Data("SELECT PASSWORD_ID FROM ADMUSER WHERE USER_ID = 'TUSER'"))

        Answer(Click("cmdSAVE"))
        ' With D the save removes the user. Data returns an empty string when no row matches, and
        ' the user's company links in ADMUCOMP go too.
        Call New SelvoZa.frmUserMaintenance().GetArguments("D", "TUSER")
        Assert.Equal(String.Empty, Data("SELECT USER_ID FROM ADMUSER WHERE USER_ID = 'TUSER'"))
        Assert.Equal(String.Empty, Data("SELECT USER_ID FROM ADMUCOMP WHERE USER_ID = 'TUSER'"))
    End Sub

    <Fact>
    Public Sub AccessLevelsAreAddedChangedAndRemoved()
        ' ADMIN's access levels are reset to exactly 1 and 2, so the expected outcome is fixed
        ' whatever earlier runs left.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMACCLVL WHERE USER_ID = 'ADMIN'")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMACCLVL (USER_ID, U_VERSION, ACCESS_LEVEL, ALT_USER_ID) VALUES ('ADMIN', '!', 1, 'SELVOZA'), ('ADMIN', '!', 2, 'SELVOZA')")
        ' From the user's screen, as the Access Levels button opens it.
        Answer(Sub(f)
                   ' The step edits the levels form's DataTable directly: level 1 becomes 3, level
                   ' 2 is deleted and 5 is added in the table's own column order. It then confirms
                   ' with btnOk and closes both forms.
                   Member(f, "cmdAccessLevels").PerformClick()
                   Dim frm As Form = Application.OpenForms.OfType(Of SelvoZa.frmAccessLevels).First()
                   Dim dt As DataTable = Member(Member(frm, "grdAccessLevels"), "DataSource")
                   dt.Rows(0)("ACCESS_LEVEL") = 3
                   dt.Rows(1).Delete()
                   dt.Rows.Add("ADMIN", "SELVOZA", 5, "!")
                   Member(frm, "btnOk").PerformClick()
                   frm.Close()
                   Member(f, "cmdClose").PerformClick()
               End Sub)
        Call New SelvoZa.frmUserMaintenance().GetArguments("A", "ADMIN")
        ' Level 1 became 3, level 2 was deleted and 5 was added, giving 3,5. The ordering inside
        ' GROUP_CONCAT keeps the text independent of row order.
        Assert.Equal("3,5", Data("SELECT GROUP_CONCAT(ACCESS_LEVEL ORDER BY ACCESS_LEVEL) FROM ADMACCLVL WHERE USER_ID = 'ADMIN'"))
    End Sub

    <Fact>
    Public Sub CompanyIsAddedThenDeleted()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMCOMP WHERE VARIATION_ID = 'TCO'")
        Dim frmAdmin As New SelvoZa.frmAdministrator
        ' The first step answers the new-company dialog: it types id TCO and a description, clicks
        ' OK, then closes the dialog.
        Answer(Sub(f)
                   Member(f, "txtVARIATION_ID").Text = "TCO"
                   Member(f, "txtDESCRIPTION").Text = "Test College"
                   Member(f, "cmdOK").PerformClick()
                   f.Close()
               End Sub)
        Invoke(frmAdmin, "cmdNewCompany_Click", Nothing, Nothing)
        Assert.Equal("Test College", Data("SELECT DESCRIPTION FROM ADMCOMP WHERE VARIATION_ID = 'TCO'"))

        ' The private mstrSelectedCompanyId is set by reflection, so the delete handler acts on
        ' TCO without any selection made on screen.
        frmAdmin.GetType().GetField("mstrSelectedCompanyId", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frmAdmin, "TCO")
        ' Answers the dialog the delete handler opens by clicking its cmdOK.
        Answer(Click("cmdOK"))
        Invoke(frmAdmin, "cmdDeleteCompany_Click", Nothing, Nothing)
        Assert.Equal(String.Empty, Data("SELECT VARIATION_ID FROM ADMCOMP WHERE VARIATION_ID = 'TCO'"))
    End Sub

    <Fact>
    Public Sub AccessDriverListsTheDataVaultEntities()
        ' The temporary vault lists PNLEMPMST before PAYORGS. The combo is expected to start with
        ' a blank key and then list the entities by name, so the file order does not carry
        ' through.
        Dim strVault As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelvoZaTests.Entities.xml")
        IO.File.WriteAllText(strVault, "<DataBaseVault><Body><Entity Name=""PNLEMPMST""/><Entity Name=""PAYORGS""/></Body></DataBaseVault>")
        GlobalEnvironment.mobjEnvironment.HREnvironment.InitialiseDataVault(strVault)
        Dim frm As New SelvoZa.frmUserMaintenance
        Invoke(frm, "subPopulateCombos")
        Dim cbo As ComboBox = Member(frm, "cboACCESS_DRIVER")
        Assert.Equal({"", "PAYORGS", "PNLEMPMST"}, cbo.Items.Cast(Of EvriMex).Select(Function(i) CStr(i.Key)))
    End Sub

    <Fact>
    Public Sub AccessLevelsGridTakesItsLayoutFromTheFormResources()
        ' The grid is read from a new, unshown form, so its columns and drop-down come from the
        ' form's resources. ALT_USER_ID must use the very drop-down registered as USER_ID, not a
        ' copy.
        Dim gex As Janus.Windows.GridEX.GridEX = Member(New SelvoZa.frmAccessLevels, "grdAccessLevels")
        Assert.Equal({"USER_ID", "U_VERSION", "ACCESS_LEVEL", "ALT_USER_ID"}, gex.RootTable.Columns.Cast(Of Janus.Windows.GridEX.GridEXColumn).Select(Function(c) c.Key))
        Assert.Same(gex.DropDowns("USER_ID"), gex.RootTable.Columns("ALT_USER_ID").DropDown)
    End Sub

End Class
