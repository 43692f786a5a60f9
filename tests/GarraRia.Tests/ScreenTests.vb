Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports GarraRia

''' <summary>
''' GarraRia's screens, each opened as its caller opens it (by name from the GarraRia
''' assembly, as FormLauncher does, or with New) and checked on the seeded database.
''' </summary>
Public Class ScreenTests
    Implements IClassFixture(Of DatabaseFixture)

    ''' <summary>
    ''' Only there so xUnit builds the fixture, which installs the global environment that the forms
    ''' read.
    ''' </summary>
    Public Sub New(ByVal objFixture As DatabaseFixture)
    End Sub

    ''' <summary>FormLauncher.LaunchDotNetForm: the form is created by name and kept hidden until shown.</summary>
    Private Shared Function Launch(ByVal strFormName As String) As Form
        ' The form's type name is given without its namespace, so the assembly's namespace is
        ' added before CreateInstance.
        Dim frm As Form = CType(Assembly.Load("GarraRia").CreateInstance("GarraRia." & strFormName), Form)
        ' Kept hidden after it is built; each test shows it, or lets its own method show it.
        frm.Visible = False
        Return frm
    End Function

    ''' <summary>A control or member of a form that its own assembly alone may reach.</summary>
    Private Shared Function Member(ByVal frm As Object, ByVal strName As String) As Object
        ' NonPublic is needed because designer controls are not public members of the form.
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim prop As PropertyInfo = frm.GetType().GetProperty(strName, flags)
        ' Controls declared WithEvents are properties in Visual Basic, so a property is tried
        ' first and a field of that name second.
        If prop IsNot Nothing Then Return prop.GetValue(frm)
        Return frm.GetType().GetField(strName, flags).GetValue(frm)
    End Function

    ''' <summary>Runs the user's part once the dialog is up, then closes it if it is still open.</summary>
    Private Shared Sub OnShown(ByVal frm As Form, ByVal act As Action)
        ' The handler runs once the dialog is visible. A ShowDialog, or a GetArguments call that
        ' shows the form modally, therefore returns only after act has run.
        AddHandler frm.Shown, Sub()
                                  act()
                                  ' act may close or dispose the form itself, for example through
                                  ' an OK button, so Close is called only while it is still
                                  ' showing.
                                  If Not frm.IsDisposed AndAlso frm.Visible Then frm.Close()
                              End Sub
    End Sub

    ''' <summary>Answers OK to the message boxes a screen shows while the test runs.</summary>
    Private Shared Function CloseMessageBoxes() As Timer
        ' A Windows Forms timer ticks on the UI thread every 100 ms, so it keeps working while a
        ' modal message box runs its own message loop.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' Message boxes are found by type name, and ToList copies them
                                 ' first because closing a form changes Application.OpenForms
                                 ' during the loop.
                                 For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                     box.Close()
                                 Next
                             End Sub
        tmr.Start()
        ' Returned so the caller can dispose it once the dialog has returned.
        Return tmr
    End Function

    Private Shared Function Data(ByVal strSQL As String) As String
        ' Reads one value from a query, for the asserts.
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL)
    End Function

    <Fact>
    Public Sub AttachmentsListOnlyTheRecordsOwnFiles()
        ' Rows left by an earlier run are removed first, so the fixed SEQ_IDs 901 and 902 never
        ' clash on insert.
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID IN (901, 902)")
        ' Two candidate documents under different TRN_SEQ_IDs; only the first belongs to record
        ' 0000000042, which the form opens.
        HRDataFunctions.gDataUpdate("INSERT INTO PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID) VALUES ('SELV', 901, 'CANDIDATE', 'PNLCAND', '0000000042', '/tmp/cv.txt', 'cv.txt', 'ALL'), ('SELV', 902, 'CANDIDATE', 'PNLCAND', '0000000043', '/tmp/other.txt', 'other.txt', 'ALL')")

        Dim frm As Form = Launch("frmAttachments")
        ' A late-bound call, allowed because Option Strict is Off, since frm is typed as Form. The
        ' arguments are mode A, the record key and the entity.
        CObj(frm).GetArguments("A", "0000000042", "PNLCAND")

        ' GetArguments fills the grid's DataTable, so the rows can be checked without showing the
        ' form.
        Dim tbl As DataTable = CType(Member(frm, "grdMain").DataSource, DataTable)
        Assert.Equal(1, tbl.Rows.Count)
        Assert.Equal("cv.txt", tbl.Rows(0)("DOCUMENT_DISPLAY_NAME").ToString())
        frm.Dispose()
        ' the counter hands new candidates keys of this form: leave no documents under them
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID IN (901, 902)")
    End Sub

    <Fact>
    Public Sub GLFilterMaintenanceAddsAFilterForTheUser()
        ' A filter left by a previous run is removed so the row found below can only come from
        ' this test.
        HRDataFunctions.gDataUpdate("DELETE FROM ADMGENFR WHERE VARIATION_ID = 'SELV' AND GEN_CODE_FILTER = '7000-7999'")

        Dim frm As New frmGLFilterMaint
        ' The text is typed and OK clicked once the dialog is up. GetArguments shows the dialog,
        ' so the assert runs after the save.
        OnShown(frm, Sub()
                         Member(frm, "txtGEN_CODE_FILTER").Text = "7000-7999"
                         Member(frm, "cmdOK").PerformClick()
                     End Sub)
        frm.GetArguments("I", "", "ADMIN")

        ' The saved filter row carries the user ID passed to GetArguments.
        Assert.Equal("ADMIN", Data("SELECT USER_ID FROM ADMGENFR WHERE VARIATION_ID = 'SELV' AND GEN_CODE_FILTER = '7000-7999'"))
    End Sub

    <Fact>
    Public Sub NewFeatureToggleIsStoredInactive()
        ' Status rows are found through the toggle's code and deleted before the toggle row
        ' itself, so no status row is left behind.
        HRDataFunctions.gDataUpdate("DELETE s FROM ADMFEATSTATUS s INNER JOIN ADMFEATURE f ON s.TOGGLE_ID = f.TOGGLE_ID WHERE f.TOGGLE_CODE = 'TESTTGL'")
        HRDataFunctions.gDataUpdate("DELETE FROM ADMFEATURE WHERE TOGGLE_CODE = 'TESTTGL'")

        Dim frm As Form = CType(Assembly.Load("GarraRia").CreateInstance("GarraRia.frmAddFeatureToggle"), Form)
        OnShown(frm, Sub()
                         Member(frm, "txtCode").Text = "TESTTGL"
                         Member(frm, "txtDescription").Text = "Test toggle"
                         Member(frm, "btnSave").PerformClick()
                     End Sub)
        ' Opens the form for a new toggle; the Shown handler fills it in and saves.
        CObj(frm).LoadForm("")

        Dim strId As String = Data("SELECT TOGGLE_ID FROM ADMFEATURE WHERE TOGGLE_CODE = 'TESTTGL'")
        Assert.NotEqual(String.Empty, strId)
        ' A newly saved toggle gets a status row whose STATUS reads as False.
        Assert.False(CBool(Data("SELECT STATUS FROM ADMFEATSTATUS WHERE TOGGLE_ID = " & strId)))
    End Sub

    <Fact>
    Public Sub FeatureToggleIsActivatedFromTheTogglesScreen()
        ' Toggle 1 is set inactive first, so the assert below shows the button changed it.
        HRDataFunctions.gDataUpdate("UPDATE ADMFEATSTATUS SET STATUS = 0 WHERE TOGGLE_ID = 1")

        ' Its password gate opens it by name (LaunchDotNetForm "GarraRia", "frmFeatureToggles") with no arguments.
        Dim frm As Form = Launch("frmFeatureToggles")
        OnShown(frm, Sub()
                         Dim grd As DataGridView = Member(frm, "grdToggles")
                         ' Clearing the default selection leaves the NEWDESK row as the only
                         ' selected row for the button to act on.
                         grd.ClearSelection()
                         ' The row is found by the text of its second cell; First throws if no row
                         ' has it.
                         grd.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(1).Value.ToString() = "NEWDESK").Selected = True
                         Member(frm, "btnActivate").PerformClick()
                     End Sub)
        ' ShowDialog returns once the Shown handler has run and the form has closed.
        frm.ShowDialog()

        ' After activation, toggle 1's STATUS reads as True.
        Assert.True(CBool(Data("SELECT STATUS FROM ADMFEATSTATUS WHERE TOGGLE_ID = 1")))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub GenericScreenListsTheEntityOfTheCompany()
        Dim frm As Form = CType(Assembly.Load("GarraRia").CreateInstance("GarraRia.frmGeneric"), Form)
        ' The mode is Nothing, PNLCAT is the entity, and the last two arguments name the assembly
        ' and the form that maintains one row.
        CObj(frm).GetArguments(Nothing, "PNLCAT", "GarraRia", "frmWorkingPatterns")

        Dim tbl As DataTable = CType(Member(frm, "grdMain").DataSource, DataTable)
        ' The seeded working pattern with CODE_ID 1 is listed.
        Assert.Contains(tbl.Rows.Cast(Of DataRow)(), Function(r) r("CODE_ID").ToString() = "1")
        ' Every listed row belongs to the current company, SELV.
        Assert.All(tbl.Rows.Cast(Of DataRow)(), Sub(r) Assert.Equal("SELV", r("VARIATION_ID").ToString()))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub WorkingPatternOpenedFromTheGenericListIsAmended()
        ' The description is reset so the value shown on opening is known.
        HRDataFunctions.gDataUpdate("UPDATE PNLCAT SET DESCRIPTION = 'Full time' WHERE VARIATION_ID = 'SELV' AND CODE_ID = '1'")

        ' frmGeneric opens the maintenance form of a PNLCAT row in mode A with its CODE_ID.
        Dim frm As Form = CType(Assembly.Load("GarraRia").CreateInstance("GarraRia.frmWorkingPatterns"), Form)
        ' The row is loaded before the form is shown, so the Shown handler sees the stored
        ' description.
        CObj(frm).GetArguments("A", "1")
        Dim strShown As String = Nothing
        OnShown(frm, Sub()
                         ' The loaded text is captured before it is changed, to prove GetArguments
                         ' filled the box.
                         strShown = Member(frm, "txtDESCRIPTION").Text
                         Member(frm, "txtDESCRIPTION").Text = "Full time, amended"
                         Member(frm, "btnOK").PerformClick()
                     End Sub)
        frm.ShowDialog()

        Assert.Equal("Full time", strShown)
        ' btnOK writes the changed description back to the same PNLCAT row.
        Assert.Equal("Full time, amended", Data("SELECT DESCRIPTION FROM PNLCAT WHERE VARIATION_ID = 'SELV' AND CODE_ID = '1'"))
    End Sub

    <Fact>
    Public Sub PatternMadeFlexibleKeepsEachWeekOfItsLength()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLCAT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'WP2'")
        HRDataFunctions.gDataUpdate("DELETE FROM PNLCATFWP WHERE VARIATION_ID = 'SELV' AND CAT_ID = 'WP2'")
        ' Any earlier WP2 pattern and its flexible week rows are removed. Then a two-week pattern
        ' is stored with FWP set to N.
        HRDataFunctions.gDataUpdate("INSERT INTO PNLCAT (VARIATION_ID, CODE_ID, U_VERSION, DESCRIPTION, LENGTH, NWD_ID, FWP) VALUES ('SELV', 'WP2', '!', 'Two weeks', '2', 'Y', 'N')")
        ' As frmGeneric opens it, the flexible option ticked on the pattern of two weeks saved without it.
        Dim open = Function() As Form
                       ' Each call opens a fresh form on WP2 and ticks the flexible option, so
                       ' both uses below start from the same state.
                       Dim frm As Form = Launch("frmWorkingPatterns")
                       CObj(frm).GetArguments("A", "WP2")
                       ' Show, not ShowDialog: the form stays modeless so the clicks below run
                       ' straight away on this thread.
                       frm.Show()
                       ClickOn(Member(frm, "chkFWP"))
                       Return frm
                   End Function
        Using frm As Form = open()
            ' One step forward on a pattern two weeks long shows "Week 2 of 2".
            ClickOn(Member(frm, "cmdWeekForwards"))
            Assert.Equal("Week 2 of 2", Member(frm, "lblWeekOf").Text)
            ' The first form closes without saving; the second form below does the save.
            ClickOn(Member(frm, "btnClose"))
        End Using
        Using frm As Form = open()
            ' The second form saves with the flexible option ticked.
            ClickOn(Member(frm, "btnOK"))
        End Using

        ' The tick box is saved as FWP = Y.
        Assert.Equal("Y", Data("SELECT FWP FROM PNLCAT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'WP2'"))
        ' There is one WEEK_ID per week of the length, in two digits: a length of 2 gives 01 and
        ' 02. DISTINCT folds repeated rows of the same week into one.
        Assert.Equal("01,02", Data("SELECT GROUP_CONCAT(DISTINCT WEEK_ID ORDER BY WEEK_ID) FROM PNLCATFWP WHERE VARIATION_ID = 'SELV' AND CAT_ID = 'WP2'"))
    End Sub

    <Fact>
    Public Sub StartDateTypedUnderAMonthFirstCultureKeepsTwoDigitsInItsBox()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLCAT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'WP3'")
        HRDataFunctions.gDataUpdate("INSERT INTO PNLCAT (VARIATION_ID, CODE_ID, U_VERSION, DESCRIPTION, LENGTH, NWD_ID, FWP) VALUES ('SELV', 'WP3', '!', 'Flexible', '1', 'Y', 'Y')")
        ' The thread culture is saved and restored in Finally, because later tests on this thread
        ' would otherwise read dates as month first.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' A user whose short date is M/d/yyyy: the box formats what is typed when it is left.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Using frm As Form = Launch("frmWorkingPatterns")
                CObj(frm).GetArguments("A", "WP3")
                frm.Show()
                Dim dtp As Object = Member(frm, "dtpSTART_DATE")
                ' The date picker's typing surface is its own inner mask box, reached the same way
                ' as the form's controls.
                Dim box As Control = Member(dtp, "txtMask")
                ' From the description into the start date, typed, and back.
                ClickOn(Member(frm, "txtDESCRIPTION"))
                ' A click two pixels in from the left edge puts the caret at the start of the
                ' mask, so the digits fill it from the first position.
                ClickOn(box, 2)
                ' Eight digits fill the masked date. Under en-US (M/d/yyyy) they read as month 03,
                ' day 12, year 2024.
                TypeKeys(box, "03122024")
                ' Leaving the box is what makes it format the typed text and update the picker's
                ' value.
                ClickOn(Member(frm, "txtDESCRIPTION"))

                ' The month keeps its leading zero in the box, and the value is 12 March 2024, not
                ' 3 December.
                Assert.Equal("03/12/2024", box.Text)
                Assert.Equal(New Date(2024, 3, 12), dtp.Value)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub EmailSettingsAreKeptAsParameters()
        Dim frm As New frmEmailSettings
        OnShown(frm, Sub()
                         ' txtValues is an array of text boxes; the first is the one whose value
                         ' ends up in EMAILSMTP.
                         CType(Member(frm, "txtValues"), TextBox())(0).Text = "mail.example.org"
                         Member(frm, "cmdOK").PerformClick()
                     End Sub)
        frm.ShowDialog()

        ' The screen keeps the value as a UK ADM parameter.
        Assert.Equal("mail.example.org", HRDataFunctions.gGetParameter("UK", "ADM", "EMAILSMTP"))
    End Sub

    <Fact>
    Public Sub ReportViewerShowsTheServerReportTheDesktopLeft()
        ' Points the program at the report server started below on port 18765.
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSURL", ReportServerUrl)
        ' The local server answers from Reports.txt, which sits beside the test assembly.
        Dim server As New ReportServer.ReportServerHost(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports.txt"), 18765)
        server.Start()
        Try
            ' As the desktop leaves a report link for it: the viewer shows what the server renders.
            Dim show = Function(strPath As String) As String
                           ' The report path is passed as a REPORT_PATH tag in the SSRSReport
                           ' global variable; the viewer reads it when it opens.
                           GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport") = "<REPORT_PATH>" & strPath & "</REPORT_PATH>"
                           Dim strShown As String = Nothing
                           Using frm As Form = Launch("frmReportViewer")
                               ' The text of the viewer's first child control is what the server
                               ' rendered.
                               OnShown(frm, Sub() strShown = CType(Member(frm, "viewer"), Control).Controls(0).Text)
                               frm.ShowDialog()
                           End Using
                           Return strShown
                       End Function
            ' A known report shows its name and path on two lines.
            Assert.Equal("Report: Staff List" & vbCrLf & "Path: /Reports/Staff List.rdl", show("/Reports/Staff List.rdl"))
            ' An unknown report shows the server's error.
            Assert.Equal("The item '/Reports/Missing.rdl' cannot be found. (rsItemNotFound)", show("/Reports/Missing.rdl"))
            ' After showing a report the viewer empties the global variable, so a later open does
            ' not show the old report again.
            Assert.Equal(String.Empty, GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport"))
        Finally
            ' Stopped in Finally so the port is freed even when an assert fails.
            server.Stop()
        End Try
    End Sub

    ''' <summary>The report server address the tests give (cached by the program for the session).</summary>
    Private Const ReportServerUrl As String = "http://127.0.0.1:18765/ReportServer"

    <Fact>
    Public Sub BespokeReportsAreListedFromTheReportServer()
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSURL", ReportServerUrl)
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSFOLEXT", "/Bespoke")
        ' These settings control the listing: the server address, the folder under it, and SSRSSP
        ' set to N.
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSSP", "N")

        ' The report server's answer to ListChildren: a visible report, a hidden one and a folder.
        Dim strRequest As String = Nothing
        Using listener As New System.Net.HttpListener
            ' The listener takes one SOAP request at the report server address and answers it.
            listener.Prefixes.Add(ReportServerUrl & "/")
            listener.Start()
            Dim server = Threading.Tasks.Task.Run(Sub()
                                                       ' GetContext blocks until the single request
                                                       ' arrives. Its body is kept so the test can check
                                                       ' which folder was asked for.
                                                       Dim ctx = listener.GetContext()
                                                       strRequest = New IO.StreamReader(ctx.Request.InputStream).ReadToEnd()
                                                       Dim item = Function(n As String, t As String, h As String) "<CatalogItem><Name>" & n & "</Name><Path>/Bespoke/" & n & "</Path><Type>" & t & "</Type><Hidden>" & h & "</Hidden></CatalogItem>"
                                                       ' Three catalog items. Only the report that is
                                                       ' neither hidden nor a folder should come through
                                                       ' the listing.
                                                       Dim body = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><ListChildrenResponse xmlns=""http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices""><CatalogItems>" &
                                                           item("Staff List", "Report", "false") & item("Old List", "Report", "true") & item("Archive", "Folder", "false") & "</CatalogItems></ListChildrenResponse></soap:Body></soap:Envelope>")
                                                       ctx.Response.ContentType = "text/xml; charset=utf-8"
                                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                       ctx.Response.Close()
                                                   End Sub)
            ' The listing call runs on the test thread while the task answers. Wait then rethrows
            ' any error from the task.
            Dim reports = ReportFunctions.GetExternalSSRSReports()
            server.Wait()

            ' The SOAP request names the configured folder.
            Assert.Contains("<Item>/Bespoke</Item>", strRequest)
            ' The hidden report and the folder are dropped, leaving one entry.
            Assert.Equal(1, reports.Count)
            Assert.Equal("Staff List", reports(0).Name)
            Assert.Equal("/Bespoke/Staff List", reports(0).Path)
        End Using
    End Sub

    <Fact>
    Public Sub TemplateLookupPutsTheChosenTemplateInTheCallersBox()
        ' Port 18766, not the report server's port, so this listener and the report tests never
        ' compete for an address.
        Dim strUrl As String = "http://127.0.0.1:18766/QueryEngine/"
        Using listener As New System.Net.HttpListener
            listener.Prefixes.Add(strUrl)
            listener.Start()
            ' The query engine's answer to GetTemplateList: one saved template.
            Dim server = Threading.Tasks.Task.Run(Sub()
                                                       Dim ctx = listener.GetContext()
                                                       ' The reply holds one template; the lookup must copy
                                                       ' its id and name to the caller.
                                                       Dim body = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><GetTemplateListResponse xmlns=""http://services.agresso.com/QueryEngineV200606DotNet""><GetTemplateListResult><TemplateHeaderList><TemplateHeader><TemplateId>42</TemplateId><Name>Staff browser</Name></TemplateHeader></TemplateHeaderList></GetTemplateListResult></GetTemplateListResponse></soap:Body></soap:Envelope>")
                                                       ctx.Response.ContentType = "text/xml; charset=utf-8"
                                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                       ctx.Response.Close()
                                                   End Sub)
            ' As the HESA screens call it: the caller's query box, its web service and credentials.
            Dim objService As New AgressoWebService.QueryEngineService200606DotNet With {.Url = strUrl}
            Dim txtQUERY_ID As New TextBox
            Dim frm As New frmTemplateLookup
            OnShown(frm, Sub()
                             Member(frm, "lstTemplates").SelectedIndex = 0
                             Member(frm, "cmdOK").PerformClick()
                         End Sub)
            ' Shows the lookup modally. On OK it writes the chosen template into the caller's text
            ' box.
            frm.GetArguments(txtQUERY_ID, objService, New AgressoWebService.WSCredentials)
            ' Waiting on the task makes sure the listener really answered and raised no error.
            server.Wait()

            ' The template id goes in the box's Tag and the name in its Text, so the caller keeps
            ' both.
            Assert.Equal("42", CStr(txtQUERY_ID.Tag))
            Assert.Equal("Staff browser", txtQUERY_ID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UserMovedToNoGroupIsSavedWithoutAGroup()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMUSER WHERE USER_ID = 'GRPTEST'")
        ' A throwaway user placed in the ADMIN group.
        HRDataFunctions.gDataUpdate("INSERT INTO ADMUSER (USER_ID, NAME, GROUP_ID, VARIATION_ID) VALUES ('GRPTEST', 'Group Test', 'ADMIN', 'SELV')")
        ' List A opens on the first group (ADMIN), list B on the next ("No Group").
        Dim frm As Form = Launch("frmUserGroupChange")
        ' The timer is created inside the handler, once the dialog is up, and disposed after
        ' ShowDialog returns.
        Dim tmr As Timer = Nothing
        OnShown(frm, Sub()
                         Dim lst As ListBox = Member(frm, "lstGroupA")
                         ' Any default selection is cleared so that only the test user moves.
                         lst.SelectedIndex = -1
                         ' The list items are user objects read late-bound. RTrim allows for
                         ' padding on UserID.
                         lst.SelectedItem = lst.Items.Cast(Of Object).First(Function(u) RTrim(u.UserID) = "GRPTEST")
                         Member(frm, "btnSingletoB").PerformClick()
                         ' Started just before Save, so the message boxes that Save shows are
                         ' answered.
                         tmr = CloseMessageBoxes()
                         Member(frm, "btnSave").PerformClick()
                     End Sub)
        frm.ShowDialog()
        tmr.Dispose()
        ' A user moved to "No Group" is saved with an empty GROUP_ID.
        Assert.Equal(String.Empty, Data("SELECT GROUP_ID FROM ADMUSER WHERE USER_ID = 'GRPTEST'"))
        ' The administrator, left in list A, keeps its group.
        Assert.Equal("ADMIN", Data("SELECT GROUP_ID FROM ADMUSER WHERE USER_ID = 'ADMIN'"))
    End Sub

    <Fact>
    Public Sub PasswordChangeStoresTheNewPasswordHashed()
        ' A fresh salt for the test user's starting password, stored with its hash below.
        Dim strSalt As String = HRCryptoFunctions.GenerateSalt()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMUSER WHERE USER_ID = 'PWTEST'")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMUSER (USER_ID, NAME, PASSWORD_ID, PASSWORD_SALT, VARIATION_ID) VALUES ('PWTEST', 'Pat Test', '" & HRCryptoFunctions.EncodePassword("Old#Pass1", strSalt) & "', '" & strSalt & "', 'SELV')")
        ' The screen changes the current user's password, so the session user is switched here and
        ' set back in Finally.
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "PWTEST"
        Try
            ' As the login screen does when a password has expired.
            Dim frm As New frmChangePassword
            OnShown(frm, Sub()
                             Member(frm, "txtCurrent").Text = "Old#Pass1"
                             Member(frm, "txtNew").Text = "New#Pass2"
                             Member(frm, "txtVerify").Text = "New#Pass2"
                             Member(frm, "btnOK").PerformClick()
                         End Sub)
            ' GetArguments shows the dialog and returns True once the change is saved.
            Assert.True(frm.GetArguments())

            Dim strNewSalt As String = Data("SELECT PASSWORD_SALT FROM ADMUSER WHERE USER_ID = 'PWTEST'")
            ' A successful change stores a new salt, so the old one must not remain.
            Assert.NotEqual(strSalt, strNewSalt)
            ' The stored hash must match the new password hashed with the new salt.
            Assert.Equal(HRCryptoFunctions.EncodePassword("New#Pass2", strNewSalt), Data("SELECT PASSWORD_ID FROM ADMUSER WHERE USER_ID = 'PWTEST'"))
        Finally
            GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = "ADMIN"
        End Try
    End Sub

    <Fact>
    Public Sub QueryOptionsAreSavedForTheChosenQuery()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDH WHERE CODE_ID = 'Q900'")
        ' Query Q900, owned by ADMIN and not open to all users.
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDH (USER_ID, CODE_ID, ENTITY_ID, DESCRIPTION, QUERY_TYPE, ACCESS_BY_ALL, APPLY_ACCESS_FILTER) VALUES ('ADMIN', 'Q900', 'PNLEMPMST', 'Staff list', 'Q', 'N', 'N')")

        ' The desktop opens it by name for the active query: mode A, the user, the query code.
        Dim frm As Form = Launch("frmAdvancedQueryOptions")
        ' Mode A, the owner and the query code load the row before the form is shown.
        CObj(frm).GetArguments("A", "ADMIN", "Q900")
        Dim tmr As Timer = Nothing
        Dim strShown As String = Nothing
        OnShown(frm, Sub()
                         ' The description shown on opening is captured before it is replaced.
                         strShown = Member(frm, "txtQueryDisplay").Text
                         Member(frm, "txtQueryDisplay").Text = "Staff list (all)"
                         Member(frm, "chkboxAccessByAll").Checked = True
                         tmr = CloseMessageBoxes()
                         Member(frm, "btnSubmit").PerformClick()
                     End Sub)
        frm.ShowDialog()
        tmr.Dispose()

        ' The stored description was loaded into the box.
        Assert.Equal("Staff list", strShown)
        Assert.Equal("Staff list (all)", Data("SELECT DESCRIPTION FROM ADMGRIDH WHERE CODE_ID = 'Q900'"))
        ' The ticked access box is stored as Y.
        Assert.Equal("Y", Data("SELECT ACCESS_BY_ALL FROM ADMGRIDH WHERE CODE_ID = 'Q900'"))
    End Sub

    <Fact>
    Public Sub AttachmentEditKeepsItForTheWindowsApplicationOnly()
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 903")
        ' Document 903 belongs to employee E100 and starts with status ALL.
        HRDataFunctions.gDataUpdate("INSERT INTO PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID) VALUES ('SELV', 903, 'E100', 'PNLEMPMST', '', '/tmp/contract.txt', 'contract.txt', 'ALL')")

        ' As the attachments list opens it for the selected row.
        Dim frm As New frmAttachmentsEdit
        Dim tmr As Timer = Nothing
        OnShown(frm, Sub()
                         Member(frm, "chkWindowsAppOnly").Checked = True
                         tmr = CloseMessageBoxes()
                         Member(frm, "cmdSave").PerformClick()
                     End Sub)
        ' Shows the dialog. The arguments are the SEQ_ID, display name, status, entity and company
        ' category, which is empty for an employee document.
        frm.GetArguments("903", "contract.txt", "ALL", "PNLEMPMST", "")
        tmr.Dispose()

        ' Ticking the Windows-only box changes the status from ALL to WA.
        Assert.Equal("WA", Data("SELECT STATUS_ID FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 903"))
    End Sub

    <Fact>
    Public Sub CompanyDocumentEditStoresTheChosenCategory()
        HRDataFunctions.gDataUpdate("DELETE FROM ADMDOCCAT WHERE VARIATION_ID = 'SELV' AND CODE_ID IN ('POL', 'HB')")
        ' Two categories are seeded, so the combo box has a second choice to move the document to.
        HRDataFunctions.gDataUpdate("INSERT INTO ADMDOCCAT (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'POL', 'Policies'), ('SELV', 'HB', 'Handbooks')")
        HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 906")
        ' Company document 906 starts in category POL.
        HRDataFunctions.gDataUpdate("INSERT INTO PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID, COMPANY_DOC_CAT) VALUES ('SELV', 906, '', 'COMPANY', '', '/tmp/handbook.txt', 'handbook.txt', 'ALL', 'POL')")

        ' As the company's attachments list opens it for the selected row.
        Dim frm As New frmAttachmentsEdit
        Dim tmr As Timer = Nothing
        OnShown(frm, Sub()
                         ' The combo box is bound on CODE_ID, so setting SelectedValue to "HB"
                         ' picks Handbooks.
                         Member(frm, "cboCompanyDocCat").SelectedValue = "HB"
                         tmr = CloseMessageBoxes()
                         Member(frm, "cmdSave").PerformClick()
                     End Sub)
        ' The last argument passes the current category, POL, for the form to start from.
        frm.GetArguments("906", "handbook.txt", "ALL", "COMPANY", "POL")
        tmr.Dispose()

        ' The saved row now carries the chosen category code.
        Assert.Equal("HB", Data("SELECT COMPANY_DOC_CAT FROM PNLEMPDOC WHERE VARIATION_ID = 'SELV' AND SEQ_ID = 906"))
    End Sub

    <Fact>
    Public Sub FieldPickerMovesTheChosenFieldsBetweenItsLists()
        ' Using disposes the form even when an assert fails partway through.
        Using frm As New frmHRFormBuilderFields
            Dim available As ListBox = Member(frm, "lstAvailableFields")
            Dim selected As ListBox = Member(frm, "lstSelectedFields")
            ' Renders both lists as "available|selected", so each assert checks contents and order
            ' together.
            Dim shown = Function() String.Join(",", available.Items.Cast(Of Object).Select(AddressOf available.GetItemText)) & "|" & String.Join(",", selected.Items.Cast(Of Object).Select(AddressOf selected.GetItemText))
            frm.Show()
            ' Include as the form opens, with no field chosen, moves nothing.
            ClickOn(Member(frm, "cmdSingleInclude"))
            Assert.Equal("Category,Description,From,To|", shown())
            ' Clicks the second available row, Description; 5 pixels below the row's top lands
            ' inside it.
            ClickOn(available, 2, available.GetItemRectangle(1).Y + 5)
            ClickOn(Member(frm, "cmdSingleInclude"))
            ' Single include moves only the selected field into the selected list.
            Assert.Equal("Category,From,To|Description", shown())
            ClickOn(Member(frm, "cmdMultipleInclude"))
            ' Multiple include appends all remaining fields after Description, in their available
            ' order.
            Assert.Equal("|Description,Category,From,To", shown())
            ' Clicks the third selected row, From.
            ClickOn(selected, 2, selected.GetItemRectangle(2).Y + 5)
            ClickOn(Member(frm, "cmdSingleRemove"))
            ' Single remove sends only From back to the available list.
            Assert.Equal("From|Description,Category,To", shown())
            ClickOn(Member(frm, "cmdMultipleRemove"))
            ' Remove all appends the rest after From, in their selected order: From, Description,
            ' Category, To.
            Assert.Equal("From,Description,Category,To|", shown())
            ' So does remove, with no field chosen.
            ClickOn(Member(frm, "cmdSingleRemove"))
            ' With nothing selected, Remove also changes neither list.
            Assert.Equal("From,Description,Category,To|", shown())
        End Using
    End Sub

End Class
