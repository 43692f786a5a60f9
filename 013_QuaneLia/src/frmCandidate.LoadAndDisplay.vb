' Loads, shows and saves one candidate on a maintenance form, passing every request and reply
' through the shared string mstrData. Load calls GetArguments once, which opens UpdateClass for
' PNLCAND, resolves the vacancy, maps Mode to I, A, D or E and sets up the controls. For an
' existing record, subDisplayDetails builds an "E" request and runs UpdateClass.Transaction on
' MainDataWorker; FinishDisplay then copies the returned values into the controls. SaveRecord
' sends the same string back, so UpdateClass must be open before any load or save.
Imports System.ComponentModel
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRScreenFunctions

Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

    Public Property InvalidEntry As Boolean

    Public Overrides Function SaveRecord() As Boolean

        ' Only an insert starts from an empty string; amend, delete and E saves keep the values
        ' the last load left in mstrData and add MODE and ERRORS to them.
        If Mode = "I" Then mstrData = String.Empty

        gsubAddArgument(mstrData, "MODE", Mode)

        gsubAddArgument(mstrData, "ERRORS", "Y")

        ' In amend and insert, a failed ValidRecord returns False before anything is sent; delete
        ' and E go to the transaction with no validation.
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

        If Mode = "D" Then
            ' Answering No cancels the delete, so no transaction runs.
            If MessageBox.Show("Are you sure you wish to delete this candidate?", "Confirm Candidate Deletion", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        If UpdateClass.Transaction(mstrData) = True Then

            RecordUpdated = True

            ' A delete returns at once, so the key refresh, the history grid and RecordFormValues
            ' are skipped.
            If Mode = "D" Then
                Return True
            End If

            ' The key is read back from the reply, so after an insert KeyValue holds the SEQ_ID
            ' the transaction gave; the history grid is refreshed with it.
            KeyValue = gfncGetArgument(mstrData, "SEQ_ID")
            subHistoryDisplayGrid()

            ' After an insert the form switches to amend, so saving again amends the same record
            ' instead of adding another.
            If Mode = "I" Then Mode = "A"

            RecordFormValues()

            Return True
        Else

            Dim strError As String
            ' On failure the message text is taken from the ERROR argument of the reply.
            strError = gfncGetArgument(mstrData, "ERROR")
            gsubError(strError, True)

            Return False

        End If

    End Function

    ''' <summary>
    ''' Called once from the Load handler, just before the base class's GetArguments.
    ''' </summary>
    Public Overrides Sub GetArguments(ByVal args As String)

        InvalidEntry = False

        DoubleBuffered = True

        Entity = "PNLCAND"

        ' Opens UpdateClass for this entity; every Transaction call depends on it.
        gfncOpenClass(Entity, UpdateClass)

        If VacancyCode = String.Empty Then
            ' With no vacancy passed in, it is looked up by key, with single quotes doubled so a
            ' key such as O'1 becomes 'O''1' and stays one literal.
            VacancyCode = gfncGetDataItemFromSQL("SELECT VACANCY_ID FROM PNLCAND " & VARIATION_WHERE() & "AND SEQ_ID = '" & Replace(KeyValue, "'", "''") & "'", "", "")
        End If

        ' Any other value, including empty, becomes E.
        If Mode <> "A" And Mode <> "D" And Mode <> "I" Then Mode = "E"

        ' Every mode except E enables the five grids' New buttons; E disables the stage and
        ' appoint buttons.
        If Mode <> "E" Then

            CredentialsGridButtons.cmdNew.Enabled = True
            InterviewsGridButtons.cmdNew.Enabled = True
            RefereesGridButtons.cmdNew.Enabled = True
            PrevEmpGridButtons.cmdNew.Enabled = True
            AttributesGridButtons.cmdNew.Enabled = True

        Else

            cmdStage.Enabled = False
            cmdAppoint.Enabled = False

        End If
        subPopulateDDLs()

        ' An insert has no stored record, so loading and the attachment count are skipped.
        If Mode <> "I" Then
            subDisplayDetails()
            subAttachments()
        End If

        txtSEQ_ID.Text = KeyValue

        ' The parameter is trimmed and upper-cased before comparing, so " yes " also counts.
        If UCase(Trim(gGetParameter("", "PNL", "NIEQUALITY", "", ""))) <> "YES" Then
            lblNI.Visible = False
            cmdNI.Visible = False
        End If

        If UCase(Trim(gGetParameter("", "PNL", "RECUSEINTT", "", ""))) = "YES" Then
            ' Each branch removes one group by position, so indexes 4 and 5 depend on the
            ' design-time order of ControlGroups.
            ControlGroups.Groups.Remove(ControlGroups.Groups.Item(5))
            lblInvited_Int_true.Visible = True
            dtpDate_Int_true.Visible = True
        Else
            ControlGroups.Groups.Remove(ControlGroups.Groups.Item(4))
            lblInvited_Int_true.Visible = False
            dtpDate_Int_true.Visible = False
        End If

        ' An insert with no vacancy is refused: the form is cleared, flagged invalid and closed,
        ' and subGroupSettings never runs.
        If Mode = "I" And VacancyCode.Length = 0 Then
            gsubMessage("Please enter new candidates directly against the vacancy.", "Drarovik HR", MsgBoxStyle.OkOnly)
            ClearRecord(False)
            InvalidEntry = True
            Close()
            Exit Sub
        End If

        subGroupSettings()
    End Sub

    Private Sub subGroupSettings()
        ' Resets AllowDrag on every group to its default value.
        For Each gp As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In ControlGroups.Groups
            gp.Settings.AllowDrag = Infragistics.Win.DefaultableBoolean.Default
        Next
    End Sub

    Private Sub subAttachments()
        Dim intAttachments As Integer = 0
        ' A candidate not yet saved (no key, as from the Candidates tree node) has no attachments.
        If KeyValue = String.Empty Then Exit Sub
        Dim lngSeqId As Int64 = CLng(KeyValue)
        Dim strSqlString As String

        ' TRN_SEQ_ID is matched as the key zero-padded to ten digits, so key 123 is searched as
        ' '0000000123'.
        strSqlString = "SELECT COUNT(SEQ_ID) AS RECORD_COUNT FROM PNLEMPDOC " & VARIATION_WHERE() _
            & "AND ENTITY_ID = 'PNLCAND' AND TRN_SEQ_ID = '" & lngSeqId.ToString("D10") & "'"

        intAttachments = CInt(gfncGetDataItemFromSQL(strSqlString, "", ""))

        ' With no attachments the button keeps its design-time caption.
        If intAttachments > 0 Then
            cmdAttachs.Text = "Attach (" & intAttachments.ToString & ")"
        End If
    End Sub

    Private Sub MainDataWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MainDataWorker.DoWork
        ' Runs on the worker thread; e.Result stays Nothing when the transaction fails, which the
        ' Completed handler reports as an error.
        If UpdateClass.Transaction(mstrData) = True Then
            e.Result = UpdateClass
        End If
    End Sub

    Private Sub MainDataWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MainDataWorker.RunWorkerCompleted
        ' RunWorkerCompleted is raised back on the form's thread, so FinishDisplay can set
        ' controls directly.
        If e.Result IsNot Nothing Then
            FinishDisplay(e.Result)
        Else
            gsubError("001", True)
            Exit Sub
        End If
    End Sub

    Private Sub subDisplayDetails()

        AutoScroll = True
        ' Starts a fresh "E" request carrying the vacancy, key and variation.
        mstrData = String.Empty

        gsubAddArgument(mstrData, "MODE", "E")
        gsubAddArgument(mstrData, "VACANCY_ID", VacancyCode)
        gsubAddArgument(mstrData, "SEQ_ID", KeyValue)
        gsubAddArgument(mstrData, "VARIATION_ID", VARIATION_ID)

        ' If the worker is already busy, no new load starts and the form is not refreshed.
        If Not MainDataWorker.IsBusy Then
            MainDataWorker.RunWorkerAsync(UpdateClass)
        End If
    End Sub

    Private Sub FinishDisplay(ByVal UClass As Object)
        ' Takes back the update object the worker used; the values are then read from mstrData,
        ' each with trailing spaces removed.
        UpdateClass = UClass

        ' The vacancy from the reply replaces any value passed in.
        VacancyCode = RTrim(gfncGetArgument(mstrData, "VACANCY_ID"))

        txtEMP_ID.Text = RTrim(gfncGetArgument(mstrData, "SEQ_ID"))
        ddlCAN_TITLE.SelectedValue = RTrim(gfncGetArgument(mstrData, "CAN_TITLE"))
        txtCAN_FORENAME.Text = RTrim(gfncGetArgument(mstrData, "CAN_FORENAME"))
        txtCAN_INITS.Text = RTrim(gfncGetArgument(mstrData, "CAN_INITS"))
        txtCAN_SURNAME.Text = RTrim(gfncGetArgument(mstrData, "CAN_SURNAME"))

        txtADD_1.Text = RTrim(gfncGetArgument(mstrData, "ADD_1"))
        txtADD_2.Text = RTrim(gfncGetArgument(mstrData, "ADD_2"))
        txtADD_3.Text = RTrim(gfncGetArgument(mstrData, "ADD_3"))
        txtADD_4.Text = RTrim(gfncGetArgument(mstrData, "ADD_4"))
        txtADD_5.Text = RTrim(gfncGetArgument(mstrData, "ADD_5"))

        txtPOST_CODE.Text = RTrim(gfncGetArgument(mstrData, "POST_CODE"))
        txtPHONE_HOME.Text = RTrim(gfncGetArgument(mstrData, "PHONE_HOME"))
        txtPHONE_OFFICE.Text = RTrim(gfncGetArgument(mstrData, "PHONE_OFFICE"))
        txtPHONE_FAX.Text = RTrim(gfncGetArgument(mstrData, "PHONE_FAX"))

        txtE_MAIL.Text = RTrim(gfncGetArgument(mstrData, "E_MAIL"))

        txtREFERENCE_ID.Text = RTrim(gfncGetArgument(mstrData, "REFERENCE_ID"))
        txtNI_NUMBER.Text = RTrim(gfncGetArgument(mstrData, "NI_NUMBER"))

        dtpCAN_DOB.Text = RTrim(gfncGetArgument(mstrData, "CAN_DOB"))
        ddlSEX_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "SEX_ID"))
        ddlMARITAL_STATUS.SelectedValue = RTrim(gfncGetArgument(mstrData, "MARITAL_STATUS"))
        dtpDATE_APP_REC.Text = RTrim(gfncGetArgument(mstrData, "DATE_APP_REC"))
        dtpDATE_INV_INT.Text = RTrim(gfncGetArgument(mstrData, "DATE_INV_INT"))
        ' The same DATE_INV_INT value goes to both pickers; GetArguments shows the second one only
        ' when RECUSEINTT is YES.
        dtpDate_Int_true.Text = RTrim(gfncGetArgument(mstrData, "DATE_INV_INT"))
        dtpDATE_REJ_SENT.Text = RTrim(gfncGetArgument(mstrData, "DATE_REJ_SENT"))
        ddlREC_SOURCE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "REC_SOURCE_ID"))
        ddlSTAGE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "STAGE_ID"))

        ' Keeps the loaded date of birth, stage and note id in fields separate from the controls.
        mstrCAND_DOB = dtpCAN_DOB.Text
        mstrCURRENT_STAGE_ID = ddlSTAGE_ID.SelectedValue
        mstrNOTE_ID = RTrim(gfncGetArgument(mstrData, "NOTE_ID"))

        txtNATIONALITY_ID.Text = RTrim(gfncGetArgument(mstrData, "NATIONALITY_ID"))
        txtCOLOUR_ID.Text = RTrim(gfncGetArgument(mstrData, "COLOUR_ID"))
        txtETHORIG_ID.Text = RTrim(gfncGetArgument(mstrData, "ETHORIG_ID"))
        txtAGE_BAND_ID.Text = RTrim(gfncGetArgument(mstrData, "AGE_BAND_ID"))

        dtpDate_Int.Text = RTrim(gfncGetArgument(mstrData, "INT_DATE"))
        txtInt_Start_Time.Text = RTrim(gfncGetArgument(mstrData, "INT_START_TIME"))
        txtInt_End_Time.Text = RTrim(gfncGetArgument(mstrData, "INT_END_TIME"))
        xrefInterviewer.Text = RTrim(gfncGetArgument(mstrData, "INT_INTERVIEW_ID"))

        txtInt_loc_name.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_NAME"))
        txt_loc_add_1.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_ADD_1"))
        txt_loc_add_2.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_ADD_2"))
        txt_loc_add_3.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_ADD_3"))
        txt_loc_add_4.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_ADD_4"))
        txt_loc_add_5.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_ADD_5"))
        txt_loc_postcode.Text = RTrim(gfncGetArgument(mstrData, "INT_LOC_POST_CODE"))

        mstrREG_DIS = gfncGetArgument(mstrData, "REG_DIS")
        ' Only an exact "Y" ticks the box; the value is not trimmed.
        chkREG_DIS.Checked = (mstrREG_DIS = "Y")

        ' For example, surname Smith, forename Ann and vacancy V1 give " Smith, Ann for
        ' <description> (V1)".
        If Mode <> "I" Then Text = " " & txtCAN_SURNAME.Text & ", " & txtCAN_FORENAME.Text & " for " & gfncDescription("PNLCAND", "VACANCY_ID", VacancyCode, False, "") & " (" & VacancyCode & ")"

        If Mode = "D" Then
            ' A candidate whose reply carries an EMP_ID falls back from delete to E mode.
            If RTrim(gfncGetArgument(mstrData, "EMP_ID")) <> String.Empty Then Mode = "E"

        End If

        subPopulateGrids()

    End Sub

    Public Property VacancyCode() As String
        Get
            Return _VacancyCode
        End Get
        Set(ByVal Value As String)
            _VacancyCode = Value
        End Set
    End Property

    Private Sub frmCandidate_Painted(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Clears the calculated age label on every repaint.
        lblCalcAge.Text = ""
    End Sub

    Private Sub frmCandidate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Static locals keep their values between calls to this handler on the same form, so the
        ' arguments load once and the painting runs once.
        Static intArgumentsLoaded As Integer
        Static strFormPainted As String

        If intArgumentsLoaded < 1 Then
            intArgumentsLoaded = 1

            GetArguments(String.Empty)
            MyBase.GetArguments(String.Empty)

        End If

        If strFormPainted <> "Y" Then
            strFormPainted = "Y"

            gsubPaintForm(Me, Mode, Entity)

            ' Only E mode turns on the six grid groups and the UDF buttons.
            If Mode = "E" Then
                gexCredentials.Enabled = True
                gexInterviews.Enabled = True
                gexReferees.Enabled = True
                gexPrevEmp.Enabled = True
                gexAttributes.Enabled = True
                gexHistory.Enabled = True

                For Each gru As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In ControlGroups.Groups
                    ' Locate the groups with a tag of 'UDF'.  Enable the controls contained in the bottom panel 
                    ' (control 3), then enable the panel (control 2) and the button itself (control 1).

                    If gru.Tag IsNot Nothing AndAlso gru.Tag = "UDF" Then
                        Dim mstrControlType As String

                        For Each ctl As Control In CType(gru.Container, Control).Controls(0).Controls(0).Controls
                            ' The type name is compared upper-cased, so only controls whose class
                            ' is named Button are enabled; subclasses with other names are
                            ' skipped.
                            mstrControlType = ctl.GetType.Name.ToUpper
                            If mstrControlType = "BUTTON" Then
                                ctl.Parent.Parent.Enabled = True
                                ctl.Parent.Enabled = True
                                ctl.Enabled = True
                            End If
                        Next
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds variation, vacancy and key to the insert request, then reuses AmendRecord; ERRORS is
    ''' added a second time after SaveRecord added it.
    ''' </summary>
    Private Sub NewRecord()
        gsubAddArgument(mstrData, "VARIATION_ID", VARIATION_ID)
        gsubAddArgument(mstrData, "VACANCY_ID", VacancyCode)
        gsubAddArgument(mstrData, "SEQ_ID", KeyValue)
        gsubAddArgument(mstrData, "ERRORS", "Y")
        AmendRecord()
    End Sub

End Class
