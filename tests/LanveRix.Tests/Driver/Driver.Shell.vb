Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports GarraRia

''' <summary>The desktop's GarraRia screens and grid reload, opened the way the shell opens them.</summary>
Partial Module Driver

    ''' <summary>A GarraRia screen opened from a tree option (LoadOption, then FormLauncher's dialog).</summary>
    Private Function OpenOption(ByVal key As String, ByVal action As Action(Of Form)) As String
        Dim ribbon As Object = Member(desktop, "ribbonScreenFactory")("Modules")
        Return OnDialog(Sub() Run(desktop, "LoadOption", key, New LanveRix.frmMain.ExpBarTagItem, key, ribbon), action)
    End Function

    ''' <summary>The locations in use are listed; Apply stores a 36-character key and refuses a shorter one.</summary>
    Private Sub EteachSetup()
        HRDataFunctions.gDataUpdate("UPDATE PNLLOCS SET ETEACH_KEY = NULL WHERE CODE_ID = 'YORK'")
        ' Another company's location of the same code keeps its own key.
        HRDataFunctions.gDataUpdate("REPLACE INTO PNLLOCS (VARIATION_ID, CODE_ID, DESCRIPTION, USE_STATUS_ID, ETEACH_KEY) VALUES ('OTHR', 'YORK', 'York', 'A', 'OTHER-KEY')")
        Result("shown", OpenOption("GarraRia.frmEteachSetup",
            Sub(frm)
                Dim schools As ComboBox = FindControl(frm, "cboSchool")
                Result("schools", String.Join(",", schools.Items.Cast(Of Object).Select(Function(i) i.Value)))
                schools.SelectedIndex = 0
                Result("url", FindControl(frm, "txtUrl").Text)
                FindControl(frm, "txtKey").Text = "short-key"
                Run(frm, "btnApply_Click", Nothing, EventArgs.Empty)
                Result("refused", FindControl(frm, "lblError").Text)
                Result("keyAfterRefusal", HRDataFunctions.gfncGetDataItemFromSQL("select ETEACH_KEY from PNLLOCS where VARIATION_ID = 'SELV' AND CODE_ID = 'YORK'"))
                FindControl(frm, "txtKey").Text = "0f8fad5b-d9cb-469f-a165-70867728950e"
                Run(frm, "btnApply_Click", Nothing, EventArgs.Empty)
                Result("listed", FindControl(frm, "txtOutput").Text.Trim())
            End Sub))
        Result("key", HRDataFunctions.gfncGetDataItemFromSQL("select ETEACH_KEY from PNLLOCS where VARIATION_ID = 'SELV' AND CODE_ID = 'YORK'"))
        Result("otherKey", HRDataFunctions.gfncGetDataItemFromSQL("select ETEACH_KEY from PNLLOCS where VARIATION_ID = 'OTHR' AND CODE_ID = 'YORK'"))
        HRDataFunctions.gDataUpdate("DELETE FROM PNLLOCS WHERE VARIATION_ID = 'OTHR'")
    End Sub

    ''' <summary>
    ''' The form builder, view and duplicate screens on a web form's definition: each opens on a
    ''' known form (the builder with its groups) and closes itself while it loads on an unknown one.
    ''' A known form duplicated under a new reference and name is saved with its fields and opens too,
    ''' each screen showing the form's name.
    ''' </summary>
    Private Sub FormBuilder()
        HRDataFunctions.gDataUpdate("DELETE FROM WEBFORMFIELD WHERE FORM_ID = 'PNLCOPY'")
        HRDataFunctions.gDataUpdate("DELETE FROM WEBFORM WHERE FORM_ID = 'PNLCOPY'")
        Dim duplicate As New frmHRFormEditorDuplicate
        duplicate.GetArguments("PNLCAND")
        OnDialog(Sub() duplicate.ShowDialog(),
                 Sub(frm)
                     FindControl(frm, "txtFormNameNew").Text = "Candidate copy"
                     FindControl(frm, "txtFormReferenceNew").Text = "PNLCOPY"
                     Result("duplicated", OnDialog(Sub() Run(frm, "cmdDuplicate_Click", Nothing, EventArgs.Empty)))
                 End Sub)
        Result("copyFields", HRDataFunctions.gfncGetDataItemFromSQL("select GROUP_CONCAT(CONCAT(GROUP_NO, ' ', FIELD_NAME, ' ', FIELD_LABEL) ORDER BY GROUP_NO, FIELD_NO) from WEBFORMFIELD where FORM_ID = 'PNLCOPY'"))
        For Each name As String In {"frmHRFormBuilder", "frmHRFormEditorView", "frmHRFormEditorDuplicate"}
            For Each reference As String In {"PNLCAND", "NOFORM", "PNLCOPY"}
                Dim frm As Form = Assembly.Load("GarraRia").CreateInstance("GarraRia." & name)
                CObj(frm).GetArguments(reference)
                Dim shown As Boolean = False
                Dim closedOnLoad As Boolean = False
                Dim boxes As Integer = 0
                ' The message boxes the screens show while they load are answered.
                Dim timer As New Timer With {.Interval = 200}
                AddHandler timer.Tick, Sub()
                                           For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm AndAlso f.Modal).ToList()
                                               boxes += 1
                                               box.Close()
                                           Next
                                       End Sub
                AddHandler frm.FormClosing, Sub() closedOnLoad = Not shown
                AddHandler frm.Shown, Sub()
                                          shown = True
                                          Dim screen As String = name & "." & reference
                                          Select Case name
                                              Case "frmHRFormBuilder"
                                                  Result(screen & ".groups", String.Join(",", CType(FindControl(frm, "lstGroups"), ListBox).Items.Cast(Of Object).Select(Function(i) i.Value)))
                                                  Result(screen & ".name", FindControl(frm, "txtFormName").Text)
                                              Case "frmHRFormEditorView"
                                                  Result(screen & ".reference", FindControl(frm, "txtFormRef").Text)
                                                  Result(screen & ".name", FindControl(frm, "txtFormDescription").Text)
                                              Case Else
                                                  Result(screen & ".reference", FindControl(frm, "txtFormReferenceOriginal").Text)
                                                  Result(screen & ".name", FindControl(frm, "txtFormNameOriginal").Text)
                                          End Select
                                          If Not frm.IsDisposed Then frm.Close()
                                      End Sub
                timer.Start()
                frm.ShowDialog()
                timer.Stop()
                frm.Dispose()
                Result(name & "." & reference & ".closedOnLoad", closedOnLoad)
                Result(name & "." & reference & ".messages", boxes)
            Next
        Next
    End Sub

    ''' <summary>
    ''' The form builder's Save on a copy of a form with a code list: the changed name, label width,
    ''' type and role are read back when the builder opens it again, the fields as they were.
    ''' </summary>
    Private Sub FormBuilderSave()
        For Each table As String In {"WEBFORMFIELD", "WEBFORM"}
            HRDataFunctions.gDataUpdate("DELETE FROM " & table & " WHERE FORM_ID = 'VACSAVE'")
        Next
        HRDataFunctions.gDataUpdate("INSERT INTO WEBFORM SELECT 'VACSAVE', ENTITY, TABLE_NAME, FORM_TYPE, KEY_FIELD, FORM_DESCRIPTION, FORM_LABEL_WIDTH, FORM_AUTH_LEVEL, FORM_ROLE FROM WEBFORM WHERE FORM_ID = 'VAC_SUMMARY'")
        HRDataFunctions.gDataUpdate("INSERT INTO WEBFORMFIELD SELECT 'VACSAVE', GROUP_NO, GROUP_TITLE, FIELD_NO, FIELD_NAME, FIELD_LABEL, FIELD_TYPE, FIELD_SIZE, MANDATORY, CODE_LIST FROM WEBFORMFIELD WHERE FORM_ID = 'VAC_SUMMARY'")
        Dim fields As String = "select GROUP_CONCAT(CONCAT_WS(' ', GROUP_NO, GROUP_TITLE, FIELD_NO, FIELD_NAME, FIELD_LABEL, FIELD_TYPE, FIELD_SIZE, MANDATORY, CODE_LIST) ORDER BY GROUP_NO, FIELD_NO) from WEBFORMFIELD where FORM_ID = "
        Result("originalFields", Sql(fields & "'VAC_SUMMARY'"))
        ' The builder shows the form's type and level in message boxes while it loads.
        Dim openBuilder As Func(Of String, Form) = Function(key)
                                                       Dim builder As New frmHRFormBuilder
                                                       builder.GetArguments("VACSAVE")
                                                       Result(key, OnDialog(Sub() builder.Show()))
                                                       Return builder
                                                   End Function
        Dim frm As Form = openBuilder("opened")
        Result("originalName", FindControl(frm, "txtFormName").Text)
        Result("originalType", CType(FindControl(frm, "cboFormType"), ComboBox).SelectedValue)
        FindControl(frm, "txtFormName").Text = "Vacancy overview"
        FindControl(frm, "txtLabelWidth").Text = "180"
        CType(FindControl(frm, "cboFormType"), ComboBox).SelectedValue = "M_1"
        CType(FindControl(frm, "cboUserRole"), ComboBox).SelectedValue = "AU"
        Run(frm, "cmdSave_Click", Nothing, EventArgs.Empty)
        frm.Close()
        frm = openBuilder("reopened")
        Result("name", FindControl(frm, "txtFormName").Text)
        Result("labelWidth", FindControl(frm, "txtLabelWidth").Text)
        Result("type", CType(FindControl(frm, "cboFormType"), ComboBox).SelectedValue)
        Result("role", CType(FindControl(frm, "cboUserRole"), ComboBox).SelectedValue)
        Result("groups", String.Join(",", CType(FindControl(frm, "lstGroups"), ListBox).Items.Cast(Of Object).Select(Function(i) i.Value)))
        frm.Close()
        Result("fields", Sql(fields & "'VACSAVE'"))
    End Sub

    ''' <summary>The FE workforce return is written for the year's staff; a missing birth date stops it.</summary>
    Private Sub FewReturn()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "few-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim status As String = "status"
        Dim generate As Action(Of Form) = Sub(frm)
                                              FindControl(frm, "txtUkPrn").Text = "10001234"
                                              CType(FindControl(frm, "cmbYears"), ComboBox).SelectedItem = "2025"
                                              Run(frm, "cmbYears_Leave", Nothing, EventArgs.Empty)
                                              FindControl(frm, "txtFileLocation").Text = folder
                                              CType(Member(frm, "ReportFolderBrowserDialog"), FolderBrowserDialog).SelectedPath = folder
                                              OnDialog(Sub() Run(frm, "cmdOK_Click", Nothing, EventArgs.Empty))
                                              Result(status, FindControl(frm, "lblReportStatus").Text & FindControl(frm, "lblError").Text)
                                              Result(status & "CanRetry", FindControl(frm, "cmdOK").Enabled)
                                          End Sub
        Result("shown", OpenOption("GarraRia.frmFEWReportCreation", generate))
        Dim files As String() = Directory.GetFiles(folder)
        Result("files", files.Length)
        If files.Length > 0 Then Result("xml", File.ReadAllText(files(0)).Replace(vbCr, "").Replace(vbLf, ""))

        ' Without a date of birth the whole return stops and nothing is written.
        HRDataFunctions.gDataUpdate("UPDATE PNLEMPMST SET DATE_BIRTH = NULL WHERE EMP_ID = 'E101'")
        Try
            Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
            status = "statusWithoutBirthDate"
            OpenOption("GarraRia.frmFEWReportCreation", generate)
            Result("filesWithoutBirthDate", Directory.GetFiles(folder).Length)
        Finally
            HRDataFunctions.gDataUpdate("UPDATE PNLEMPMST SET DATE_BIRTH = '1985-03-14' WHERE EMP_ID = 'E101'")
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>
    ''' After a reload the grid's active row, found by its key, is active again: a saved query's
    ''' grid, and an entity's grid opened from the tree for a user with no saved grid of it.
    ''' </summary>
    Private Sub GridReload()
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "queriesGrid")
        grid.Tag = New Dictionary(Of String, String) From {{"queryId", "1001"}}
        Run(desktop, "ReloadGrid", grid)
        Result("primaryKey", CType(grid.Tag, Dictionary(Of String, String))("primaryKey"))
        grid.ActiveRow = grid.Rows(1)
        Result("before", grid.ActiveRow.GetCellValue("EMP_ID"))
        Run(desktop, "ReloadGrid", grid)
        Result("after", If(grid.ActiveRow Is Nothing, "", grid.ActiveRow.GetCellValue("EMP_ID")))

        HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDH WHERE USER_ID = 'ADMIN' AND ENTITY_ID = 'PNLEMPMST' AND QUERY_TYPE = 'A'")
        Dim ribbon As Object = Member(desktop, "ribbonScreenFactory")("Modules")
        Run(desktop, "LoadOption", "GarraRia.frmGrid.PNLEMPMST..frmMPNL010", New LanveRix.frmMain.ExpBarTagItem, "Employee List", ribbon)
        Dim list As Infragistics.Win.UltraWinGrid.UltraGrid = ribbon.Grid
        Result("listQueryId", CType(list.Tag, Dictionary(Of String, String))("queryId"))
        Result("userGrid", HRDataFunctions.gfncGetDataItemFromSQL("select CODE_ID from ADMGRIDH where USER_ID = 'ADMIN' and ENTITY_ID = 'PNLEMPMST' and QUERY_TYPE = 'A'"))
        Result("listRows", list.Rows.Count)
        list.ActiveRow = list.Rows(1)
        Result("listBefore", list.ActiveRow.GetCellValue("EMP_ID"))
        Result("listReloadMessage", OnDialog(Sub() Run(desktop, "ReloadGrid", list)))
        Result("listRowsAfter", list.Rows.Count)
        Result("listAfter", If(list.ActiveRow Is Nothing, "", list.ActiveRow.GetCellValue("EMP_ID")))
    End Sub

    ''' <summary>
    ''' A saved query without a key column, opened on the Queries tab and its second row clicked; that
    ''' employee then leaves, and the grid reloaded after Advanced Options shows the one row left.
    ''' </summary>
    Private Sub GridReloadWithoutKey()
        Dim code As String = HRGlobalDefinitions.GRID_ID()
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDH (USER_ID, CODE_ID, ENTITY_ID, DESCRIPTION, QUERY_TYPE, ACCESS_BY_ALL, APPLY_ACCESS_FILTER, GROUP_CODE) VALUES ('ADMIN', '" & code & "', 'PNLEMPMST', 'Known as', 'Q', 'N', 'N', 'STD')")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDD (USER_ID, CODE_ID, ITEM_ID, INCLUDE_YN, COLUMN_POSITION, QUERY_FUNCTION, QUERY_VALUE) VALUES ('ADMIN', '" & code & "', 'PNLEMPMST.KNOWNAS', 'Y', 1, '', ''), ('ADMIN', '" & code & "', 'PNLEMPMST.STATUS_ID', 'N', 2, '=', 'A')")
        Try
            OpenQuery("Known as")
            Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "queriesGrid")
            ClickRow(grid, "KNOWNAS", "Sam Jones")
            HRDataFunctions.gDataUpdate("UPDATE PNLEMPMST SET STATUS_ID = 'L' WHERE EMP_ID = 'E101'")
            Result("shown", OnDialog(Sub() ClickTool("Queries", "queriesAdvOptions")))
            Result("reloaded", Listed("KNOWNAS", grid))
        Finally
            HRDataFunctions.gDataUpdate("UPDATE PNLEMPMST SET STATUS_ID = 'A' WHERE EMP_ID = 'E101'")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDD WHERE CODE_ID = '" & code & "'")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDH WHERE CODE_ID = '" & code & "'")
        End Try
    End Sub

    ''' <summary>The two schools' configurations written to the common app-data folder where they are missing; the files it added.</summary>
    Private Function AddSchools() As List(Of String)
        Dim folder As String = DotNetFunctions.gfncGetCommonAppDataPath()
        Dim added As New List(Of String)
        For Each school As String() In {({"SelvoZa.exe.config", "127.0.0.1"}), ({"SelvoZa.York.config", "127.0.0.1,3306"})}
            Dim file As String = Path.Combine(folder, school(0))
            If IO.File.Exists(file) Then Continue For
            Dim settings As String = String.Join("", {"DBType", "2", "Server", school(1), "Database", "SELVOZA", "User", "selvoza", "Password", "selvoza", "Provider", "SQLOLEDB"}.
                Select(Function(v, i) If(i Mod 2 = 0, "<add key=""" & v & """", " value=""" & HRCryptoFunctions.EncryptSettings(v) & """ />")))
            IO.File.WriteAllText(file, "<configuration><appSettings>" & settings & "</appSettings></configuration>")
            added.Add(file)
        Next
        Return added
    End Function

    ''' <summary>
    ''' Change School from the application menu: the configurations of the common app-data folder
    ''' are listed, a second one is chosen, and the desktop reloads on it. The files it adds go again.
    ''' </summary>
    Private Sub ChangeSchool()
        Dim added As List(Of String) = AddSchools()
        Try
            ' The configuration the login applied.
            GlobalEnvironment.mstrConfigFile = "SelvoZa.exe.config"
            Dim manager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = Member(desktop, "MainToolbarManager")
            Result("shown", OnDialog(Sub() Run(desktop, "mainToolBar_ToolClick", manager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(manager.Tools("ChangeSchool"))),
                Sub(frm)
                    Dim schools As ComboBox = FindControl(frm, "cboConfig")
                    Result("schools", String.Join(",", schools.Items.Cast(Of Object).Select(Function(i) i.ToString()).OrderBy(Function(i) i)))
                    schools.SelectedIndex = schools.FindStringExact("SelvoZa.York.config")
                    Run(frm, "btnOK_Click", Nothing, EventArgs.Empty)
                End Sub))
            Result("config", GlobalEnvironment.mstrConfigFile)
            Result("connection", GlobalEnvironment.mobjEnvironment.ConnectionString)
            Result("home", String.Join(",", manager.Ribbon.Tabs("Home").Groups.Cast(Of Object).Select(Function(g) g.Key)))
            Result("school", FindControl(desktop, "lblSchoolNameFullScreen").Text)
        Finally
            added.ForEach(AddressOf IO.File.Delete)
        End Try
    End Sub

    ''' <summary>
    ''' Change School left at its company prompt (Close clicked) after the user lost access to the
    ''' company the desktop was on: the desktop goes back to its school and asks for a company again.
    ''' </summary>
    Private Sub ChangeSchoolCancelled()
        Dim added As List(Of String) = AddSchools()
        HRDataFunctions.gfncExecute("DELETE FROM ADMUCOMP WHERE USER_ID = 'ADMIN'", "")
        HRDataFunctions.gfncExecute("INSERT INTO ADMUCOMP (USER_ID, VARIATION_ID, DEFAULT_YN) VALUES ('ADMIN', 'EAST', 1), ('ADMIN', 'WEST', 0)", "")
        ' East has been defined (as the seed defines Selvoza College).
        HRDataFunctions.gfncExecute("INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES ('P', 'EAST', 'UK', 'PNL', 'EMPIDGEN', 'M')", "")
        Try
            GlobalEnvironment.mstrConfigFile = "SelvoZa.exe.config"
            Dim manager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = Member(desktop, "MainToolbarManager")
            Result("shown", OnDialog(Sub() Run(desktop, "mainToolBar_ToolClick", manager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(manager.Tools("ChangeSchool"))),
                Sub(frm)
                    Dim schools As ComboBox = FindControl(frm, "cboConfig")
                    schools.SelectedIndex = schools.FindStringExact("SelvoZa.York.config")
                    ClickOn(FindControl(frm, "btnOK"))
                End Sub,
                Sub(frm) ClickOn(FindControl(frm, "cmdCLOSE")),
                Sub(box) box.DialogResult = DialogResult.OK,
                Sub(frm) ClickOn(FindControl(frm, "btnLogin"))))
            Result("company", GlobalEnvironment.mobjEnvironment.CompanyCode)
        Finally
            HRDataFunctions.gfncExecute("DELETE FROM ADMUCOMP WHERE USER_ID = 'ADMIN'", "")
            HRDataFunctions.gfncExecute("INSERT INTO ADMUCOMP (USER_ID, VARIATION_ID, DEFAULT_YN) VALUES ('ADMIN', 'SELV', 1)", "")
            HRDataFunctions.gfncExecute("DELETE FROM ADMCNTRL WHERE VARIATION_ID = 'EAST'", "")
            added.ForEach(AddressOf IO.File.Delete)
        End Try
    End Sub

End Module
