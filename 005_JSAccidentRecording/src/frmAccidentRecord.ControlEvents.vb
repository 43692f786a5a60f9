' Drives the on-screen behaviour of the accident record form. When a reporting employee id is
' present, it fills the reported-by name, address, phone and email fields from the employee master
' and locks them; with no id it unlocks them for typing. Checkboxes enable or disable, and clear,
' the inputs that depend on them, and time boxes are reformatted when they lose focus. The
' who-type combo keeps the shared field mstrWHO_TYPE in step: its GotFocus handler captures the
' old value and its SelectedValueChanged handler compares against it to decide whether to wipe the
' person details. Clicking or double-clicking a caption passes that control to the shared help
' routine.
Imports Janus.Windows.GridEX
Imports GarraRia.Maintenance_Functions
Imports GarraRia.HRErrorMessages
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGrid
Imports GarraRia.HRFieldFunctions
Imports GarraRia.DrarovikGridEx
Imports GarraRia.HRGPFunctions
Imports GarraRia.HRGlobalFunctions

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

#Region "Non-Database Functions"

    '*************************************************************************************************************
    'Purpose:   This subroutine finds the Reported by address details or unlocks them if no longer required 
    'Inputs:    None
    'Outputs:   None.
    '*************************************************************************************************************
    Private Sub subDisplayReportedByAddress()

        ' Declared as Object, so the GetDataItem calls below are late-bound and need Option Strict
        ' Off in this file; a wrong member name fails only at run time.
        Dim objEmpAddressObject As Object = Nothing
        Dim strEMP_ID As String = txtREPORTED_EMP_ID.Text

        ' An empty id unlocks the fields, and values already typed stay in place. If the employee
        ' master cannot be opened, the fields are neither filled nor relocked, so they keep
        ' whatever lock state they had before.
        If strEMP_ID <> String.Empty Then
            Dim strClassName As String = "PNLEMPMST"
            ' The object is used only when gfncOpenClass reports success; every GetDataItem call
            ' below is keyed on the same employee id.
            Dim blnClassCreated As Boolean = gfncOpenClass(strClassName, objEmpAddressObject)

            If blnClassCreated Then
                txtreported_by.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "KNOWNAS")
                txtadd_1.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_ADD_1")
                txtadd_2.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_ADD_2")
                txtadd_3.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_ADD_3")
                txtadd_4.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_ADD_4")
                txtadd_5.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_ADD_5")
                txtPOST_CODE.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_POST_CODE")
                txtPHONE_HOME.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_PHONE_HOME")
                txtREP_ALT_TEL_NO.Text = objEmpAddressObject.GetDataItem(strEMP_ID, "HOME_PHONE_OFFICE")
                ' The email comes from the generic lookup by table name rather than from the
                ' opened object, but it reads the same employee master.
                txtREP_EMAIL.Text = gfncGetDataItem("PNLEMPMST", strEMP_ID, "EMAIL_ADD", "")

                ' Locking comes after filling, so the shown values stay as read from the employee
                ' record until the id is cleared and this routine runs again.
                subRepByLocked(True)

            End If
            ' object created
            objEmpAddressObject = Nothing

        Else

            ' With no employee chosen, the reported-by details become free-text fields so the
            ' reporter can be entered by hand.
            subRepByLocked(False)

        End If
    End Sub


    '*************************************************************************************************************
    'Purpose:   This subroutine locks or unlocks the Reported by address controls
    'Inputs:    None
    'Outputs:   None.
    '*************************************************************************************************************
    Private Sub subRepByLocked(ByVal bolLock As Boolean)

        ' These ten controls are the same ones filled in subDisplayReportedByAddress; a field
        ' added to one routine must be added to the other, or it will stay editable, or stay
        ' locked, out of step.
        txtreported_by.ReadOnly = bolLock
        txtadd_1.ReadOnly = bolLock
        txtadd_2.ReadOnly = bolLock
        txtadd_3.ReadOnly = bolLock
        txtadd_4.ReadOnly = bolLock
        txtadd_5.ReadOnly = bolLock
        txtPOST_CODE.ReadOnly = bolLock
        txtPHONE_HOME.ReadOnly = bolLock
        txtREP_ALT_TEL_NO.ReadOnly = bolLock
        txtREP_EMAIL.ReadOnly = bolLock

    End Sub


#End Region 'Non-Database Functions

#Region "Control Events"
    ''' <summary>
    ''' Reformats whatever the user typed into the shared time format on leaving the box; an empty
    ''' box is skipped so a blank time stays blank rather than being formatted.
    ''' </summary>
    Private Sub txtEAN_TELE_TIME_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAN_TELE_TIME.LostFocus
        If txtEAN_TELE_TIME.Text <> String.Empty Then
            txtEAN_TELE_TIME.Text = gfncFormatTime(txtEAN_TELE_TIME.Text)
        End If
    End Sub

    Private Sub txtinc_time_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINC_TIME.LostFocus
        If txtINC_TIME.Text <> String.Empty Then
            txtINC_TIME.Text = gfncFormatTime(txtINC_TIME.Text)
        End If
    End Sub

    ''' <summary>
    ''' When unchecked, the substance list is disabled and rebound from scratch: clearing DataSource
    ''' first lets gsubPopulateDDL load a fresh list, which drops the earlier selection.
    ''' </summary>
    Private Sub cbxSubstance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxSubstance.CheckedChanged
        If cbxSubstance.Checked = True Then
            cboSUBSTANCE_ID.Enabled = True
        Else
            cboSUBSTANCE_ID.Enabled = False
            cboSUBSTANCE_ID.DataSource = Nothing
            gsubPopulateDDL(cboSUBSTANCE_ID, "PNLACCSUB", String.Empty, True, True, "", Mode)
        End If
    End Sub
    ''' <summary>
    ''' Despite the Click name, this is wired to CheckedChanged, so it also runs when the box is set
    ''' from code. Unchecking both disables and blanks the date, so no stale date is kept for an
    ''' answer of no.
    ''' </summary>
    Private Sub cbxhosp_att_yn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxhosp_att_yn.CheckedChanged
        If cbxhosp_att_yn.Checked = True Then
            dtphosp_att_date.Enabled = True
        Else
            dtphosp_att_date.Enabled = False
            dtphosp_att_date.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as hospital attendance: the referral date is usable only while the box is
    ''' ticked and is blanked when it is unticked.
    ''' </summary>
    Private Sub cbxhosp_referred_yn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxhosp_referred_yn.CheckedChanged
        If cbxhosp_referred_yn.Checked = True Then
            dtphosp_referred_date.Enabled = True
        Else
            dtphosp_referred_date.Enabled = False
            dtphosp_referred_date.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again for the treated date; like the other two, this is wired to
    ''' CheckedChanged.
    ''' </summary>
    Private Sub cbxhosp_treated_yn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxhosp_treated_yn.CheckedChanged
        If cbxhosp_treated_yn.Checked = True Then
            dtphosp_treated_date.Enabled = True
        Else
            dtphosp_treated_date.Enabled = False
            dtphosp_treated_date.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Absence has two dependent inputs, days absent and return-to-work date; both are enabled
    ''' together and both are blanked when absence is unticked.
    ''' </summary>
    Private Sub cbxabsent_yn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxabsent_yn.CheckedChanged
        If cbxabsent_yn.Checked = True Then
            txtabsent_days.Enabled = True
            dtpreturn_to_work.Enabled = True
        Else
            txtabsent_days.Enabled = False
            dtpreturn_to_work.Enabled = False
            txtabsent_days.Text = String.Empty
            dtpreturn_to_work.Text = String.Empty
        End If
    End Sub

    Private Sub cboWHO_ID_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWHO_ID.SelectedValueChanged

        ' Nothing happens until mstrFormPainted is "Y", so value changes raised before then
        ' neither reset fields nor move focus.
        If mstrFormPainted = "Y" Then

            ' The caption is updated first so that subSetupScreen runs with the label already
            ' matching the new selection.
            subSetWhoType()
            subSetupScreen()

            ' mstrWHO_TYPE holds the value captured when the combo gained focus. For example, it
            ' is "E" on focus and the user picks "V": the person fields are wiped and mstrWHO_TYPE
            ' becomes "V", so picking "V" again clears nothing.
            If mstrWHO_TYPE <> cboWHO_ID.SelectedValue Then
                mstrWHO_TYPE = cboWHO_ID.SelectedValue
                txtEMP_ID.Text = String.Empty
                txtSTUDENT_ID.Text = String.Empty
                txtNAME.Text = String.Empty
                txtadd1.Text = String.Empty
                txtadd2.Text = String.Empty
                txtadd3.Text = String.Empty
                txtadd4.Text = String.Empty
                txtadd5.Text = String.Empty
                txtpcode.Text = String.Empty
                txtTEL_NO.Text = String.Empty
                txtALT_TEL_NO.Text = String.Empty
                dtpDATE_BIRTH.Text = String.Empty
                txtEMAIL.Text = String.Empty
            End If

            ' In mode "D" or "E" focus is left where it is. Every other mode moves the cursor to
            ' the first identity field for the chosen person type.
            Select Case Mode

                Case "D", "E"
                    ' do not jump to control in delete or enquiry mode

                Case Else

                ' Employees start at the employee id. Visitors start at the name. Any other code
                ' moves focus nowhere.
                Select Case mstrWHO_TYPE
                    Case "E"

                        txtEMP_ID.Focus()

                    Case "S"
                        ' The student id box gets focus only when mbolQLSIntegrated is set and the
                        ' box is visible; otherwise students start at the name, as visitors do.
                        If mbolQLSIntegrated Then
                            If txtSTUDENT_ID.Visible Then
                                txtSTUDENT_ID.Focus()
                            Else
                                txtNAME.Focus()
                            End If
                        Else
                            txtNAME.Focus()
                        End If

                    Case "V"

                        txtNAME.Focus()

                End Select
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the caption on mouse release, so the label follows the pick even before the
    ''' value-changed handler has acted on it.
    ''' </summary>
    Private Sub cboWHO_ID_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboWHO_ID.MouseUp
        subSetWhoType()
    End Sub

    ''' <summary>
    ''' Maps the who-type code to the caption of the identity box. A value other than "E", "S" or
    ''' "V" leaves the caption as it was.
    ''' </summary>
    Private Sub subSetWhoType()

        Select Case cboWHO_ID.SelectedValue
            Case "E"
                lblWHO_EMP_ID.Text = "Employee"

            Case "S"
                lblWHO_EMP_ID.Text = "Student"

            Case "V"
                lblWHO_EMP_ID.Text = "Visitor"

        End Select

    End Sub

    Private Sub cboWHO_ID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWHO_ID.GotFocus
        ' Captured on entry so the value-changed handler can tell a real change of person type
        ' from a reselection of the same one.
        mstrWHO_TYPE = cboWHO_ID.SelectedValue
    End Sub

    Private Sub txtEAN_TELE_TIME_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEAN_TELE_TIME.GotFocus
        ' Calls the shared highlight routine when either time box is entered; these are the same
        ' two boxes that are reformatted on LostFocus.
        gsubHighLight()
    End Sub
    Private Sub txtinc_time_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtINC_TIME.GotFocus
        gsubHighLight()
    End Sub

    ''' <summary>
    ''' Each caption handler from here on passes the form and its own label to gsubHelp. Most fire
    ''' on Click, but the absence checkbox and the accident address label use DoubleClick.
    ''' </summary>
    Private Sub lblABS_DET_FRAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblABS_DET_FRAME.Click
        gsubHelp(Me, lblABS_DET_FRAME)
    End Sub

    ''' <summary>
    ''' Uses DoubleClick, because a single click on this checkbox toggles it and runs the absence
    ''' handler above.
    ''' </summary>
    Private Sub cbxABSENT_YN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxabsent_yn.DoubleClick
        gsubHelp(Me, cbxabsent_yn)
    End Sub

    ''' <summary>
    ''' Although named Click, this handler is bound to DoubleClick, unlike the label handlers around
    ''' it.
    ''' </summary>
    Private Sub lblACC_ADD_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblACC_ADD_ID.DoubleClick
        gsubHelp(Me, lblACC_ADD_ID)
    End Sub

    Private Sub lblALT_ADD_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblALT_ADD_ID.Click
        gsubHelp(Me, lblALT_ADD_ID)
    End Sub

    Private Sub lblALT_BUS_TYPE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblALT_BUS_TYPE.Click
        gsubHelp(Me, lblALT_BUS_TYPE)
    End Sub

    Private Sub lblDATE_BIRTH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDATE_BIRTH.Click
        gsubHelp(Me, lblDATE_BIRTH)
    End Sub

    Private Sub lblDIS_DATE_DIAG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDIS_DATE_DIAG.Click
        gsubHelp(Me, lblDIS_DATE_DIAG)
    End Sub

    Private Sub lblDIS_DOC_ADD_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDIS_DOC_ADD_ID.Click
        gsubHelp(Me, lblDIS_DOC_ADD_ID)
    End Sub

    Private Sub lblDIS_DOC_NAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDIS_DOC_NAME.Click
        gsubHelp(Me, lblDIS_DOC_NAME)
    End Sub

    Private Sub lblDIS_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDIS_ID.Click
        gsubHelp(Me, lblDIS_ID)
    End Sub

    Private Sub lblDIS_NOTE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDIS_NOTE_ID.Click
        gsubHelp(Me, lblDIS_NOTE_ID)
    End Sub

    Private Sub lblDOC_PCODE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDOC_PCODE.Click
        gsubHelp(Me, lblDOC_PCODE)
    End Sub

    Private Sub lblEMP_TYPE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEMP_TYPE.Click
        gsubHelp(Me, lblEMP_TYPE)
    End Sub

    Private Sub lblENF_AUTH_NOT_FRAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblENF_AUTH_NOT_FRAME.Click
        gsubHelp(Me, lblENF_AUTH_NOT_FRAME)
    End Sub

    Private Sub lblHOSP_DET_FRAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHOSP_DET_FRAME.Click
        gsubHelp(Me, lblHOSP_DET_FRAME)
    End Sub

    Private Sub lblPHONE_HOME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPHONE_HOME.Click

        gsubHelp(Me, lblPHONE_HOME)
    End Sub

    Private Sub lblPOST_CODE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPOST_CODE.Click
        gsubHelp(Me, lblPOST_CODE)
    End Sub

    Private Sub lblREFERENCE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblREFERENCE_ID.Click
        gsubHelp(Me, lblREFERENCE_ID)
    End Sub

    Private Sub lblSEX_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSEX_ID.Click
        gsubHelp(Me, lblSEX_ID)
    End Sub

    Private Sub lblSUB_INV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSUB_INV.Click
        gsubHelp(Me, lblSUB_INV)
    End Sub

    Private Sub lblTEL_NO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTEL_NO.Click
        gsubHelp(Me, lblTEL_NO)
    End Sub

    Private Sub lblALT_TEL_NO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblALT_TEL_NO.Click
        gsubHelp(Me, lblALT_TEL_NO)
    End Sub

    Private Sub lblEMAIL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEMAIL.Click
        gsubHelp(Me, lblEMAIL)
    End Sub

    Private Sub lblVISITOR_TEXT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVISITOR_TEXT.Click
        gsubHelp(Me, lblVISITOR_TEXT)
    End Sub

    Private Sub lblWHO_ADDRESS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWHO_ADDRESS.Click
        gsubHelp(Me, lblWHO_ADDRESS)
    End Sub

    Private Sub lblWHO_EMP_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWHO_EMP_ID.Click
        gsubHelp(Me, lblWHO_EMP_ID)
    End Sub

    Private Sub lblWHO_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWHO_ID.Click
        gsubHelp(Me, lblWHO_ID)
    End Sub

    Private Sub lblWHO_NAME_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWHO_NAME.Click
        gsubHelp(Me, lblWHO_NAME)
    End Sub

    Private Sub lblWHO_POST_CODE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWHO_POST_CODE.Click
        gsubHelp(Me, lblWHO_POST_CODE)
    End Sub

    Private Sub lblWORK_PCODE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblWORK_PCODE.Click
        gsubHelp(Me, lblWORK_PCODE)
    End Sub

    Private Sub lblINC_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblINC_DATE.Click
        gsubHelp(Me, lblINC_DATE)
    End Sub

    Private Sub lblPROCESS_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPROCESS_ID.Click
        gsubHelp(Me, lblPROCESS_ID)
    End Sub

    Private Sub lblINC_TYPE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblINC_TYPE_ID.Click
        gsubHelp(Me, lblINC_TYPE_ID)
    End Sub

    Private Sub lblLOC_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLOC_ID.Click
        gsubHelp(Me, lblLOC_ID)
    End Sub

    Private Sub lblDEPT_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDEPT_ID.Click
        gsubHelp(Me, lblDEPT_ID)
    End Sub

    Private Sub lblINJURY_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblINJURY_ID.Click
        gsubHelp(Me, lblINJURY_ID)
    End Sub

    Private Sub lblCAUSE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCAUSE_ID.Click
        gsubHelp(Me, lblCAUSE_ID)
    End Sub

    Private Sub lblCONT_CAUSE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCONT_CAUSE_ID.Click
        gsubHelp(Me, lblCONT_CAUSE_ID)
    End Sub

    Private Sub lblEAN_TELE_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblean_tele_date.Click
        gsubHelp(Me, lblean_tele_date)
    End Sub

    Private Sub lblF2508_SENT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblF2508_SENT.Click
        gsubHelp(Me, lblF2508_SENT)
    End Sub

    Private Sub lblSEVERITY_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSEVERITY_ID.Click
        gsubHelp(Me, lblSEVERITY_ID)
    End Sub

    Private Sub lblreported_emp_id_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblreported_emp_id.Click
        gsubHelp(Me, lblreported_emp_id)
    End Sub

    Private Sub lblREPORTED_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblreported_date.Click
        gsubHelp(Me, lblreported_date)
    End Sub

    Private Sub lblHOSP_REFERRED_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblhosp_referred_date.Click
        gsubHelp(Me, lblhosp_referred_date)
    End Sub

    Private Sub lblHOSP_ATT_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblhosp_att_date.Click
        gsubHelp(Me, lblhosp_att_date)
    End Sub

    Private Sub lblHOSP_TREATED_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblhosp_treated_date.Click
        gsubHelp(Me, lblhosp_treated_date)
    End Sub

    Private Sub lblABSENT_DAYS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblabsent_days.Click
        gsubHelp(Me, lblabsent_days)
    End Sub

    Private Sub lblRETURN_TO_WORK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRETURN_TO_WORK.Click
        gsubHelp(Me, lblRETURN_TO_WORK)
    End Sub

    Private Sub lblINS_CLAIM_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblins_claim_id.Click
        gsubHelp(Me, lblins_claim_id)
    End Sub

    Private Sub lblREVIEW_DATE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblREVIEW_DATE.Click
        gsubHelp(Me, lblREVIEW_DATE)
    End Sub

    Private Sub lblreported_by_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblreported_by.Click
        gsubHelp(Me, lblreported_by)
    End Sub

    Private Sub lblINC_CAT_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblINC_CAT_ID.Click
        gsubHelp(Me, lblINC_CAT_ID)
    End Sub

    Private Sub lblBODY_PARTS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBODY_PARTS.Click
        gsubHelp(Me, lblBODY_PARTS)
    End Sub

    Private Sub lblACC_NOTE_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblACC_NOTE_ID.Click
        gsubHelp(Me, lblACC_NOTE_ID)
    End Sub

    Private Sub lblCAP_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCAP_1.Click
        gsubHelp(Me, lblCAP_1)
    End Sub

    Private Sub lblCAP_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCAP_2.Click
        gsubHelp(Me, lblCAP_2)
    End Sub

    Private Sub lblREP_ALT_TEL_NO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblREP_ALT_TEL_NO.Click
        gsubHelp(Me, lblREP_ALT_TEL_NO)
    End Sub

    Private Sub lblREP_EMAIL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblREP_EMAIL.Click
        gsubHelp(Me, lblREP_EMAIL)
    End Sub

#End Region 'Control Events

#Region "Utility Functions"
    ''' <summary>
    ''' Carries no Handles clause, so it filters only the controls it is attached to with
    ''' AddHandler. Each key code goes through gfncNumeric, and a returned 0 means the key is
    ''' rejected.
    ''' </summary>
    Private Sub KeyPressHandlerForNumerics_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Asc gives the character code, which is narrowed to Short to match the form that
        ' gfncNumeric accepts and returns.
        Dim intKey As Short = Asc(e.KeyChar)
        intKey = gfncNumeric(intKey, 0, False, Nothing, "")
        ' The key is replaced by whatever gfncNumeric returned, so it can substitute a different
        ' character as well as accept or reject one.
        e.KeyChar = Chr(intKey)
        ' A zero result would otherwise put a null character into the box, so the keypress is
        ' marked handled and nothing is typed.
        If intKey = 0 Then
            e.Handled = True 'ignore the current keypress
        End If
    End Sub
#End Region 'Utility Functions

End Class
