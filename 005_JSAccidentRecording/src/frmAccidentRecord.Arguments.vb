' Sets up the accident record form when it opens, picking its mode and loading its data. A
' parameter lookup decides whether the form is linked to the student system, and a user-rights
' check decides whether it is enquiry only. In insert mode the form starts cleared with a new
' sequence key. If an employee ID is supplied, the form is prefilled from that employee's master
' record. In every other mode the stored record is read in one UpdateClass.Transaction call, and
' the same argument string it returns fills every control, the notes and the grids.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinExplorerBar
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.FormattingAndValidation
Imports Janus.Windows.GridEX
Imports GarraRia

Partial Public Class frmAccidentRecord
Inherits GarraRia.frmDrarovikMaint
    ''' <summary>
    ''' Runs once the form's arguments are known; the order of the steps below matters, because the
    ''' mode must be settled before controls are enabled, lists are filled or data is loaded.
    ''' </summary>
    Public Overrides Sub GetArguments(ByVal args As String)
        Dim strServer As String
        Dim strSQL As String
        Dim strWHO_ID As String
        Dim POST_ARG As String
        Dim PostSelection As String
        Dim objClass As Object = Nothing

        ' The flag is reset first so it is True only when the parameter below explicitly turns it
        ' on.
        mbolQLSIntegrated = False

        POST_ARG = "PNL"
        PostSelection = "ACCRECSTU"
        strServer = gGetParameter(String.Empty, POST_ARG, PostSelection)
        ' Concatenating with String.Empty turns a missing parameter into an empty string before
        ' Trim and UCase run.
        strServer = UCase(Trim(String.Empty & strServer))

        If Len(strServer) > 0 Then

            ' Only the first character counts, e.g. " yes " becomes "YES", then "Y", which sets
            ' the flag; "NO" gives "N" and an empty value skips the test, both leaving it False.
            strServer = Mid(strServer, 1, 1)

            If strServer = "Y" Then
                mbolQLSIntegrated = True
            End If
        End If

        txtSTUDENT_ID.Enabled = True
        txtEMP_ID.Enabled = True
        txtDIS_ID.Enabled = True
        txtREPORTED_EMP_ID.Enabled = True


        Entity = "PNLEMPACD"

        mbolUserEnquiryOnly = fncEnquiryOnly()

        ' An enquiry-only user is forced to mode "E" before DefaultFormMode runs; the mode that
        ' comes back then chooses between insert and load.
        If mbolUserEnquiryOnly Then Mode = "E"
        Mode = DefaultFormMode(Mode)
        If Mode = "I" Then
            ClearRecord(False)
            ' In insert mode the fields are cleared first and a new sequence key is taken, and the
            ' party-type combo stays editable only for new records.
            KeyValue = SEQ_ID()

            cboWHO_ID.Enabled = True
            cboWHO_ID.Focus()

        Else
            cboWHO_ID.Enabled = False
        End If

        ' Enquiry mode leaves the New buttons on the cost, action and witness grids as they were,
        ' so rows can be added only in insert or edit mode.
        If Mode <> "E" Then
            CostGridButtons.cmdNew.Enabled = True
            ActionGridButtons.cmdNew.Enabled = True
            WitnessGridButtons.cmdNew.Enabled = True
        End If

        ' The drop-down lists are filled before any SelectedValue is assigned below, so the stored
        ' codes have items to match.
        subPopulateDDLs()

        If Mode <> "I" Then
            ' mstrData serves as both request and reply: it holds MODE, ERRORS and SEQ_ID going
            ' in, and after Transaction the same string is read for every field.
            mstrData = String.Empty
            gsubAddArgument(mstrData, "MODE", "E")
            gsubAddArgument(mstrData, "ERRORS", "Y")
            gsubAddArgument(mstrData, "SEQ_ID", KeyValue)
            ' Single quotes in the key are doubled so the value stays a valid SQL string literal;
            ' the record's WHO_ID is read first and sent with the request.
            strSQL = "SELECT WHO_ID FROM PNLEMPACD WHERE SEQ_ID = '" & Replace(KeyValue, "'", "''") & "'"
            strWHO_ID = gfncGetDataItemFromSQL(strSQL)

            gsubAddArgument(mstrData, "WHO_ID", strWHO_ID)

            If UpdateClass.Transaction(mstrData) Then
                subPopulateBodyParts()

                ' The party type is selected before subSetupScreen runs, so screen setup sees the
                ' loaded record's type rather than a default.
                cboWHO_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "WHO_ID"))

                subSetupScreen()

                mstrEMP_ID = RTrim(gfncGetArgument(mstrData, "EMP_ID"))
                txtEMP_ID.Text = mstrEMP_ID

                mstrSTUDENT_ID = RTrim(gfncGetArgument(mstrData, "STUDENT_ID"))
                txtSTUDENT_ID.Text = mstrSTUDENT_ID

                mstrADD_ID = RTrim(gfncGetArgument(mstrData, "ADD_ID"))
                txtNAME.Text = RTrim(gfncGetArgument(mstrData, "NAME"))
                txtadd1.Text = RTrim(gfncGetArgument(mstrData, "ADD_1"))
                txtadd2.Text = RTrim(gfncGetArgument(mstrData, "ADD_2"))
                txtadd3.Text = RTrim(gfncGetArgument(mstrData, "ADD_3"))
                txtadd4.Text = RTrim(gfncGetArgument(mstrData, "ADD_4"))
                txtadd5.Text = RTrim(gfncGetArgument(mstrData, "ADD_5"))
                txtpcode.Text = RTrim(gfncGetArgument(mstrData, "POST_CODE"))
                txtTEL_NO.Text = RTrim(gfncGetArgument(mstrData, "PHONE_HOME"))
                txtALT_TEL_NO.Text = RTrim(gfncGetArgument(mstrData, "PHONE_OFFICE"))
                dtpDATE_BIRTH.Text = RTrim(gfncGetArgument(mstrData, "DATE_BIRTH"))
                txtEMAIL.Text = RTrim(gfncGetArgument(mstrData, "EMAIL"))
                txtREFERENCE_ID.Text = RTrim(gfncGetArgument(mstrData, "REFERENCE_ID"))
                dtpINC_DATE.Text = RTrim(gfncGetArgument(mstrData, "INC_DATE"))
                txtINC_TIME.Text = RTrim(gfncGetArgument(mstrData, "INC_TIME"))
                cboPROCESS_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "PROCESS_ID"))
                cboINC_TYPE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "INC_TYPE_ID"))
                cboLOC_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "LOC_ID"))
                cboDEPT_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "DEPT_ID"))
                cboSUBSTANCE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "SUBSTANCE_ID"))
                ' The substance checkbox is derived rather than stored: it is ticked only when a
                ' substance code was loaded into the combo.
                cbxSubstance.Checked = (cboSUBSTANCE_ID.SelectedValue <> String.Empty)
                cboINJURY_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "INJURY_ID"))
                cboCAUSE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "CAUSE_ID"))
                cboCONT_CAUSE_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "CONT_CAUSE_ID"))
                dtpean_tele_date.Text = RTrim(gfncGetArgument(mstrData, "EAN_TELE_DATE"))
                txtEAN_TELE_TIME.Text = RTrim(gfncGetArgument(mstrData, "EAN_TELE_TIME"))
                dtpf2508_sent.Text = RTrim(gfncGetArgument(mstrData, "F2508_SENT"))
                cboSEVERITY_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "SEVERITY_ID"))
                dtpreported_date.Text = RTrim(gfncGetArgument(mstrData, "REPORTED_DATE"))
                txtreported_by.Text = RTrim(gfncGetArgument(mstrData, "REPORTED_BY"))

                txtREPORTED_EMP_ID.Text = RTrim(gfncGetArgument(mstrData, "REPORTED_EMP_ID"))
                txtadd_1.Text = RTrim(gfncGetArgument(mstrData, "REP_ADD_1"))
                txtadd_2.Text = RTrim(gfncGetArgument(mstrData, "REP_ADD_2"))
                txtadd_3.Text = RTrim(gfncGetArgument(mstrData, "REP_ADD_3"))
                txtadd_4.Text = RTrim(gfncGetArgument(mstrData, "REP_ADD_4"))
                txtadd_5.Text = RTrim(gfncGetArgument(mstrData, "REP_ADD_5"))
                txtPOST_CODE.Text = RTrim(gfncGetArgument(mstrData, "REP_PCODE"))
                txtPHONE_HOME.Text = RTrim(gfncGetArgument(mstrData, "REP_TEL_NO"))
                txtREP_ALT_TEL_NO.Text = RTrim(gfncGetArgument(mstrData, "REP_ALT_TEL_NO"))
                txtREP_EMAIL.Text = RTrim(gfncGetArgument(mstrData, "REP_EMAIL"))

                ' The yes/no flags go through gfncDBToBoolean to become checkbox states, while
                ' each paired date is loaded whether or not its flag is set.
                cbxhosp_referred_yn.Checked = gfncDBToBoolean(RTrim(gfncGetArgument(mstrData, "HOSP_REFERRED_YN")))
                dtphosp_referred_date.Text = RTrim(gfncGetArgument(mstrData, "HOSP_REFERRED_DATE"))
                cbxhosp_att_yn.Checked = gfncDBToBoolean(RTrim(gfncGetArgument(mstrData, "HOSP_ATT_YN")))
                dtphosp_att_date.Text = RTrim(gfncGetArgument(mstrData, "HOSP_ATT_DATE"))
                cbxhosp_treated_yn.Checked = gfncDBToBoolean(RTrim(gfncGetArgument(mstrData, "HOSP_TREATED_YN")))
                dtphosp_treated_date.Text = RTrim(gfncGetArgument(mstrData, "HOSP_TREATED_DATE"))
                cbxabsent_yn.Checked = gfncDBToBoolean(RTrim(gfncGetArgument(mstrData, "ABSENT_YN")))
                txtabsent_days.Text = RTrim(gfncGetArgument(mstrData, "ABSENT_DAYS"))
                dtpreturn_to_work.Text = RTrim(gfncGetArgument(mstrData, "RETURN_TO_WORK"))
                cboins_claim_id.SelectedValue = RTrim(gfncGetArgument(mstrData, "INS_CLAIM_ID"))
                dtpREVIEW_DATE.Text = RTrim(gfncGetArgument(mstrData, "REVIEW_DATE"))
                mstrACC_NOTE_ID = RTrim(gfncGetArgument(mstrData, "ACC_NOTE_ID"))
                ' Only the note IDs are kept in fields; the text boxes show the note titles looked
                ' up from them.
                txtACC_NOTE_ID.Text = fncNoteTitle(mstrACC_NOTE_ID)
                txtVISITOR_TEXT.Text = RTrim(gfncGetArgument(mstrData, "VISITOR_TEXT"))
                cboinc_cat_id.SelectedValue = RTrim(gfncGetArgument(mstrData, "INC_CAT_ID"))

                ddlEMP_TYPE.SelectedValue = RTrim(gfncGetArgument(mstrData, "EMP_TYPE"))
                txtWORK_ADD_1.Text = RTrim(gfncGetArgument(mstrData, "WORK_ADD_1"))
                txtWORK_ADD_2.Text = RTrim(gfncGetArgument(mstrData, "WORK_ADD_2"))
                txtWORK_ADD_3.Text = RTrim(gfncGetArgument(mstrData, "WORK_ADD_3"))
                txtWORK_ADD_4.Text = RTrim(gfncGetArgument(mstrData, "WORK_ADD_4"))
                txtWORK_ADD_5.Text = RTrim(gfncGetArgument(mstrData, "WORK_ADD_5"))
                txtWORK_PCODE.Text = RTrim(gfncGetArgument(mstrData, "WORK_PCODE"))
                txtALT_BUS_TYPE.Text = RTrim(gfncGetArgument(mstrData, "ALT_BUS_TYPE"))

                ddlSEX_ID.SelectedValue = RTrim(gfncGetArgument(mstrData, "SEX_ID"))
                txtDIS_ID.Text = RTrim(gfncGetArgument(mstrData, "DIS_ID"))

                dtpDIS_DATE_DIAG.Text = RTrim(gfncGetArgument(mstrData, "DIS_DATE_DIAG"))
                txtDOC_NAME.Text = RTrim(gfncGetArgument(mstrData, "DOC_NAME"))
                txtDOC_ADD_1.Text = RTrim(gfncGetArgument(mstrData, "DOC_ADD_1"))
                txtDOC_ADD_2.Text = RTrim(gfncGetArgument(mstrData, "DOC_ADD_2"))
                txtDOC_ADD_3.Text = RTrim(gfncGetArgument(mstrData, "DOC_ADD_3"))
                txtDOC_ADD_4.Text = RTrim(gfncGetArgument(mstrData, "DOC_ADD_4"))
                txtDOC_ADD_5.Text = RTrim(gfncGetArgument(mstrData, "DOC_ADD_5"))
                txtDOC_PCODE.Text = RTrim(gfncGetArgument(mstrData, "DOC_PCODE"))

                mstrDIS_NOTE_ID = RTrim(gfncGetArgument(mstrData, "DIS_NOTE_ID"))
                txtDIS_NOTE_ID.Text = fncNoteTitle(mstrDIS_NOTE_ID)
                mstrWORK_ADD_ID = RTrim(gfncGetArgument(mstrData, "WORK_ADD_ID"))
                mstrDOC_ADD_ID = RTrim(gfncGetArgument(mstrData, "DOC_ADD_ID"))

                ' The grids are filled last, once the key and the header fields are in place.
                subPopulateGrids()

            Else
                ' If the transaction fails, error "001" is raised and no field or grid is filled.
                gsubError("001", True)
            End If

        Else

            ' In insert mode, if no employee ID is supplied, nothing is prefilled and the form
            ' stays as cleared by ClearRecord.
            mstrEMP_ID = EMP_ID()

            If mstrEMP_ID <> String.Empty Then
                txtEMP_ID.Text = mstrEMP_ID
                ' Party type "E" is selected before subSetupScreen, the same order used when
                ' loading a record.
                cboWHO_ID.SelectedValue = "E"

                subSetupScreen()

                ' Date of birth and email come from single-item lookups, while the name and home
                ' address come from the opened employee class below.
                dtpDATE_BIRTH.Text = gfncGetDataItem("PNLEMPMST", mstrEMP_ID, "DATE_BIRTH")
                txtEMAIL.Text = gfncGetDataItem("PNLEMPMST", mstrEMP_ID, "EMAIL_ADD")

                If gfncOpenClass("PNLEMPMST", objClass) Then
                    With objClass
                        txtNAME.Text = .GetDataItem(mstrEMP_ID, "KNOWNAS")
                        txtadd1.Text = .GetDataItem(mstrEMP_ID, "HOME_ADD_1")
                        txtadd2.Text = .GetDataItem(mstrEMP_ID, "HOME_ADD_2")
                        txtadd3.Text = .GetDataItem(mstrEMP_ID, "HOME_ADD_3")
                        txtadd4.Text = .GetDataItem(mstrEMP_ID, "HOME_ADD_4")
                        txtadd5.Text = .GetDataItem(mstrEMP_ID, "HOME_ADD_5")
                        txtpcode.Text = .GetDataItem(mstrEMP_ID, "HOME_POST_CODE")
                        txtTEL_NO.Text = .GetDataItem(mstrEMP_ID, "HOME_PHONE_HOME")
                        txtALT_TEL_NO.Text = .GetDataItem(mstrEMP_ID, "HOME_PHONE_OFFICE")
                    End With
                End If
                ' The class reference is released whether or not opening it succeeded.
                objClass = Nothing
            End If
        End If

    End Sub

End Class
