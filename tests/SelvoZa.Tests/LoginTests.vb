Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

''' <summary>frmLogin's checks, on the seeded ADMIN (Selvoza#2026) and application password.</summary>
Public Class LoginTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' Each test starts from the user code selvoza. The test for a missing application password
    ''' replaces it.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "selvoza"
    End Sub

    ''' <summary>
    ''' Builds a login form with the user id and password typed in but submits nothing. Each test
    ''' then calls the check it wants by reflection.
    ''' </summary>
    Private Shared Function Login(ByVal strUser As String, ByVal strPassword As String) As SelvoZa.frmLogin
        Dim frm As New SelvoZa.frmLogin
        Member(frm, "txtUSER_ID").Text = strUser
        Member(frm, "txtPassword").Text = strPassword
        Return frm
    End Function

    <Fact>
    Public Sub OkIsRefusedWithoutALicence()
        Dim frm As SelvoZa.frmLogin = Login("ADMIN", "Selvoza#2026")
        ' Answer with no steps lets every dialog be answered OK while its caption is recorded.
        ' Even with the correct credentials, the click ends at the single licence message.
        Answer()
        Invoke(frm, "btnOK_Click", Nothing, Nothing)
        Assert.Equal({"Evaluation Period Expired"}, Captions)
    End Sub

    <Fact>
    Public Sub SeededUserIsCheckedAgainstItsSaltedPassword()
        Dim frm As SelvoZa.frmLogin = Login("ADMIN", "wrong")
        Answer()
        ' A wrong password fails with exactly one message and leaves two tries on the form.
        Assert.False(Invoke(frm, "IsValidLogin"))
        Assert.Single(Captions)
        Assert.Equal(2, Member(frm, "mintTriesRemaining"))

        ' The same form, now holding the right password, passes the check against the salted hash.
        Member(frm, "txtPassword").Text = "Selvoza#2026"
        Assert.True(Invoke(frm, "IsValidLogin"))
    End Sub

    <Fact>
    Public Sub EmptyUserIdNeedsTheApplicationPasswordAndOpensTheAdministrator()
        Dim frm As SelvoZa.frmLogin = Login("", "")
        Answer()
        ' An empty user id with an empty password is refused with a single message.
        Assert.False(Invoke(frm, "IsValidLogin"))
        Assert.Single(Captions)

        Member(frm, "txtPassword").Text = "Selvoza#App1"
        ' With the application password, IsValidLogin still returns False but opens the
        ' administrator screen instead of logging in. The screen is closed so that later tests
        ' which look it up among the open forms find none left over.
        Assert.False(Invoke(frm, "IsValidLogin"))
        Dim frmAdmin As Form = Application.OpenForms.OfType(Of SelvoZa.frmAdministrator).Single()
        Assert.True(frmAdmin.Visible)
        frmAdmin.Close()
    End Sub

    <Fact>
    Public Sub EmptyUserIdIsRefusedWhenNoApplicationPasswordIsSetUp()
        ' Under the user code NOAPPPW, the same application password is refused with one message.
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "NOAPPPW"
        Dim frm As SelvoZa.frmLogin = Login("", "Selvoza#App1")
        Answer()
        Assert.False(Invoke(frm, "IsValidLogin"))
        Assert.Single(Captions)
    End Sub

    <Fact>
    Public Sub NewerDataVaultUpdatesTheDatabaseWhenTheAdministratorAgrees()
        Dim strVault As String = IO.Path.Combine(IO.Path.GetTempPath(), "SelvoZaTests.DataVault.xml")
        ' The vault at version 1.0.2 adds a PAY_WEEK column to PAYORGS and a new TSTGEN table with
        ' a key field and a date field.
        IO.File.WriteAllText(strVault, "<DataBaseVault Version=""1.0.2""><Body>" &
            "<Entity Name=""PAYORGS""><Field Name=""CODE_ID""><Type>C</Type><Length>20</Length></Field><Field Name=""PAY_WEEK""><Type>N</Type><Length>2</Length></Field></Entity>" &
            "<Entity Name=""TSTGEN""><Field Name=""CODE_ID""><Type>C</Type><Length>10</Length><PrimaryKey>Y</PrimaryKey></Field><Field Name=""STARTED""><Type>D</Type></Field></Entity></Body></DataBaseVault>")
        ' Removing the stored DATAVAULT value, TSTGEN and PAY_WEEK puts the database behind the
        ' vault, so RequiresDBUpdate must report True.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'DATAVAULT'")
        HRDataFunctions.gDataUpdate("DROP TABLE IF EXISTS TSTGEN")
        HRDataFunctions.gDataUpdate("ALTER TABLE PAYORGS DROP COLUMN IF EXISTS PAY_WEEK")
        GlobalEnvironment.mobjEnvironment.HREnvironment.InitialiseDataVault(strVault)
        Dim frm As SelvoZa.frmLogin = Login("ADMIN", "Selvoza#2026")
        Assert.True(Invoke(frm, "RequiresDBUpdate"))
        ' The first dialog, Option Selection, is answered Yes. The second finds no steps left and
        ' gets OK.
        Answer(Sub(f) f.DialogResult = DialogResult.Yes)
        Invoke(frm, "CheckDataVault")
        Assert.Equal({"Option Selection", "Drarovik HR"}, Captions)
        ' After the update the vault's version is stored, the new table has its columns in vault
        ' order and the added column exists.
        Assert.Equal("1.0.2", Data("SELECT PARAM_VALUE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'DATAVAULT'"))
        Assert.Equal("CODE_ID,STARTED", Data("SELECT GROUP_CONCAT(COLUMN_NAME ORDER BY ORDINAL_POSITION) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'TSTGEN'"))
        Assert.Equal("PAY_WEEK", Data("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'PAYORGS' AND COLUMN_NAME = 'PAY_WEEK'"))
        ' With the stored version now equal to the vault's, no further update is asked for.
        Assert.False(Invoke(frm, "RequiresDBUpdate"))
    End Sub

    <Fact>
    Public Sub DesktopSetupWithNoReadableKeyAllowsNoModule()
        ' HESAONLY is set to Yes first, so the test sees SetSEKParameters write No rather than
        ' find it already so.
        HRDataFunctions.gSetParameter(String.Empty, "ADM", "HESAONLY", "Yes")
        Invoke(New SelvoZa.frmLogin, "SetSEKParameters")
        Assert.Equal("No", HRDataFunctions.gGetParameter(String.Empty, "ADM", "HESAONLY"))
    End Sub

    ''' <summary>Calls gfncINI in an application domain based in the laid-out run/System, as SelvoZa.exe runs.</summary>
    Public Class IniReader
        Inherits MarshalByRefObject
        ''' <summary>
        ''' As a MarshalByRefObject this reader is reached through a proxy and runs in the domain it
        ''' was created in. gfncINI therefore reads settings with that domain's base directory.
        ''' </summary>
        Public Function Read(ByVal strKey As String) As String
            Return HRGlobalFunctions.gfncINI(strKey)
        End Function
    End Class

    <Fact>
    Public Sub ProgramSettingsAreReadFromTheLaidOutConfigFile()
        ' run/System sits four levels above the test binaries, and the new domain uses it as its
        ' application base.
        Dim strSystem As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../run/System"))
        Dim domRun As AppDomain = AppDomain.CreateDomain("run", Nothing, New AppDomainSetup With {.ApplicationBase = strSystem})
        Try
            ' Loads the test assembly into the new domain by its path and returns a proxy to the
            ' reader there.
            Dim objReader As IniReader = domRun.CreateInstanceFromAndUnwrap(GetType(IniReader).Assembly.Location, GetType(IniReader).FullName)
            ' The expected value is taken straight from the config file's text. Checking that it
            ' is non-empty stops an empty read on both sides from passing.
            Dim strDBType As String = HRGlobalFunctions.gfncExtractValue(IO.File.ReadAllText(IO.Path.Combine(strSystem, "SelvoZa.exe.config")), "DBType")
            Assert.NotEqual(String.Empty, strDBType)
            Assert.Equal(strDBType, objReader.Read("DBType"))
        Finally
            ' Unloaded in Finally, so a failed assertion does not leave the domain and its loaded
            ' assemblies behind.
            AppDomain.Unload(domRun)
        End Try
    End Sub

    <Fact>
    Public Sub TheLaidOutWebServiceSettingsSetUpTheQueryEngineQuietly()
        Dim appConfig As New Dictionary(Of String, String)
        ' The laid-out config's settings are read into a dictionary and placed in the form's
        ' private appConfig field.
        HRGlobalFunctions.ReadAppConfig(IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../run/System/SelvoZa.exe.config")), appConfig)
        Dim frm As New SelvoZa.frmLogin
        frm.GetType().GetField("appConfig", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, appConfig)
        ' Any dialog shown from here on would be recorded. The empty Captions list proves the
        ' web-service login raised none.
        Answer()
        Assert.True(Invoke(frm, "ABWWebServiceSet"))
        Invoke(frm, "LoginABWWebService")
        Assert.Empty(Captions)
    End Sub

End Class
