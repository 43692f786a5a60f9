Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules

''' <summary>
''' The HESA module's jobs, each run on its screens as opened by the desktop, with the
''' query engine web service at the address given after the job name (as the login sets it from
''' WebRef).
''' </summary>
Partial Module Driver

    ''' <summary>The query engine web service at url, logged in as the login leaves it; the desktop's modules loaded.</summary>
    Private Sub Hesa(ByVal url As String)
        GlobalEnvironment.mobjWSCredentials = New AgressoWebService.WSCredentials With {.Username = "HESA", .Client = "SELV"}
        GlobalEnvironment.mobjWebService = New AgressoWebService.QueryEngineService200606DotNet With {.Url = url}
        GlobalEnvironment.mobjWebService.GetTemplateList(String.Empty, String.Empty, GlobalEnvironment.mobjWSCredentials)
        GlobalEnvironment.mbolWebServiceLoggedIn = True
        LoadModules()
    End Sub

    ''' <summary>Runs a handler of a form the way its button or box would.</summary>
    Private Sub Handler(ByVal target As Object, ByVal name As String)
        target.GetType().GetMethod(name, Any).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Opens a HESA screen as the desktop does (FormLauncher); work runs on it while it is shown, the
    ''' message boxes it leaves answered OK, as are those of the launch. Returns how many times it was shown.
    ''' </summary>
    Private Function Open(ByVal formName As String, ByVal work As Action(Of Object), Optional ByVal mode As String = "", Optional ByVal code As String = "", Optional ByVal launch As Action = Nothing) As Integer
        Dim forms As LanveRix.FormLauncher = Member(Member(desktop, "DrarovikEnv"), "Forms")
        If launch Is Nothing Then launch = Sub() forms.LaunchDotNetForm("IXVITRA", formName, Nothing, Nothing, mode, code)
        Dim times As Integer = 0
        OnDialog(launch, Sub(frm)
                             If frm.Name <> formName Then
                                 frm.DialogResult = DialogResult.OK
                                 Return
                             End If
                             times += 1
                             If times = 1 Then
                                 ' Activated, as the window system raises it when the dialog takes the focus (Xvfb has no window manager to do so).
                                 Run(frm, "OnActivated", EventArgs.Empty)
                                 Answer(Sub() work(frm))
                             End If
                             If Not frm.IsDisposed Then Answer(Sub() frm.Close())
                         End Sub)
        Return times
    End Function

    ''' <summary>System Definitions: the institution's UKPRN and the employee reference field saved.</summary>
    Private Sub SystemDefinitions()
        Result("shown", Open("frmRegistry", Sub(frm)
                                                 frm.Controls.Find("txtUKPRN", True)(0).Text = "10007777"
                                                 frm.Controls.Find("cboRES_FIELD", True)(0).Text = "EMP_ID"
                                                 Handler(frm, "cmdOK_Click")
                                             End Sub))
        Result("ukprn", HRDataFunctions.gGetParameter("", "PNL", "UKPRN"))
        Result("resField", HRDataFunctions.gGetParameter("", "PNL", "RES_FIELD"))
    End Sub

    ''' <summary>Test Web Service: the query engine is reached and lists templates.</summary>
    Private Sub TestWebService()
        Open("frmTestWebService", Sub(frm)
                                      Handler(frm, "cmdTest_Click")
                                      Result("status", Member(frm, "objStatusLabel").Text)
                                  End Sub)
    End Sub

    ''' <summary>Browser View: a template looked up, its rows shown, then refreshed.</summary>
    Private Sub BrowserView()
        Dim frm As Object = Activator.CreateInstance(Modules.DrarovikModule.GetModuleByNameSpace(Member(Member(desktop, "DrarovikEnv"), "ModuleList"), "IXVITRA").GetAssembly().GetType("IXVITRA.frmBrowserView"))
        GlobalEnvironment.mobjParentWindow = desktop
        frm.GetArguments()
        OnDialog(Sub() Handler(frm, "cmdTemplateLookup_Click"), Sub(lookup)
                                                                     Dim list As ListBox = lookup.Controls.OfType(Of ListBox).First()
                                                                     list.SelectedIndex = list.FindStringExact("Staff names")
                                                                     lookup.DialogResult = DialogResult.OK
                                                                 End Sub)
        Result("template", Member(frm, "txtQUERY_ID").Text)
        Result("rows", Member(frm, "gexMain").RowCount)
        Sql("update PNLEMPMST set SURNAME = 'Refreshed' where VARIATION_ID = 'SELV' and EMP_ID = 'E101'")
        Handler(frm, "cmdRefresh_Click")
        Member(frm, "gexMain").Row = 1
        Result("refreshed", Member(frm, "gexMain").GetValue("SURNAME") & "," & Member(frm, "gexMain").RowCount)
        Sql("update PNLEMPMST set SURNAME = 'Jones' where VARIATION_ID = 'SELV' and EMP_ID = 'E101'")
        frm.Dispose()
    End Sub

    ''' <summary>Flood templates: a new one saved (the desktop opens it once), a duplicate code refused, one amended, one deleted with its rules.</summary>
    Private Sub FloodTemplates()
        Sql("delete from PNLSIRTT where CODE_ID in ('FT1', 'FT2')")
        Sql("delete from PNLSIRTR where TEMPLATE_ID in ('FT1', 'FT2')")
        Result("shown", Open("frmFloodTemplates", Sub(frm) Result("insert", Save(frm, "FT1", "Sex mapping")), "I"))
        Open("frmFloodTemplates", Sub(frm) Result("duplicate", Save(frm, "FT1", "Again")), "I")
        Open("frmFloodTemplates", Sub(frm)
                                      Member(frm, "txtDESCRIPTION").Text = "Sex from payroll"
                                      Handler(frm, "cmdOK_Click")
                                      Rule(frm, "cmdNew_Click", "M", "1")
                                      Rule(frm, "cmdNew_Click", "F", "2")
                                      Result("rules", Sql("select group_concat(concat(SOURCE_VALUE, DEST_VALUE) order by SOURCE_VALUE) from PNLSIRTR where VARIATION_ID = 'SELV' and TEMPLATE_ID = 'FT1'"))
                                      Member(frm, "gexRules").Row = 0
                                      Rule(frm, "cmdAmend_Click", Nothing, "9")
                                      Member(frm, "gexRules").Row = 1
                                      Rule(frm, "cmdDelete_Click", Nothing, Nothing)
                                      Result("rulesAfter", Sql("select group_concat(concat(SOURCE_VALUE, DEST_VALUE) order by SOURCE_VALUE) from PNLSIRTR where VARIATION_ID = 'SELV' and TEMPLATE_ID = 'FT1'"))
                                  End Sub, "A", "FT1")
        Result("amended", Sql("select DESCRIPTION from PNLSIRTT where CODE_ID = 'FT1'"))
        Sql("insert into PNLSIRTT (VARIATION_ID, CODE_ID, DESCRIPTION, RECORD_ID) values ('SELV', 'FT2', 'Old', 'A')")
        Sql("insert into PNLSIRTR (VARIATION_ID, SEQ_ID, TEMPLATE_ID, SOURCE_VALUE, DEST_VALUE) values ('SELV', 901, 'FT2', 'M', '1')")
        Open("frmFloodTemplates", Sub(frm) Handler(frm, "cmdOK_Click"), "D", "FT2")
        Result("deleted", Sql("select count(*) from PNLSIRTT where CODE_ID = 'FT2'") & "," & Sql("select count(*) from PNLSIRTR where TEMPLATE_ID = 'FT2'"))
    End Sub

    ''' <summary>A new flood template: its record type chosen with the keyboard, Contract then Person again; the destination items offered each time.</summary>
    Private Sub FloodTemplateRecordType()
        Open("frmFloodTemplates", Sub(frm)
                                      Dim recordType As ComboBox = Member(frm, "cboRECORD_ID")
                                      Dim destinations As ComboBox = Member(frm, "cboDEST_DATA_ITEM")
                                      Dim shown As New List(Of String)
                                      For Each key In {Keys.None, Keys.Down, Keys.Up}
                                          If key <> Keys.None Then PressKey(recordType, 1, key)
                                          shown.Add(recordType.Text & ":" & destinations.Items.Count)
                                      Next
                                      Result("destinations", String.Join(",", shown))
                                  End Sub, "I")
    End Sub

    ''' <summary>A rule button of the flood template opens the rules screen (modeless); its values are typed and saved.</summary>
    Private Sub Rule(ByVal template As Object, ByVal button As String, ByVal source As String, ByVal dest As String)
        Handler(template, button)
        Dim rules As Form = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Name = "frmFloodRules")
        If source IsNot Nothing Then Member(rules, "txtFROM").Text = source
        If dest IsNot Nothing Then Member(rules, "txtTO").Text = dest
        Answer(Sub() Handler(rules, "cmdOK_Click"))
        Handler(template, "frmFloodTemplates_Activated")
    End Sub

    Private Function Save(ByVal frm As Object, ByVal code As String, ByVal description As String) As String
        Member(frm, "txtCODE_ID").Text = code
        Run(frm, "txtCODE_ID_Leave", Nothing, EventArgs.Empty)
        Member(frm, "txtDESCRIPTION").Text = description
        Dim messages As String = Answer(Sub() Handler(frm, "cmdOK_Click"))
        Return If(messages <> "", messages, Sql("select DESCRIPTION from PNLSIRTT where CODE_ID = '" & code & "'"))
    End Function

    ''' <summary>SQL note: a statement tested into the grid, then saved with its title.</summary>
    Private Sub SqlNote()
        Dim frm As Object = ModuleForm("frmSQL")
        OnDialog(Sub() frm.GetArguments(""), Sub(dialog)
                                                 Member(dialog, "txtSQL").Text = "SELECT EMP_ID, SURNAME FROM PNLEMPMST WHERE VARIATION_ID = 'SELV'"
                                                 Member(dialog, "txtTitle").Text = "HESA staff note"
                                                 Handler(dialog, "cmdTest_Click")
                                                 Result("tested", Member(dialog, "gexMain").RowCount)
                                                 Handler(dialog, "cmdSave_Click")
                                             End Sub)
        Result("title", Sql("select TITLE_TEXT from ADMNOTE where SEQ_ID = '" & frm.Id & "'"))
        Result("text", Sql("select NOTE_TEXT from ADMNOTE where SEQ_ID = '" & frm.Id & "'"))
    End Sub

    Private Function ModuleForm(ByVal name As String) As Object
        Return Activator.CreateInstance(Modules.DrarovikModule.GetModuleByNameSpace(Member(Member(desktop, "DrarovikEnv"), "ModuleList"), "IXVITRA").GetAssembly().GetType("IXVITRA." & name))
    End Function

    ''' <summary>Toolkit registration: the person toolkit's path and arguments saved in the registry.</summary>
    Private Sub ToolkitRegistration()
        Dim toolkit As String = IO.Path.Combine(IO.Path.GetTempPath(), "25025.exe")
        IO.File.WriteAllText(toolkit, "")
        Registered(toolkit, "-v", Sub()
                                      Result("path", HRCryptoFunctions.DecryptSettings(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Agresso HESA\ToolKit", "Person", "")) = toolkit)
                                      Result("args", Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Agresso HESA\ToolKit", "PersonArgs", ""))
                                  End Sub)
    End Sub

    ''' <summary>Set Up, Validation Toolkits with a toolkit registered: its button clicked, the file dialog cancelled, Next clicked.</summary>
    Private Sub ToolkitBrowseCancelled()
        Dim toolkit As String = IO.Path.Combine(IO.Path.GetTempPath(), "25025.exe")
        IO.File.WriteAllText(toolkit, "")
        Registered(toolkit, "-v", Sub()
                                      Open("frmImportVTK", Sub(frm)
                                                               OnDialog(Sub() ClickOn(Member(frm, "cmdPerson")), Sub(dialog) ClickOn(All(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Cancel")))
                                                               ClickOn(Member(frm, "cmdNext"))
                                                           End Sub)
                                      Result("path", HRCryptoFunctions.DecryptSettings(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Agresso HESA\ToolKit", "Person", "")) = toolkit)
                                  End Sub)
    End Sub

    ''' <summary>
    ''' Set Up, Validation Toolkits: the person toolkit chosen with its button (the file dialog answered),
    ''' its arguments typed, Next clicked, which saves them in the registry; work runs with them registered,
    ''' then the user's earlier values are put back.
    ''' </summary>
    Private Sub Registered(ByVal toolkit As String, ByVal args As String, ByVal work As Action)
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Agresso HESA\ToolKit")
        Dim earlier = {"Person", "PersonArgs", "Contract", "ContractArgs", "Grade", "GradeArgs"}.ToDictionary(Function(name) name, Function(name) key.GetValue(name))
        Try
            Open("frmImportVTK", Sub(frm)
                                     OnDialog(Sub() ClickOn(Member(frm, "cmdPerson")), ChooseFile(toolkit, "Open"))
                                     TypeInto(Member(frm, "txtPersonArgs"), args)
                                     ClickOn(Member(frm, "cmdNext"))
                                 End Sub)
            work()
        Finally
            For Each value In earlier
                If value.Value Is Nothing Then key.DeleteValue(value.Key, False) Else key.SetValue(value.Key, value.Value)
            Next
        End Try
    End Sub

    ''' <summary>Create HESA references: a staff identifier for each person record with a start date and none yet.</summary>
    Private Sub CreateReferences()
        HRDataFunctions.gSetParameter("", "PNL", "UKPRN", "10001234")
        Sql("update PNLEMPHESAP set STAFFID = NULL, DATEFHEI = '2020-09-01' where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        Open("frmCreateHESARef", Sub(frm) Answer(Sub() Handler(frm, "cmdNext_Click")))
        Result("staffId", Sql("select STAFFID from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E100'"))
        Result("hesaId", Sql("select HESA_ID from PNLEMPMST where VARIATION_ID = 'SELV' and EMP_ID = 'E100'"))
    End Sub

    ''' <summary>Create empty records: a contract record for each employee and contract of a browser template.</summary>
    Private Sub CreateEmpty()
        Sql("delete from PNLEMPHESAC where VARIATION_ID = 'SELV'")
        Open("frmCreateEmpty", Sub(frm)
                                   Member(frm, "optBrowser").Checked = True
                                   LookUp(frm, "HESA staff")
                                   Run(frm, "subPopulateFieldLists")
                                   Member(frm, "ddlEMP_ID").Text = "EMP_ID"
                                   Member(frm, "ddlCONTRACT_ID").Text = "CONTRACT_ID"
                                   CreateEvent(frm)
                               End Sub)
        Result("contracts", Sql("select group_concat(concat(EMP_ID, ':', CONTID) order by EMP_ID) from PNLEMPHESAC where VARIATION_ID = 'SELV'"))
    End Sub

    ''' <summary>
    ''' Create empty records: a template picked and Next to its columns, Back to the start, SQL chosen and a
    ''' statement saved in the SQL screen, Next: the employee columns offered.
    ''' </summary>
    Private Sub CreateEmptyFromSqlAfterATemplate()
        Open("frmCreateEmpty", Sub(frm)
                                   ClickOn(Member(frm, "optBrowser"))
                                   ClickOn(Member(frm, "cmdNext"))
                                   LookUp(frm, "HESA staff")
                                   ClickOn(Member(frm, "cmdNext"))
                                   ClickOn(Member(frm, "cmdBack"))
                                   ClickOn(Member(frm, "cmdBack"))
                                   ClickOn(Member(frm, "optSQL"))
                                   ClickOn(Member(frm, "cmdNext"))
                                   OnDialog(Sub() ClickOn(Member(frm, "cmdSQL")), Sub(dialog)
                                                                                   TypeInto(Member(dialog, "txtSQL"), "SELECT EMP_ID AS STAFF_REF FROM PNLEMPMST")
                                                                                   TypeInto(Member(dialog, "txtTitle"), "HESA staff refs")
                                                                                   ClickOn(Member(dialog, "cmdSave"))
                                                                               End Sub)
                                   ClickOn(Member(frm, "cmdNext"))
                                   Result("columns", String.Join(",", CType(Member(frm, "ddlEMP_ID"), ComboBox).Items.Cast(Of Object)))
                               End Sub)
        Sql("delete from ADMNOTE where TITLE_TEXT = 'HESA staff refs'")
    End Sub

    ''' <summary>Runs the screen's process as its Next button does, its messages answered; its status line is the result.</summary>
    Private Sub CreateEvent(ByVal frm As Object)
        Answer(Sub() Run(frm, "subCreateEvent"))
        Result("status", Member(frm, "objStatusLabel").Text)
    End Sub

    ''' <summary>Picks a query engine template in the template lookup that the form's lookup button opens.</summary>
    Private Sub LookUp(ByVal frm As Object, ByVal name As String)
        OnDialog(Sub() Handler(frm, "cmdTemplateLookup_Click"), Sub(lookup)
                                                                     Dim list As ListBox = lookup.Controls.OfType(Of ListBox).First()
                                                                     list.SelectedIndex = list.FindStringExact(name)
                                                                     lookup.DialogResult = DialogResult.OK
                                                                 End Sub)
    End Sub

    ''' <summary>Global flood: a person data item set over a template's employees whose value is the one given.</summary>
    Private Sub GlobalFlood()
        Sql("update PNLEMPHESAP set SEX = '1' where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        Open("frmGlobalFlood", Sub(frm)
                                   Dim templates As Object = Member(frm, "cboQUERY_ID")
                                   templates.Row = CType(templates.DataSource, DataTable).Rows.IndexOf(CType(templates.DataSource, DataTable).Select("template_id = 101")(0))
                                   Member(frm, "optPERSON").Checked = True
                                   Run(frm, "subValidDataItems")
                                   Dim items As Object = Member(frm, "cboDataItem")
                                   items.Row = CType(items.DataSource, DataTable).Rows.IndexOf(CType(items.DataSource, DataTable).Select("CODE_ID = 'SEX'")(0))
                                   Member(frm, "txtFROM").Text = "1"
                                   Member(frm, "txtTo").Text = "2"
                                   CreateEvent(frm)
                               End Sub)
        Result("sex", Sql("select SEX from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E100'"))
    End Sub

    ''' <summary>Global flood run: a flood template's rules carry a template column into the HESA records.</summary>
    Private Sub GlobalFloodRun()
        FloodRun("'101', NULL")
    End Sub

    ''' <summary>Global flood run of a flood template whose rows come from a SQL note.</summary>
    Private Sub GlobalFloodRunFromNote()
        Sql("delete from ADMNOTE where SEQ_ID = '9102'")
        Sql("insert into ADMNOTE (SEQ_ID, TITLE_TEXT, NOTE_TEXT) values ('9102', 'HESA sexes', 'SELECT ''E100'' AS EMP_ID, ''M'' AS SEX_ID')")
        FloodRun("NULL, '9102'")
    End Sub

    ''' <summary>The flood template FTRUN (of the query and note given, SEX_ID mapped to SEX by its rules) ticked and run.</summary>
    Private Sub FloodRun(ByVal queryAndNote As String)
        Sql("delete from PNLSIRTT where CODE_ID = 'FTRUN'")
        Sql("delete from PNLSIRTR where TEMPLATE_ID = 'FTRUN'")
        Sql("insert into PNLSIRTT (VARIATION_ID, CODE_ID, DESCRIPTION, RECORD_ID, QUERY_ID, NOTE_ID, EMP_ID_DATA_ITEM, SOURCE_DATA_ITEM, DEST_DATA_ITEM, DEFAULT_DATA_ITEM, DIRECT_TRANSFER) values ('SELV', 'FTRUN', 'Sex', 'A', " & queryAndNote & ", 'EMP_ID', 'SEX_ID', 'SEX', '9', 0)")
        Sql("insert into PNLSIRTR (VARIATION_ID, SEQ_ID, TEMPLATE_ID, SOURCE_VALUE, DEST_VALUE) values ('SELV', 911, 'FTRUN', 'M', '1'), ('SELV', 912, 'FTRUN', 'F', '2')")
        Sql("update PNLEMPHESAP set SEX = NULL where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        Open("frmGlobalFloodRun", Sub(frm)
                                      Dim table As DataTable = Member(frm, "gexMain").DataSource
                                      table.Select("CODE_ID = 'FTRUN'")(0)("RUN") = True
                                      Result("messages", Answer(Sub() Handler(frm, "cmdNext_Click")))
                                  End Sub)
        Result("sex", Sql("select SEX from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E100'"))
    End Sub

    ''' <summary>Import values: a CSV file's column written into the person records of the employees it names.</summary>
    Private Sub ImportValues()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "hesa-import.csv")
        IO.File.WriteAllText(file, "STAFF,ETHNIC,NATION" & vbCrLf & "E100,10,GB" & vbCrLf)
        Open("frmImportValues", Sub(frm)
                                    Member(frm, "optPERSON").Checked = True
                                    Member(frm, "txtFile").Text = file
                                    Member(frm, "cboEMP_REF").Text = "STAFF"
                                    CreateEvent(frm)
                                End Sub)
        Result("values", Sql("select concat(ETHNIC, ',', NATION) from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E100'"))
    End Sub

    ''' <summary>Prepare submission: the person return file written in HESA's fixed-length format.</summary>
    Private Sub PrepareSubmission()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "hesa-person.txt")
        Sql("update PNLEMPHESAP set STAFFID = '2010001234561' where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        Submission("optPERSON", file)
        Result("line", IO.File.ReadAllLines(file)(0).Substring(0, 23))
    End Sub

    ''' <summary>Prepare submission of grades: the grade return file, one record per contract grade identifier.</summary>
    Private Sub PrepareGradeSubmission()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "hesa-grade.txt")
        Sql("delete from PNLEMPHESAC where VARIATION_ID = 'SELV' and SEQ_ID in (9331, 9332, 9333)")
        Sql("insert into PNLEMPHESAC (VARIATION_ID, SEQ_ID, EMP_ID, CONTID, GRADID) values ('SELV', 9331, 'E100', 'G1', 'HE05'), ('SELV', 9332, 'E101', 'G2', 'HE02'), ('SELV', 9333, 'E210', 'G3', 'HE05')")
        Submission("optGRADE", file)
        Sql("delete from PNLEMPHESAC where VARIATION_ID = 'SELV' and SEQ_ID in (9331, 9332, 9333)")
        Result("lines", String.Join("|", IO.File.ReadAllLines(file)))
    End Sub

    ''' <summary>The export screen's submission of the records its option names, in HESA's format for year 25, to file.</summary>
    Private Sub Submission(ByVal records As String, ByVal file As String)
        Open("frmHESAExport", Sub(frm)
                                  Member(frm, records).Checked = True
                                  Member(frm, "optHESA").Checked = True
                                  Member(frm, "txtYEAR").Text = "25"
                                  Member(frm, "txtCREATE_FILE").Text = file
                                  CreateEvent(frm)
                              End Sub)
    End Sub

    ''' <summary>
    ''' HESA Export by the user's clicks, of the person records of two employees with staff ids (Create HESA
    ''' References) and an empty field each, in HESA's format with Validate ticked, the toolkit stand-in
    ''' (stubs/QLS, in HESA/Toolkit) registered: Analyse Data's rows (employee, field, error); its Close returns to the export.
    ''' </summary>
    Private Sub ExportValidate()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "hesa-validate.txt")
        Sql("delete from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID <> 'E100'")
        Sql("insert into PNLEMPHESAP (VARIATION_ID, EMP_ID, BIRTHDTE, DATEFHEI, DATELEFT, SEX, ETHNIC, NATION) values ('SELV', 'E101', '1985-03-02', '2021-09-01', '2025-07-31', '2', '10', 'GB')")
        Sql("update PNLEMPHESAP set BIRTHDTE = '1980-05-01', DATELEFT = '2025-07-31', SEX = '1', ETHNIC = NULL, NATION = 'GB', DISABLE = '0' where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        CreateReferences()
        Registered(IO.Path.GetFullPath(IO.Path.Combine(Application.StartupPath, "..", "HESA", "Toolkit", "25qls.exe")), "", Sub()
            Open("frmHESAExport", Sub(frm)
                                      ClickOn(Member(frm, "optPERSON"))
                                      ClickOn(Member(frm, "cmdNext"))
                                      TypeInto(Member(frm, "txtYEAR"), "25")
                                      ClickOn(Member(frm, "cmdNext"))
                                      ClickOn(Member(frm, "cmdNext"))
                                      ClickOn(Member(frm, "optHESA"))
                                      ClickOn(Member(frm, "cmdNext"))
                                      ClickOn(Member(frm, "cbxValidate"))
                                      ClickOn(Member(frm, "cmdNext"))
                                      TypeInto(Member(frm, "txtCREATE_FILE"), file)
                                      OnDialog(Sub() ClickOn(Member(frm, "cmdNext")), Sub(box) box.DialogResult = DialogResult.OK, Sub(analysis)
                                          Dim grid As DataGridView = Member(analysis, "gexMain")
                                          Result("rows", String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("EMP_ID").Value & " " & r.Cells("FIELD_DESC").Value & " " & r.Cells("ERROR").Value)))
                                          ClickOn(Member(analysis, "cmdClose"))
                                      End Sub)
                                      Result("status", If(frm.Visible, Member(frm, "objStatusLabel").Text, ""))
                                  End Sub)
        End Sub)
    End Sub

    ''' <summary>Synchronise: the employees of the synchronisation SQL note get PNLEMPMST and PNLEMPHESAP records with their fields.</summary>
    Private Sub Synchronise()
        Sql("delete from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E101'")
        SynchroniseNote("SELECT EMP_ID AS REF, 'Dr Sam Jones' AS NAME, '2021-09-01' AS STARTED FROM PNLEMPMST WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E101'")
        Result("person", Sql("select date_format(DATEFHEI, '%Y-%m-%d') from PNLEMPHESAP where VARIATION_ID = 'SELV' and EMP_ID = 'E101'"))
        Result("employee", Sql("select TITLE_ID from PNLEMPMST where VARIATION_ID = 'SELV' and EMP_ID = 'E101'") & "," & Sql("select INITIALS from PNLEMPMST where VARIATION_ID = 'SELV' and EMP_ID = 'E101'"))
    End Sub

    ''' <summary>
    ''' Synchronise of a new employee whose name starts with an initial, "R Samuel Jones": the name
    ''' parts written to the employee (title|initials|forename|known as|surname).
    ''' </summary>
    Private Sub SynchroniseInitial()
        Dim clear As Action = Sub()
                                  For Each table In {"PNLEMPMST", "PNLEMPMSTX", "PNLEMPHESAP"}
                                      Sql("delete from " & table & " where VARIATION_ID = 'SELV' and EMP_ID = 'E190'")
                                  Next
                              End Sub
        clear()
        SynchroniseNote("SELECT 'E190' AS REF, 'R Samuel Jones' AS NAME, '2021-09-01' AS STARTED")
        Result("employee", Sql("select concat_ws('|', ifnull(TITLE_ID, ''), INITIALS, FORENAME, KNOWNAS, SURNAME) from PNLEMPMST where VARIATION_ID = 'SELV' and EMP_ID = 'E190'"))
        clear()
    End Sub

    ''' <summary>The synchronisation SQL note set to query (columns REF, NAME, STARTED), then Next clicked on the Synchronise screen and its question answered; its status line is the result.</summary>
    Private Sub SynchroniseNote(ByVal query As String)
        Sql("delete from ADMNOTE where SEQ_ID = '9101'")
        Sql("insert into ADMNOTE (SEQ_ID, TITLE_TEXT, NOTE_TEXT) values ('9101', 'HESA staff', '" & query.Replace("'", "''") & "')")
        For Each setting In {"HESASQL_ID=9101", "RES_FIELD=REF", "NAME_FIELD=NAME", "FROM_FIELD=STARTED", "HESA_ID_FIELD=", "DOB_FIELD=", "TO_FIELD="}
            HRDataFunctions.gSetParameter("", "PNL", setting.Split("="c)(0), setting.Split("="c)(1))
        Next
        Open("frmSynchronise", Sub(frm)
                                   Answer(Sub() ClickOn(Member(frm, "cmdNext")))
                                   Result("status", Member(frm, "objStatusLabel").Text)
                               End Sub)
    End Sub

    ''' <summary>Analyse data: the HESA data checks refreshed into the grid, then exported to a CSV file.</summary>
    Private Sub AnalyseData()
        Sql("update PNLEMPHESAP set ETHNIC = NULL where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "hesa-analysis.csv")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Open("frmAnalyseData", Sub(frm)
                                   Answer(Sub() Handler(frm, "cmdRefresh_Click"))
                                   Dim grid As Object = Member(frm, "gexMain")
                                   Result("checks", CType(grid.DataSource, DataTable).Select("EMP_ID = 'E100' AND FIELD_ID = 'ETHNIC'").Length)
                                   OnDialog(Sub() Handler(frm, "cmdExport_Click"), ChooseFile(file, "Save"), Sub(box) box.DialogResult = DialogResult.OK)
                               End Sub)
        Result("exported", IO.File.Exists(file) AndAlso IO.File.ReadAllText(file).Contains("ETHNIC"))
    End Sub

    ''' <summary>
    ''' Analyse Data clicked in the HESA tree, its Refresh clicked: the shown columns narrower than their
    ''' captions; its Close clicked: the desktop's click returns, and a click there opens the screen again.
    ''' </summary>
    Private Sub AnalyseDataFromTree()
        Dim key As String = "IXVITRA.frmAnalyseData"
        OnDialog(Sub() ClickList("HESA", key), Sub(frm)
                                                   Answer(Sub() ClickOn(Member(frm, "cmdRefresh")))
                                                   Dim grid As DataGridView = Member(frm, "gexMain")
                                                   Result("narrow", String.Join(",", grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.Width < TextRenderer.MeasureText(c.HeaderText, grid.Font).Width).Select(Function(c) c.HeaderText)))
                                                   ClickOn(Member(frm, "cmdClose"))
                                               End Sub)
        Result("again", OnDialog(Sub() ClickNode(Member(desktop, "modulesExplorerBar").Groups(0).Container.Controls(0), key)))
    End Sub

    Private Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>Archive data: the system data copied to a new archive company.</summary>
    Private Sub ArchiveData()
        ' The archive company's rows go before and after (linked employees too: a desktop job links E101).
        ClearArchive("ARCH1")
        Sql("delete from ADMCNTRL where PARAM_ID = 'SIRRETURN'")
        Sql("insert into ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) values ('P', 'SELV', 'UK', 'SIR', 'SIRRETURN', 'HESA return', 0, '', '2025', 'S')")
        Open("frmArchiveData", Sub(frm)
                                   Member(frm, "chkSystem").Checked = True
                                   Member(frm, "txtReference").Text = "ARCH1"
                                   Member(frm, "txtDESCRIPTION").Text = "HESA 2025 archive"
                                   CreateEvent(frm)
                               End Sub)
        Result("company", Sql("select DESCRIPTION from ADMCOMP where VARIATION_ID = 'ARCH1'"))
        Result("employees", Sql("select count(*) from PNLEMPMST where VARIATION_ID = 'ARCH1'") & "," & Sql("select count(*) from PNLEMPMST where VARIATION_ID = 'SELV'"))
        Result("sir", Sql("select group_concat(concat(VARIATION_ID, '=', PARAM_VALUE) order by VARIATION_ID) from ADMCNTRL where PARAM_ID = 'SIRRETURN'"))
        Sql("delete from ADMCNTRL where PARAM_ID = 'SIRRETURN'")
        ClearArchive("ARCH1")
    End Sub

    ''' <summary>The rows of an archive company in the tables that archiving writes.</summary>
    Private Sub ClearArchive(ByVal reference As String)
        For Each table In {"ADMCOMP", "PNLEMPMST", "PNLEMPMSTX", "PNLEMPHESAP", "PNLEMPHESAC", "PNLSIRTT", "PNLSIRTR", "PNLSIRFT", "PNLSIRFR", "ADMCNTRL"}
            Sql("delete from " & table & " where VARIATION_ID = '" & reference & "'")
        Next
    End Sub

    ''' <summary>
    ''' The archive wizard clicked through (system data, a generated reference, Copy, Finish) where the
    ''' company's parameter SIRCOLINK is still held under that reference, left by an archive company
    ''' since deleted; the status line is the result.
    ''' </summary>
    Private Sub ArchiveOverLeftParameters()
        Dim reference As String = ""
        Dim insert As String = "insert into ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) values ('P', '{0}', 'UK', 'PNL', 'SIRCOLINK', 'SIRCOLINK', 0, '', '{1}', 'S')"
        Sql("delete from ADMCNTRL where PARAM_ID = 'SIRCOLINK'")
        Sql(String.Format(insert, "SELV", "Y"))
        Open("frmArchiveData", Sub(frm)
                                   ClickOn(Member(frm, "chkSystem"))
                                   ClickOn(Member(frm, "cmdNext"))
                                   ClickOn(Member(frm, "cmdGenerate"))
                                   reference = Member(frm, "txtReference").Text
                                   Sql(String.Format(insert, reference, "N"))
                                   TypeInto(Member(frm, "txtDESCRIPTION"), "HESA archive")
                                   ClickOn(Member(frm, "cmdNext"))
                                   Answer(Sub() ClickOn(Member(frm, "cmdNext")))
                                   Result("status", Member(frm, "objStatusLabel").Text)
                               End Sub)
        Result("company", Sql("select DESCRIPTION from ADMCOMP where VARIATION_ID = '" & reference & "'"))
        Sql("delete from ADMCNTRL where PARAM_ID = 'SIRCOLINK'")
        ClearArchive(reference)
    End Sub

End Module

''' <summary>The HESA tree of the desktop: its screens listed, and a node opening its screen once.</summary>
Partial Module Driver

    Private Sub HesaTree()
        Dim list As Dictionary(Of String, Modules.IDrarovikModule) = Member(desktop, "moduleList")
        Dim bar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar = Member(desktop, "modulesExplorerBar")
        bar.Groups.Clear()
        Run(desktop, "PopulateExplorerBar", list("HESA").BBL, bar)
        Dim nodes As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
        For Each group As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In bar.Groups
            For Each tree As Infragistics.Win.UltraWinTree.UltraTree In group.Container.Controls.OfType(Of Infragistics.Win.UltraWinTree.UltraTree)
                AddNodes(tree.Nodes, nodes)
            Next
        Next
        Result("screens", nodes.Where(Function(n) n.Key.StartsWith("IXVITRA.")).Count())
        Dim node = nodes.First(Function(n) n.Key = "IXVITRA.frmFloodTemplates.I")
        Result("shown", Open("frmFloodTemplates", Sub(frm) Result("mode", Member(frm, "mstrMode")), launch:=Sub() Run(desktop, "LoadOption", node.Key, node.Tag, node.Text, Member(desktop, "ribbonScreenFactory")("Modules"))))
    End Sub

    Private Sub AddNodes(ByVal nodes As IEnumerable, ByVal found As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode))
        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In nodes
            found.Add(node)
            AddNodes(node.Nodes, found)
        Next
    End Sub

End Module
