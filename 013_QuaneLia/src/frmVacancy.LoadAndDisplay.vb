' Loads, shows and saves a vacancy record of entity PNLVACANT through UpdateClass, with field
' values carried as named arguments in the shared mstrData string. On load, GetArguments sets the
' mode and reads parameters, and outside insert mode it starts an edit-mode request on
' MainDataWorker. That worker's completion handler calls FinishDisplay, which copies the fields
' from mstrData into the controls. SaveRecord validates, builds mstrData for the current mode and
' commits it with UpdateClass.Transaction. Ribbon actions open attachments, save and then submit
' to eTeach, or post to GetGot.
Imports System.Data.SqlClient
Imports GarraRia
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Runs the initial record read off the UI thread, so the form stays responsive while the
    ''' transaction runs.
    ''' </summary>
    Private WithEvents MainDataWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents GridWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents InterviewWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents StagesWorker As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Adds the extended window style &amp;H2000000 (WS_EX_COMPOSITED), so Windows paints the form
    ''' and its child controls together, which reduces flicker while the many controls fill.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cparams As CreateParams = MyBase.CreateParams
            cparams.ExStyle = cparams.ExStyle Or &H2000000
            Return cparams
        End Get
    End Property


    ''' <summary>
    ''' Hands the base maintenance form this form instance as the one it works with.
    ''' </summary>
    Public Overrides Function ChildForm() As Form
        Return Me
    End Function

    ''' <summary>
    ''' Handles attachments, eTeach submit and GetGot post here and passes every other button to the
    ''' base class.
    ''' </summary>
    Public Overrides Sub Ribbon_ToolClick(ByVal EventType As GarraRia.DotNetFunctions.MaintenanceFormButtons)
        Select Case EventType
            Case DotNetFunctions.MaintenanceFormButtons.mfbAttachments
                DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", Me.KeyValue, "PNLVACANT")
            Case DotNetFunctions.MaintenanceFormButtons.mfbSubmit
                ' The eTeach key, vacancy id and number are all looked up by the CODE_ID held in
                ' mstrData.
                Dim eTeachServiceKey As String = GetETeachKey(gfncGetArgument(mstrData, "CODE_ID"))
                Dim eteachVacancyid = GetETeachVacancyId(gfncGetArgument(mstrData, "CODE_ID"))
                Dim eteachVacancyNo = GetETeachVacancyNo(gfncGetArgument(mstrData, "CODE_ID"))
                ' Submission is impossible only when both the key for this record and the ADM
                ' default key are empty.
                If eTeachServiceKey = String.Empty And eTeachServiceKeyDefault = String.Empty Then
                    MessageBox.Show("No service key found for eTeach. ")
                    Return
                End If

                If eTeachServiceKey = String.Empty Then
                    If MessageBox.Show("No service key found for the location specified. Use default?", "Title", MessageBoxButtons.YesNo) = DialogResult.No Then Return
                    eTeachServiceKey = eTeachServiceKeyDefault
                End If
                ' A stored id and number together mean the vacancy was posted before. Otherwise a
                ' fresh GUID id and a blank number make the API treat it as a new posting.
                If eteachVacancyid <> String.Empty And eteachVacancyNo <> String.Empty Then
                    If MessageBox.Show("This has already been submitted to eTeach, are you sure you want to continue? Doing so will archive the original posting and re-post it.", "Title", MessageBoxButtons.YesNo) = DialogResult.No Then Return
                Else
                    eteachVacancyid = Guid.NewGuid.ToString()
                    eteachVacancyNo = ""
                End If
                ' OverrideCancel must be set before SaveRecord runs. It is cleared again only if
                ' the save fails, so a successful save stays open until the submit finishes.
                Me.OverrideCancel = True 'tell the save to not complete until we have done the submit
                If Not SaveRecord() Then
                    Me.OverrideCancel = False
                    Return
                End If
                ' mstrData now holds the fields just saved, and these are what get submitted.
                Dim eTeachClient As New eTeachApi(eTeachServiceKey, eteachVacancyid, eteachVacancyNo)
                eTeachClient.SubmitJob(mstrData)
            Case DotNetFunctions.MaintenanceFormButtons.mfbPostGotVacancy
                Dim getgotvacancyid = GetGetGotVacancyId(gfncGetArgument(mstrData, "CODE_ID"))
                If getgotvacancyid <> String.Empty Then ' the vacancy has already been submitted
                    ' An OK-only box returns OK when closed, so an already-posted vacancy always
                    ' returns here. DoPostCall runs only when no GetGot id is stored.
                    If MessageBox.Show("This vacancy has already been submitted to GetGot", "Title", MessageBoxButtons.OK) = DialogResult.OK Then Return
                End If
                DoPostCall()
            Case Else
                MyBase.Ribbon_ToolClick(EventType)
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the location description for loc_id within the current variation. Appending ""
    ''' turns a Nothing loc_id into an empty string, and doubled quotes keep a value such as O'Neil
    ''' inside the SQL literal.
    ''' </summary>
    Private Function GetTown(loc_id) As String
        Dim lstrSQL As String
        Dim lvarTown As Object

        lstrSQL = "SELECT [DESCRIPTION] FROM PNLLOCS WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" + Replace(loc_id & "", "'", "''") + "'"
        lvarTown = gfncGetDataItemFromSQL(lstrSQL)

        Return lvarTown.ToString()
    End Function

    ''' <summary>
    ''' In insert mode mstrData starts empty, so fields from a previously shown record cannot leak
    ''' into the new one. MODE and ERRORS are always added.
    ''' </summary>
    Public Overrides Function SaveRecord() As Boolean
        If Mode = "I" Then
            mstrData = String.Empty
        End If
        gsubAddArgument(mstrData, "MODE", Mode)

        gsubAddArgument(mstrData, "ERRORS", "Y")

        ' Amend and insert each stop before the transaction when validation fails. Other modes,
        ' such as D, go straight to the transaction.
        If Mode = "A" Then
            If ValidRecord() Then
                AmendRecord()
            Else
                Return False
            End If
        End If

        If Mode = "I" Then
            If ValidRecord() Then
                NewRecord()
            Else
                Return False
            End If
        End If

        ' On success KeyValue is refreshed from the saved CODE_ID, so later actions use the stored
        ' key.
        If UpdateClass.Transaction(mstrData) = True Then
            KeyValue = gfncGetArgument(mstrData, "CODE_ID")
            Me.CandidateCaptureGroup(True)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Commits the edit request that GetArguments built. Result is set only on success, so Nothing
    ''' signals failure to the completion handler.
    ''' </summary>
    Private Sub MainDataWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MainDataWorker.DoWork
        If UpdateClass.Transaction(mstrData) = True Then
            e.Result = UpdateClass
        End If
    End Sub


    Private Sub MainDataWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MainDataWorker.RunWorkerCompleted


        ' A non-Nothing result means the read succeeded and the record is shown. Otherwise error
        ' 001 is raised.
        If Not e.Result Is Nothing Then
            FinishDisplay(e.Result)
            Exit Sub
        End If
        gsubError("001", True)
    End Sub

    Public Overrides Sub GetArguments(ByVal args As String)
        DoubleBuffered = True

        Entity = "PNLVACANT"

        gfncOpenClass(Entity, UpdateClass)

        If Mode <> "A" And Mode <> "D" And Mode <> "I" Then
            Mode = "E"
        End If

        eTeachServiceKeyDefault = gGetParameter("", "ADM", "ETEACH_KEY")
        Dim strGetGotEnabled = gGetParameter("", "ADM", "GETGOT") ' if  job board kicked off from here.
        ' GetGot is enabled unless the parameter is empty, NO or FALSE, compared without regard to
        ' case. For example, "Yes" enables it and "false" does not.
        If strGetGotEnabled.Length > 0 Then
            If strGetGotEnabled.ToUpper() <> "NO" And strGetGotEnabled.ToUpper() <> "FALSE" Then
                blGetGotEnabled = True
            End If
        End If

        If Mode = "I" Then
            Me.ClearRecord(False)

            ' With automatic vacancy codes, the description box takes the code box's place and the
            ' code box is hidden.
            If gfncBoolean(gGetParameter("", "PNL", "AUTOVACGEN")) = True Then
                txtDESCRIPTION.Left = txtCODE_ID.Left
                txtDESCRIPTION.BringToFront()
                txtCODE_ID.Visible = False
            End If
        End If

        If Mode = "I" Then
            subSetupGridButtons(True)
        Else
            If Mode = "E" Or Mode = "I" Then
            Else
                CandidateGridButtons.cmdNew.Enabled = True
                ResourcesGridButtons.cmdNew.Enabled = True
                InterviewsGridButtons.cmdNew.Enabled = True
            End If
        End If


        ' A non-empty VACSUMFORM parameter turns candidate capture on. Otherwise its control group
        ' is hidden.
        If gGetParameter("", "ADM", "VACSUMFORM").Length > 0 Then
            CandidateCapture = True
        Else
            ControlGroups.Groups("CandidateCapture").Visible = False
        End If

        subPopulateDDLs()

        ' Existing records are read by an edit-mode request keyed on KeyValue. The IsBusy check
        ' avoids RunWorkerAsync throwing if a read is still running.
        If Mode <> "I" Then
            mstrData = String.Empty
            gsubAddArgument(mstrData, "MODE", "E")
            gsubAddArgument(mstrData, "ERRORS", "Y")
            gsubAddArgument(mstrData, "CODE_ID", KeyValue)
            If MainDataWorker.IsBusy() = False Then
                MainDataWorker.RunWorkerAsync(UpdateClass)
            End If
        Else
            If Mode = "I" Then
                Me.subShowStages()
            Else
                gsubError("001", True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes the UpdateClass returned by the worker and fills every control from the fields now in
    ''' mstrData.
    ''' </summary>
    Private Sub FinishDisplay(ByVal update As Object)
        UpdateClass = update
        txtCODE_ID.Text = gfncGetArgument(mstrData, "CODE_ID")
        txtDESCRIPTION.Text = gfncGetArgument(mstrData, "DESCRIPTION")
        txtREFERENCE_ID.Text = gfncGetArgument(mstrData, "REFERENCE_ID")
        txtORIGINAL_POST_REF.Text = gfncGetArgument(mstrData, "ORIGINAL_POST_REF")
        cboCURRENT_ID.SelectedValue = gfncGetArgument(mstrData, "CURRENT_ID")
        cboADVERTISEMENT_METHOD.SelectedValue = gfncGetArgument(mstrData, "ADVERTISEMENT_METHOD")
        txtJOB_ID.Text = gfncGetArgument(mstrData, "JOB_ID")
        txtPOST_REF_ID.Text = gfncGetArgument(mstrData, "POST_REF_ID")
        txtDEPT_ID.Text = gfncGetArgument(mstrData, "DEPT_ID")
        txtLOC_ID.Text = gfncGetArgument(mstrData, "LOC_ID")
        txtMAN_ID.Text = gfncGetArgument(mstrData, "MAN_ID")
        txtALT_MAN_ID.Text = gfncGetArgument(mstrData, "ALT_MAN_ID")
        txtPAY_CAT_ID.Text = gfncGetArgument(mstrData, "PAY_CAT_ID")
        txtGRADE_ID.Text = gfncGetArgument(mstrData, "GRADE_ID")
        ' The scale list is rebuilt for the trimmed grade before the scale point is selected, so
        ' the stored value can be found in the list.
        gsubPopulateScalesDDL(cboSCALE_POINT, Trim(txtGRADE_ID.Text))
        cboSCALE_POINT.SelectedValue = gfncGetArgument(mstrData, "SCALE_POINT")
        ' HOURS and WEEKS_PER_YEAR show two decimals (37.5 as 37.50); a vacancy saved without them
        ' shows 0.00.
        txtHOURS.Text = Format(Val(gfncGetArgument(mstrData, "HOURS")), "0.00")
        txtWEEKS_PER_YEAR.Text = Format(Val(gfncGetArgument(mstrData, "WEEKS_PER_YEAR")), "0.00")
        cboWTE_ID.SelectedValue = gfncGetArgument(mstrData, "WTE_ID")
        txtWTE_FACTOR.Text = gfncGetArgument(mstrData, "WTE_FACTOR")
        txtADMIN_ID.Text = gfncGetArgument(mstrData, "ADMIN_ID")
        txtRECRUIT_ID.Text = gfncGetArgument(mstrData, "RECRUIT_ID")
        txtGROUP_ID.Text = gfncGetArgument(mstrData, "GROUP_ID")
        txtSAL_MIN.Text = gfncGetArgument(mstrData, "SAL_MIN")
        txtSAL_MAX.Text = gfncGetArgument(mstrData, "SAL_MAX")
        dtpAPPDATE.Text = gfncGetArgument(mstrData, "APPDATE")
        dtpCLOSING_DATE.Text = gfncGetArgument(mstrData, "CLOSING_DATE")
        dtpAPPOINT_DATE.Text = gfncGetArgument(mstrData, "APPOINT_DATE")
        dtpDATE_ADV.Text = gfncGetArgument(mstrData, "DATE_ADV")
        dtpINT_DATE.Text = gfncGetArgument(mstrData, "INT_DATE")
        dtpFILL_DATE.Text = gfncGetArgument(mstrData, "FILL_DATE")
        dtpCON_START_DATE.Text = gfncGetArgument(mstrData, "CON_START_DATE")
        dtpCON_END_DATE.Text = gfncGetArgument(mstrData, "CON_END_DATE")
        txtANALYSIS_ID.Text = gfncGetArgument(mstrData, "ANALYSIS_ID")
        txtSOC_ID.Text = gfncGetArgument(mstrData, "SOC_ID")
        txtJOB_GROUP_ID.Text = gfncGetArgument(mstrData, "JOB_GROUP_ID")
        txtEMP_TYPE.Text = gfncGetArgument(mstrData, "EMP_TYPE")
        txtEMPLOY_ID.Text = gfncGetArgument(mstrData, "EMPLOY_ID")
        txtCON_TYPE_ID.Text = gfncGetArgument(mstrData, "CON_TYPE_ID")
        mstrRE_ADVERTISEMENT = gfncGetArgument(mstrData, "RE_ADVERTISEMENT")
        ' Only an exact "Y" ticks the box, so "y" or an empty value leaves it clear.
        chkRE_ADVERTISEMENT.Checked = (mstrRE_ADVERTISEMENT = "Y")
        txtNOTE_ID.Text = gfncGetArgument(mstrData, "NOTE_ID")

        ' The code is the record key, so it is locked once a record is shown.
        txtCODE_ID.Enabled = False

        ddlAPP_TEMPLATE_ID.SelectedValue = gfncGetArgument(mstrData, "APP_TEMPLATE_ID")
        CandidateCaptureGroup(False)
        ' When GetGot is enabled, the grids are not filled here, because Load fetches the
        ' applicants instead.
        If blGetGotEnabled = False Then 'blGetGotEnabled variable will be specified in getarguments
            subPopulateGrids()
        End If

    End Sub

    Private Sub frmVacancy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Static locals in an instance method persist for each form instance. blnFirst makes
        ' GetArguments, this form's first and then the base form's, run only on the first Load.
        Static blnFirst As Integer
        Static strRunBefore As String

        If blnFirst < 1 Then
            blnFirst = 1
            GetArguments(String.Empty)
            MyBase.GetArguments(String.Empty)
        End If

        Me.lblMessages.Text = ""
        Me.Refresh()

        ' Painting the form and the toolstrip renderer are also applied only once per instance.
        If strRunBefore <> "Y" Then
            strRunBefore = "Y"

            gsubPaintForm(Me, Mode, Entity)

            Me.tstSaveInterviewTemplate.Renderer = New OverrideControls.ToolStripNoBorder


            If Mode = "E" Then
                Me.gexCandidates.Enabled = True
                Me.gexResources.Enabled = True
                Me.gexInterviews.Enabled = True
            End If
        End If


        ' Unless RECUSEINTT is YES, the control group at index 6 is removed on every Load.
        If UCase(Trim(HRDataFunctions.gGetParameter("", "PNL", "RECUSEINTT"))) <> "YES" Then

            ControlGroups.Groups.Remove(ControlGroups.Groups(6))

        End If

        If blGetGotEnabled Then
            FetchGetGotApplicants()
        End If

    End Sub

    ''' <summary>
    ''' Takes the key from the code box and adds the variation, code and error flag to mstrData. It
    ''' then calls AmendRecord, the same routine the amend path uses.
    ''' </summary>
    Private Sub NewRecord()
        Me.KeyValue = Me.txtCODE_ID.Text

        gsubAddArgument(mstrData, "VARIATION_ID", VARIATION_ID)
        gsubAddArgument(mstrData, "CODE_ID", KeyValue)
        gsubAddArgument(mstrData, "ERRORS", "Y")

        AmendRecord()

    End Sub


End Class
