Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules
Imports Infragistics.Win.UltraWinExplorerBar
Imports Newtonsoft.Json.Linq

''' <summary>The Recruitment module's jobs, its screens opened as the desktop opens them.</summary>
Partial Module Driver

    ''' <summary>The desktop's modules, Recruitment among them, as the shell loads them; its form launcher.</summary>
    Private Function Recruitment() As LanveRix.FormLauncher
        LoadModules()
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Application.DoEvents()
        Return Member(Member(desktop, "DrarovikEnv"), "Forms")
    End Function

    Private ReadOnly Property Docked As Control
        Get
            Return Member(desktop, "ribbonScreenFactory")("Modules").FormContainer
        End Get
    End Property

    ''' <summary>Pumps the desktop's messages until done answers True (or ten seconds pass).</summary>
    Private Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A Recruitment form docked by the launcher as a grid opens it (mode, key), its record loaded.</summary>
    Private Function OpenDocked(ByVal form As String, ByVal mode As String, Optional ByVal key As String = "") As frmDrarovikMaint
        Recruitment().LaunchDotNetForm("QuaneLia", form, Docked, AddressOf desktop.MaintenanceFormClosedCallBack, mode, key, "")
        Dim frm As frmDrarovikMaint = Docked.Controls(0)
        WaitFor(Function() mode = "I" OrElse FindControl(frm, "txtCODE_ID").Text <> String.Empty)
        Return frm
    End Function

    ''' <summary>The Modules tab shows the Recruitment tree and the desktop stays responsive.</summary>
    Private Sub RecruitmentTree()
        Recruitment()
        Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
        Dim list As Dictionary(Of String, IDrarovikModule) = Member(desktop, "moduleList")
        bar.Groups.Clear()
        Run(desktop, "PopulateExplorerBar", list("SYSTEM").BBL, bar)
        Run(desktop, "PopulateExplorerBar", list("Recruitment").BBL, bar)
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Dim paints As Integer = 0
        AddHandler bar.Paint, Sub() paints += 1
        Dim until As Date = Now.AddSeconds(2)
        Do While Now < until
            Application.DoEvents()
        Loop
        Result("groups", bar.Groups.Count)
        Result("paints", paints)
    End Sub

    ''' <summary>A new vacancy saved from the docked vacancy screen and opened again; one without a code refused.</summary>
    Private Sub VacancyInsert()
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACANT WHERE CODE_ID = 'VAC900'", "")
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "I")
        FindControl(frm, "txtCODE_ID").Text = "VAC900"
        FindControl(frm, "txtDESCRIPTION").Text = "Teacher of Art"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("description", Sql("SELECT DESCRIPTION FROM PNLVACANT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'VAC900'"))
        Result("closed", frm.IsDisposed)
        frm = OpenDocked("frmVacancy", "E", "VAC900")
        Result("viewed", FindControl(frm, "txtDESCRIPTION").Text & " " & FindControl(frm, "txtHOURS").Text)
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close)

        frm = OpenDocked("frmVacancy", "I")
        FindControl(frm, "txtDESCRIPTION").Text = "No code"
        Result("refused", OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)) IsNot Nothing)
        Result("stored", Sql("SELECT COUNT(*) FROM PNLVACANT WHERE DESCRIPTION = 'No code'"))
    End Sub

    ''' <summary>A vacancy amended, viewed and deleted from the docked vacancy screen.</summary>
    Private Sub VacancyAmendViewDelete()
        HRDataFunctions.gfncExecute("UPDATE PNLVACANT SET CURRENT_ID = 'F' WHERE CODE_ID = 'VAC001'", "")
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        FindControl(frm, "txtDESCRIPTION").Text = "Teacher of Mathematics and Statistics"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("amended", Sql("SELECT DESCRIPTION FROM PNLVACANT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'VAC001'"))
        ' The stored status stays through the amendment.
        Result("status", Sql("SELECT CURRENT_ID FROM PNLVACANT WHERE CODE_ID = 'VAC001'"))
        HRDataFunctions.gfncExecute("UPDATE PNLVACANT SET CURRENT_ID = 'V' WHERE CODE_ID = 'VAC001'", "")

        frm = OpenDocked("frmVacancy", "E", "VAC001")
        Result("viewed", FindControl(frm, "txtDESCRIPTION").Text & " " & FindControl(frm, "txtHOURS").Text)
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close)

        HRDataFunctions.gfncExecute("INSERT IGNORE INTO PNLVACANT (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'VAC902', 'Caretaker')", "")
        frm = OpenDocked("frmVacancy", "D", "VAC902")
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("deleted", Sql("SELECT COUNT(*) FROM PNLVACANT WHERE CODE_ID = 'VAC902'"))
    End Sub

    ''' <summary>The candidate screen docked from the vacancy's candidate grid button (New, Edit or Delete).</summary>
    Private Function CandidateFromGrid(ByVal vacancy As frmDrarovikMaint, ByVal button As DrarovikGridButtons.ButtonClicked, Optional ByVal seqId As String = "") As frmDrarovikMaint
        If seqId <> String.Empty Then
            Dim grid As Janus.Windows.GridEX.GridEX = FindControl(vacancy, "gexCandidates")
            WaitFor(Function() Enumerable.Range(0, grid.RowCount).Any(Function(i) CStr(grid.GetRow(i).Cells("SEQ_ID").Value) = seqId))
            grid.Row = Enumerable.Range(0, grid.RowCount).First(Function(i) CStr(grid.GetRow(i).Cells("SEQ_ID").Value) = seqId)
        End If
        Run(vacancy, "CandidateGridButtons_ButtonClick", button)
        Dim frm As frmDrarovikMaint = vacancy.Parent.Controls(0)
        WaitFor(Function() button = DrarovikGridButtons.ButtonClicked.AddButton OrElse FindControl(frm, "txtCAN_SURNAME").Text <> String.Empty)
        Return frm
    End Function

    ''' <summary>A candidate added, amended and deleted from the vacancy's candidate grid.</summary>
    Private Sub CandidateInsertAmendDelete()
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton)
        FindControl(frm, "txtCAN_FORENAME").Text = "Ben"
        FindControl(frm, "txtCAN_SURNAME").Text = "Carter"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Dim seqId As String = Sql("SELECT MAX(SEQ_ID) FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND CAN_SURNAME = 'Carter'")
        Result("inserted", Sql("SELECT CONCAT(CAN_FORENAME, ' ', CAN_SURNAME) FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))

        ' A birth date kept in the database shows day first, and stays through the next save.
        HRDataFunctions.gfncExecute("UPDATE PNLCAND SET CAN_DOB = '1992-02-29' WHERE SEQ_ID = '" & seqId & "'", "")
        frm = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, seqId)
        Result("birthDate", FindControl(frm, "dtpCAN_DOB").Text)
        FindControl(frm, "txtE_MAIL").Text = "ben.carter@example.org"
        FindControl(frm, "txtPHONE_HOME").Text = "01904 123456"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("amended", Sql("SELECT CONCAT(E_MAIL, ' ', PHONE_HOME, ' ', DATE(CAN_DOB)) FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))

        ' An interview start time typed that is no time is refused, the stored one kept; a time is saved.
        HRDataFunctions.gfncExecute("UPDATE PNLCAND SET INT_START_TIME = '09:30' WHERE SEQ_ID = '" & seqId & "'", "")
        frm = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, seqId)
        TypeInto(FindControl(frm, "txtInt_Start_Time"), "25:00", True)
        Dim refused As String = OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save))
        Dim kept As String = Sql("SELECT INT_START_TIME FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'")
        TypeInto(FindControl(frm, "txtInt_Start_Time"), "10:15", True)
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("startTime", refused & " " & kept & " " & Sql("SELECT INT_START_TIME FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))

        frm = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.DeleteButton, seqId)
        Result("confirm", OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save), Sub(box) box.DialogResult = DialogResult.Yes))
        Result("deleted", Sql("SELECT COUNT(*) FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))
    End Sub

    ''' <summary>Answers a modal dialog: the list or text box in it set to value, then OK (Yes).</summary>
    Private Function Answer(Optional ByVal value As String = Nothing) As Action(Of Form)
        Return Sub(box)
                   Dim list As ListBox = box.Controls.OfType(Of ListBox).FirstOrDefault()
                   If list IsNot Nothing Then list.SelectedItem = value
                   Dim text As TextBox = box.Controls.OfType(Of TextBox).FirstOrDefault()
                   If text IsNot Nothing Then text.Text = value
                   box.DialogResult = If(box.AcceptButton Is Nothing, DialogResult.Yes, DialogResult.OK)
               End Sub
    End Function

    ''' <summary>The seeded vacancy's stages (01, 02) as the seed leaves them.</summary>
    Private Sub SeededStages()
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACST WHERE VACANCY_ID = 'VAC001'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLVACST (VARIATION_ID, VACANCY_ID, SEQ_ID, STAGE_ID, U_VERSION) VALUES ('SELV', 'VAC001', 1, '01', '!'), ('SELV', 'VAC001', 2, '02', '!')", "")
    End Sub

    ''' <summary>The seeded candidate moved to the vacancy's second stage from the candidate screen.</summary>
    Private Sub StageChange()
        SeededStages()
        HRDataFunctions.gfncExecute("UPDATE PNLCAND SET STAGE_ID = '01' WHERE SEQ_ID = '0000000001'", "")
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, "0000000001")
        Result("screen", OnDialog(Sub() Run(frm, "cmdStage_Click", Nothing, EventArgs.Empty), Answer("02")))
        Result("stage", Sql("SELECT STAGE_ID FROM PNLCAND WHERE SEQ_ID = '0000000001'"))
        Result("history", Sql("SELECT CONCAT(FROM_STAGE_ID, '>', TO_STAGE_ID) FROM PNLCANDPR WHERE CAND_ID = '0000000001' ORDER BY SEQ_ID DESC"))
    End Sub

    ''' <summary>The seeded candidate moved from the candidate screen to the vacancy's second stage, where an interview at York awaits them: its details come onto the candidate.</summary>
    Private Sub StageChangeInterview()
        SeededStages()
        HRDataFunctions.gfncExecute("UPDATE PNLCAND SET STAGE_ID = '01' WHERE SEQ_ID = '0000000001'", "")
        HRDataFunctions.gfncExecute("UPDATE PNLVACST SET TEMPLATE_ID = 'T1' WHERE VACANCY_ID = 'VAC001' AND STAGE_ID = '02'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLISLOT WHERE TEMPLATE_ID = 'T1'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLISLOT (VARIATION_ID, TEMPLATE_ID, SEQ_ID, START_TIME, END_TIME) VALUES ('SELV', 'T1', 2, '09:30', '10:15')", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACINT WHERE VACANCY_ID = 'VAC001'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLVACINT (VARIATION_ID, SEQ_ID, VACANCY_ID, CANDIDATE_ID, STAGE_ID, SLOT_ID, LOCATION_ID, IV_DATE, INTERVIEW_ID) VALUES ('SELV', 1, 'VAC001', 1, '02', 2, 'YORK', '2026-03-02', 'PANEL1')", "")
        HRDataFunctions.gfncExecute("DELETE FROM ADMADRES WHERE SEQ_ID = 'LOC901'", "")
        HRDataFunctions.gfncExecute("INSERT INTO ADMADRES (VARIATION_ID, SEQ_ID, NAME, ADD_1, POST_CODE) VALUES ('SELV', 'LOC901', 'York Campus', '1 Tower Street', 'YO1 9SA')", "")
        HRDataFunctions.gfncExecute("UPDATE PNLLOCS SET ADD_ID = 'LOC901' WHERE CODE_ID = 'YORK'", "")
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, "0000000001")
        OnDialog(Sub() Run(frm, "cmdStage_Click", Nothing, EventArgs.Empty), Answer("02"))
        Result("interview", Sql("SELECT CONCAT_WS(' ', INT_INTERVIEW_ID, DATE_FORMAT(INT_DATE, '%d/%m/%Y'), INT_START_TIME, INT_END_TIME, INT_LOC_NAME, INT_LOC_POST_CODE) FROM PNLCAND WHERE SEQ_ID = '0000000001'"))
    End Sub

    ''' <summary>The seeded candidate moved by the candidate screen's Stage button to the second stage, whose interview has no slot to read: the user is told.</summary>
    Private Sub StageChangeInterviewUnread()
        SeededStages()
        HRDataFunctions.gfncExecute("UPDATE PNLCAND SET STAGE_ID = '01' WHERE SEQ_ID = '0000000001'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACINT WHERE VACANCY_ID = 'VAC001'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLVACINT (VARIATION_ID, SEQ_ID, VACANCY_ID, CANDIDATE_ID, STAGE_ID, LOCATION_ID) VALUES ('SELV', 1, 'VAC001', 1, '02', 'YORK')", "")
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, "0000000001")
        Result("told", OnDialog(Sub() ClickOn(FindControl(frm, "cmdStage")), Answer("02")))
        Result("stage", Sql("SELECT STAGE_ID FROM PNLCAND WHERE SEQ_ID = '0000000001'"))
    End Sub

    ''' <summary>A stage added to the vacancy's stages and another removed.</summary>
    Private Sub StagesAddRemove()
        SeededStages()
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim all As ListBox = FindControl(frm, "lstALL"), selected As ListBox = FindControl(frm, "lstSELECTED")
        WaitFor(Function() all.Items.Count > 0)
        all.SelectedValue = "03"
        Run(frm, "StagesAddRemoveButtons_ButtonClick", DrarovikAddRemButtons.ButtonClicked.cmdAdd)
        Result("added", Sql("SELECT COUNT(*) FROM PNLVACST WHERE VACANCY_ID = 'VAC001' AND STAGE_ID = '03'"))
        ' (Mono's list keeps its old position when rebound to the same list, so the last stage cannot be removed here.)
        selected.SelectedValue = "01"
        Run(frm, "StagesAddRemoveButtons_ButtonClick", DrarovikAddRemButtons.ButtonClicked.cmdRemove)
        Result("removed", Sql("SELECT COUNT(*) FROM PNLVACST WHERE VACANCY_ID = 'VAC001' AND STAGE_ID = '01'"))
        Result("stages", Sql("SELECT GROUP_CONCAT(STAGE_ID ORDER BY SEQ_ID) FROM PNLVACST WHERE VACANCY_ID = 'VAC001'"))
    End Sub

    ''' <summary>Choosing a job on a new vacancy fills its defaults once the user agrees.</summary>
    Private Sub JobDefaults()
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "I")
        Result("question", OnDialog(Sub() FindControl(frm, "txtJOB_ID").Text = "TEACH", Answer()))
        Result("defaults", String.Join(",", {"txtLOC_ID", "txtMAN_ID", "txtALT_MAN_ID", "txtSOC_ID", "txtJOB_GROUP_ID", "txtHOURS"}.Select(Function(name) FindControl(frm, name).Text)))
    End Sub

    ''' <summary>A candidate saved without a birth date, then appointed from the candidate screen, becomes an employee without one.</summary>
    Private Sub Appoint()
        Dim removeEmployee As Action = Sub()
                                           For Each table As String In {"PNLEMPMST", "PNLEMPHST", "PNLEMPA75"}
                                               HRDataFunctions.gfncExecute("DELETE FROM " & table & " WHERE EMP_ID = 'E900'", "")
                                           Next
                                       End Sub
        removeEmployee()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE VACANCY_ID = 'VAC903'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACANT WHERE CODE_ID = 'VAC903'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLVACANT (VARIATION_ID, CODE_ID, DESCRIPTION, JOB_ID, LOC_ID, HOURS, WEEKS_PER_YEAR) VALUES ('SELV', 'VAC903', 'Librarian', 'TEACH', 'YORK', 30, 39)", "")
        Dim vacancy As frmDrarovikMaint = Nothing
        OnDialog(Sub() vacancy = OpenDocked("frmVacancy", "A", "VAC903"), Sub(box) box.DialogResult = DialogResult.Cancel)
        ' A new candidate saved with its birth date left empty.
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton)
        FindControl(frm, "txtCAN_FORENAME").Text = "Dan"
        FindControl(frm, "txtCAN_SURNAME").Text = "Hughes"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Dim seqId As String = Sql("SELECT SEQ_ID FROM PNLCAND WHERE VACANCY_ID = 'VAC903'")
        Result("candidateBorn", Sql("SELECT IFNULL(CAN_DOB, 'none') FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))
        frm = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.EditButton, seqId)
        Result("screens", OnDialog(Sub() Run(frm, "cmdAppoint_Click", Nothing, EventArgs.Empty), Answer("E900")))
        Result("employee", Sql("SELECT CONCAT(FORENAME, ' ', SURNAME, ' ', IFNULL(DATE_BIRTH, 'none')) FROM PNLEMPMST WHERE EMP_ID = 'E900'"))
        Result("a75", Sql("SELECT IFNULL(DATE_BIRTH, 'none') FROM PNLEMPA75 WHERE EMP_ID = 'E900'"))
        Result("history", Sql("SELECT CONCAT(JOB_ID, ' ', LOC_ID) FROM PNLEMPHST WHERE EMP_ID = 'E900'"))
        Result("linked", Sql("SELECT EMP_ID FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))
        ' The other tests count the seeded employees: the one appointed here does not stay.
        removeEmployee()
    End Sub

    ''' <summary>The job-board stand-in started on a free port of 127.0.0.1, the ADM parameter named pointed at it.</summary>
    Private Function StartBoard(ByVal parameter As String) As JobBoardServer.JobBoard
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim board As New JobBoardServer.JobBoard(port)
        board.Start()
        HRDataFunctions.gSetParameter("", "ADM", parameter, board.Address)
        Return board
    End Function

    ''' <summary>A vacancy submitted to eTeach with its location's service key.</summary>
    Private Sub SubmitToETeach()
        Dim board As JobBoardServer.JobBoard = StartBoard("ETEACH_URL")
        HRDataFunctions.gfncExecute("UPDATE PNLVACANT SET ETEACH_VAC_ID = NULL, ETEACH_VAC_NO = NULL WHERE CODE_ID = 'VAC001'", "")
        HRDataFunctions.gfncExecute("UPDATE PNLLOCS SET ETEACH_KEY = 'YORK-KEY' WHERE CODE_ID = 'YORK'", "")
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.mfbSubmit)
        Result("number", Sql("SELECT ETEACH_VAC_NO FROM PNLVACANT WHERE CODE_ID = 'VAC001'"))
        Result("posted", board.Postings("ET1")("CODE_ID").ToString() & " " & board.Postings("ET1")("ServiceKey").ToString())
        board.Stop()
    End Sub

    ''' <summary>
    ''' A vacancy posted to GetGot; two applications made on the board come in as its candidates
    ''' when the vacancy is opened, and the GetGot Applicants screen lists their counts.
    ''' </summary>
    Private Sub GetGot()
        Dim board As JobBoardServer.JobBoard = StartBoard("GETGOT")
        Try
            HRDataFunctions.gfncExecute("UPDATE PNLVACANT SET GETGOT_VAC_ID = NULL WHERE CODE_ID = 'VAC001'", "")
            HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND CAN_SURNAME = 'Patel'", "")
            Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
            Dim message As Control = FindControl(frm, "lblMessages")
            frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.mfbPostGotVacancy)
            WaitFor(Function() message.Text.StartsWith("Posted") OrElse message.Text.StartsWith("There was"))
            Result("message", message.Text)
            Dim id As String = Sql("SELECT GETGOT_VAC_ID FROM PNLVACANT WHERE CODE_ID = 'VAC001'")
            SyncLock board.Jobs
                Result("job", board.Jobs(id)("DESCRIPTION"))
                board.Jobs(id)("Applicants").Value(Of JArray).Add(New JObject From {{"CAN_FORENAME", "Priya"}, {"CAN_SURNAME", "Patel"}, {"Complete", True}})
                board.Jobs(id)("Applicants").Value(Of JArray).Add(New JObject From {{"CAN_FORENAME", "Tom"}, {"CAN_SURNAME", "Patel"}, {"Complete", False}})
            End SyncLock
            frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close)

            frm = OpenDocked("frmVacancy", "E", "VAC001")
            Dim fetched As Func(Of String) = Function() Sql("SELECT GROUP_CONCAT(CAN_FORENAME ORDER BY CAN_FORENAME) FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND CAN_SURNAME = 'Patel'")
            WaitFor(Function() fetched() = "Priya,Tom")
            Result("candidates", fetched())
            frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close)

            ' A new vacancy whose save is refused (its code is taken) is not posted.
            frm = OpenDocked("frmVacancy", "I")
            FindControl(frm, "txtCODE_ID").Text = "VAC001"
            FindControl(frm, "txtDESCRIPTION").Text = "Teacher of Physics"
            message = FindControl(frm, "lblMessages")
            Result("unsaved", OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.mfbPostGotVacancy)) IsNot Nothing)
            WaitFor(Function() Not message.Text.StartsWith("Uploading"))
            Result("unposted", board.Jobs.Count)
            OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Close), Sub(box) box.DialogResult = DialogResult.Yes)

            Result("shownWhenOn", TreeNode("Recruitment", "QuaneLia.frmGetGotApplicants") IsNot Nothing)
            OpenNode("Recruitment", "QuaneLia.frmGetGotApplicants")
            Dim list As Form = Docked.Controls.OfType(Of Form).First()
            WaitFor(Function() list.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).Any())
            Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = list.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First()
            Dim row = grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).First(Function(r) CStr(r.GetCellValue("Vacancy")).StartsWith("VAC001"))
            Result("listed", row.GetCellValue("Complete  Applications").ToString() & "/" & row.GetCellValue("Incomplete  Applications").ToString())
            ' Each column as wide as its header and values need, so that they can be read.
            Result("readable", CType(grid, DataGridView).Columns.Cast(Of DataGridViewColumn).All(Function(c) c.Width >= TextRenderer.MeasureText(If(c.Index = 0, CStr(row.GetCellValue("Vacancy")), c.HeaderText), grid.Font).Width))
        Finally
            HRDataFunctions.gSetParameter("", "ADM", "GETGOT", "")
            board.Stop()
        End Try
        Result("hiddenWhenOff", TreeNode("Recruitment", "QuaneLia.frmGetGotApplicants") Is Nothing)
    End Sub

    ''' <summary>The first version's GetGot Applicants screen opened while the GetGot board does not answer: the failure is told in a message.</summary>
    Private Sub GetGotApplicantsV1()
        StartBoard("GETGOT").Stop()
        Try
            Dim frm As New QuaneLia.frmGetGotApplicantsV1
            Result("message", OnDialog(Sub()
                                           frm.Show()
                                           WaitFor(Function() Not CType(Member(frm, "pnlLoading"), Control).Visible)
                                       End Sub))
        Finally
            HRDataFunctions.gSetParameter("", "ADM", "GETGOT", "")
        End Try
    End Sub

    ''' <summary>The same screen with the board answering: the grid of the vacancies it shows fills the window's client area, no more.</summary>
    Private Sub GetGotApplicantsV1Grid()
        Dim board As JobBoardServer.JobBoard = StartBoard("GETGOT")
        Try
            Dim frm As New QuaneLia.frmGetGotApplicantsV1
            frm.Show()
            WaitFor(Function() frm.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).Any())
            Result("fits", frm.ClientRectangle = frm.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First().Bounds)
            frm.Close()
        Finally
            HRDataFunctions.gSetParameter("", "ADM", "GETGOT", "")
            board.Stop()
        End Try
    End Sub

    ''' <summary>The Recruitment Parameters node opens its dialog; OK gives the restart notice and closes it.</summary>
    Private Sub Parameters()
        Recruitment()
        Result("screens", OnDialog(Sub() OpenNode("Recruitment", "QuaneLia.frmParameters"), Sub(frm) Result("notice", OnDialog(Sub() CType(FindControl(frm, "btnOk"), Button).PerformClick()))))
        Result("stillOpen", Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "frmParameters"))
    End Sub

    ''' <summary>An applicants file (a header line, then one applicant a line, one without a birth date) imported through the candidate class.</summary>
    Private Sub ApplicantImport()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE CAN_SURNAME = 'Okafor'", "")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "applicants_h20.csv")
        IO.File.WriteAllText(file, "VACANCY,REF,DATE,SOURCE,TITLE,JOB,FORENAME,SURNAME,ADD1,ADD2,ADD3,ADD4,POSTCODE,EMAIL,HOME,OFFICE,DAY,MONTH,YEAR" & vbCrLf &
                                   "VAC001,R1,,WEB,MS,,Grace,Okafor,3 Mill Lane,York,,,YO1 3CC,grace@example.org,01904 555000,,5,3,1990" & vbCrLf &
                                   "VAC001,R2,,WEB,MR,,Joe,Okafor,4 Mill Lane,York,,,YO1 3CD,joe@example.org,01904 555001,,,," & vbCrLf)
        Dim candidate As Object = Nothing
        Result("opened", HRGlobalFunctions.gfncOpenClass("PNLCAND", candidate))
        Result("result", candidate.RENLETEC_Import(file))
        Result("imported", Sql("SELECT CONCAT(CAN_INITS, ' ', CAN_FORENAME, ' ', CAN_SURNAME, ', ', POST_CODE, ', ', E_MAIL, ', ', DATE_FORMAT(CAN_DOB, '%Y-%m-%d')) FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND CAN_FORENAME = 'Grace' AND CAN_SURNAME = 'Okafor'"))
        Result("unborn", Sql("SELECT CONCAT(CAN_FORENAME, ' ', IFNULL(CAN_DOB, 'none')) FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND CAN_FORENAME = 'Joe' AND CAN_SURNAME = 'Okafor'"))
        IO.File.Delete(file)
    End Sub

    ''' <summary>New candidates take an existing employee's or candidate's details (Select on the new candidate's screen): copy, or move.</summary>
    Private Sub SelectEmployee()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE EXISTING_EMP_ID = 'E101'", "")
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        Dim frm As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton)
        Result("screens", OnDialog(Sub() Run(frm, "cmdSelect_Click", Nothing, EventArgs.Empty),
            Sub(box) box.DialogResult = DialogResult.No, Sub(box) box.DialogResult = DialogResult.Yes, Answer("E101 - Sam Jones"), Answer()))
        Result("candidate", Sql("SELECT CONCAT(CAN_FORENAME, ' ', CAN_SURNAME) FROM PNLCAND WHERE VACANCY_ID = 'VAC001' AND EXISTING_EMP_ID = 'E101'"))

        ' A candidate with two attachments copied, then moved, onto new candidates of the vacancy.
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE CAN_SURNAME = 'Moss' OR SEQ_ID = '0000000905'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPDOC WHERE DOCUMENT_DISPLAY_NAME = 'moss.pdf'", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLCAND (VARIATION_ID, VACANCY_ID, SEQ_ID, U_VERSION, CAN_FORENAME, CAN_SURNAME) VALUES ('SELV', 'VAC001', '0000000904', '!', 'Eve', 'Moss'), ('SELV', 'VAC001', '0000000905', '!', 'Zoe', NULL)", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME) VALUES ('SELV', 904, 'CANDIDATE', 'PNLCAND', '0000000904', 'moss.pdf', 'moss.pdf'), ('SELV', 905, 'CANDIDATE', 'PNLCAND', '0000000904', 'cv.pdf', 'moss.pdf')", "")
        For Each process As String In {"copy", "move"}
            frm = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton)
            Result(process & "Screens", OnDialog(Sub() Run(frm, "cmdSelect_Click", Nothing, EventArgs.Empty),
                Sub(box) box.DialogResult = DialogResult.Yes,
                Sub(box)
                    ' The candidate without a surname is listed by the rest of the name.
                    Result("nameless", box.Controls.OfType(Of ListBox).Any(Function(list) list.Items.Contains("0000000905 - VAC001 Zoe")))
                    Answer("0000000904 - VAC001 Eve Moss")(box)
                End Sub, Sub(box) box.DialogResult = If(process = "copy", DialogResult.Yes, DialogResult.No)))
            ' Moss candidates (the source among them), the attachments each of them holds, and those left under the source's key.
            Result(process, Sql("SELECT CONCAT(COUNT(*), ' ', SUM(SEQ_ID = '0000000904'), ' ', GROUP_CONCAT((SELECT COUNT(*) FROM PNLEMPDOC WHERE ENTITY_ID = 'PNLCAND' AND TRN_SEQ_ID = c.SEQ_ID AND EMP_ID = 'CANDIDATE') ORDER BY SEQ_ID), ' ', (SELECT COUNT(*) FROM PNLEMPDOC WHERE TRN_SEQ_ID = '0000000904')) FROM PNLCAND c WHERE CAN_SURNAME = 'Moss'"))
        Next
        ' The new candidates' rows in the candidates list and their screens' buttons.
        Dim container As Control = OpenList("Recruitment", "GarraRia.frmGrid.PNLCAND.QuaneLia.frmCandidate")
        Dim shown As New List(Of String)
        For Each seqId As String In Sql("SELECT GROUP_CONCAT(SEQ_ID ORDER BY SEQ_ID) FROM PNLCAND WHERE CAN_SURNAME = 'Moss'").Split(","c)
            frm = EditRow(container, "SEQ_ID", seqId)
            WaitFor(Function() FindControl(frm, "txtCAN_SURNAME").Text <> String.Empty)
            shown.Add(ToolButton("Modules", "modulesAttach").Text & ", " & FindControl(frm, "cmdAttachs").Text)
            ClickTool("Form", "formClose")
        Next
        Result("counted", String.Join("|", shown))
    End Sub

    ''' <summary>New candidates made by Select from a candidate with a qualification (copy) and from an employee with one (HR record).</summary>
    Private Sub SelectWithQualification()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE CAN_SURNAME = 'Quill' OR EXISTING_EMP_ID = 'E100'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLCANQUA WHERE Q_SUBJECT IN ('Chemistry', 'Physics')", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPQUA WHERE SEQ_ID = 90906", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLCAND (VARIATION_ID, VACANCY_ID, SEQ_ID, U_VERSION, CAN_FORENAME, CAN_SURNAME) VALUES ('SELV', 'VAC001', '0000000906', '!', 'Ivy', 'Quill')", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLCANQUA (VARIATION_ID, SEQ_ID, CAND_ID, VACANCY_ID, Q_SUBJECT) VALUES ('SELV', 90906, '0000000906', 'VAC001', 'Chemistry')", "")
        HRDataFunctions.gfncExecute("INSERT INTO PNLEMPQUA (VARIATION_ID, SEQ_ID, EMP_ID, Q_SUBJECT) VALUES ('SELV', 90906, 'E100', 'Physics')", "")
        Dim vacancy As frmDrarovikMaint = OpenDocked("frmVacancy", "A", "VAC001")
        OnDialog(Sub() ClickOn(FindControl(CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton), "cmdSelect")),
            Sub(box) box.DialogResult = DialogResult.Yes, Answer("0000000906 - VAC001 Ivy Quill"), Sub(box) box.DialogResult = DialogResult.Yes)
        OnDialog(Sub() ClickOn(FindControl(CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton), "cmdSelect")),
            Sub(box) box.DialogResult = DialogResult.No, Sub(box) box.DialogResult = DialogResult.Yes, Answer("E100 - Alex Taylor"), Answer())
        ' Each new candidate with the qualification held under its own key, which its screen's grid reads.
        Result("qualified", Sql("SELECT GROUP_CONCAT(CONCAT(c.CAN_FORENAME, ' ', q.Q_SUBJECT) ORDER BY c.SEQ_ID) FROM PNLCAND c JOIN PNLCANQUA q ON q.VACANCY_ID = c.VACANCY_ID AND q.CAND_ID = c.SEQ_ID WHERE c.SEQ_ID <> '0000000906' AND q.Q_SUBJECT IN ('Chemistry', 'Physics')"))
    End Sub

    ''' <summary>
    ''' Recruitment's lists from the Modules tab by mouse and keyboard: Vacancies lists the vacancies; New
    ''' docks an empty vacancy, typed into, whose Save writes it and returns to the list; Edit amends one; a
    ''' candidate added on its candidate grid, typed into, is saved from the Form tab, whose Close then
    ''' returns to the list; Candidates lists the candidates with New greyed (its click docks nothing), and
    ''' Edit amends one.
    ''' </summary>
    Private Sub RecruitmentFromDesktop()
        HRDataFunctions.gfncExecute("DELETE FROM PNLCAND WHERE VACANCY_ID = 'VAC904'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLVACANT WHERE CODE_ID = 'VAC904'", "")
        Dim ribbon As Object = Member(desktop, "MainToolbarManager").Ribbon
        Dim container As Control = OpenList("Recruitment", "GarraRia.frmGrid.PNLVACANT.QuaneLia.frmVacancy")
        Result("vacancies", Listed("CODE_ID"))
        ClickTool("Modules", "modulesNew")
        Dim frm As frmDrarovikMaint = container.Controls(0)
        Result("new", frm.Name & " " & frm.Mode & " " & ribbon.Tabs("Form").Visible & " " & ToolButton("Form", "formSave").Enabled & " " & ToolButton("Form", "formClose").Enabled)
        TypeInto(FindControl(frm, "txtCODE_ID"), "vac904")
        TypeInto(FindControl(frm, "txtDESCRIPTION"), "Teacher of Music")
        TypeInto(FindControl(frm, "txtHOURS"), "3x")
        ClickTool("Form", "formSave")
        Result("inserted", Sql("SELECT CONCAT(CODE_ID, ', ', DESCRIPTION, ', ', HOURS) FROM PNLVACANT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'VAC904'"))
        Result("after", container.Controls(0).Name)
        Result("relisted", Listed("CODE_ID"))

        frm = EditRow(container, "CODE_ID", "VAC904")
        WaitFor(Function() FindControl(frm, "txtCODE_ID").Text <> String.Empty)
        Result("edited", frm.Name & " " & frm.Mode & " " & FindControl(frm, "txtDESCRIPTION").Text)
        FindControl(frm, "txtDESCRIPTION").Text = "Teacher of Music and Drama"
        ClickTool("Form", "formSave")
        Result("amended", Sql("SELECT DESCRIPTION FROM PNLVACANT WHERE CODE_ID = 'VAC904'"))

        Dim vacancy As frmDrarovikMaint = EditRow(container, "CODE_ID", "VAC904")
        Dim candidate As frmDrarovikMaint = CandidateFromGrid(vacancy, DrarovikGridButtons.ButtonClicked.AddButton)
        TypeInto(FindControl(candidate, "txtCAN_FORENAME"), "Kit")
        TypeInto(FindControl(candidate, "txtCAN_SURNAME"), "Marsh")
        TypeInto(FindControl(candidate, "txtADD_1"), "7 Dale Road")
        ClickTool("Form", "formSave")
        Dim seqId As String = Sql("SELECT SEQ_ID FROM PNLCAND WHERE VACANCY_ID = 'VAC904'")
        Result("candidate", Sql("SELECT CONCAT(CAN_FORENAME, ' ', CAN_SURNAME, ', ', ADD_1) FROM PNLCAND WHERE VACANCY_ID = 'VAC904'"))
        Result("back", container.Controls(0).Name)
        ClickTool("Form", "formClose")
        Result("closed", container.Controls(0).Name & " " & ribbon.Tabs("Form").Visible)

        container = OpenNode("Recruitment", "GarraRia.frmGrid.PNLCAND.QuaneLia.frmCandidate")
        Result("candidates", Listed("CAN_SURNAME"))
        Result("newShown", ToolButton("Modules", "modulesNew").Visible & " " & ToolButton("Modules", "modulesNew").Enabled)
        ClickTool("Modules", "modulesNew")
        Result("afterNew", container.Controls(0).Name)
        ' A document added from the row of the candidate that the program made is counted on its screen's button.
        Dim file As String = IO.Path.GetTempFileName()
        ClickRow(Member(desktop, "modulesGrid"), "SEQ_ID", seqId)
        AttachFile(file)
        frm = EditRow(container, "SEQ_ID", seqId)
        WaitFor(Function() FindControl(frm, "txtCAN_SURNAME").Text <> String.Empty)
        Result("candidateEdited", frm.Name & " " & frm.Mode & " " & FindControl(frm, "txtCAN_SURNAME").Text)
        Result("candidateAttach", FindControl(frm, "cmdAttachs").Text)
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPDOC WHERE DOCUMENT_NAME = ?", "", file)
        IO.File.Delete(file)
        TypeInto(FindControl(frm, "txtE_MAIL"), "kit.marsh@example.org")
        ClickTool("Form", "formSave")
        Result("candidateAmended", Sql("SELECT CONCAT(VACANCY_ID, ' ', E_MAIL) FROM PNLCAND WHERE SEQ_ID = '" & seqId & "'"))
    End Sub

End Module
