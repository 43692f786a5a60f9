' Supplies the form's record handling: building the field list sent on amend, emptying the input
' controls, loading the drop-down lists, keeping a body-part list in step with its
' marrBODY_PART_ID collection, and routing grid-button clicks. AmendRecord reads the controls into
' mstrData, picking person fields or reporter fields based on cboWHO_ID and txtREPORTED_EMP_ID,
' and packs the body-part list into one delimited string. ClearRecord empties the same controls
' and by default calls subPopulateDDLs to reload the lookups. subAddItem and subDeleteItem change
' marrBODY_PART_ID only while lstBODY_PART_ID is unbound or about to be rebound, so the list
' always shows the collection's current contents.
Imports GarraRia


Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Passes each field to gsubAddArgument as a key and a value, together with mstrData. mstrData
    ''' is never reset here, so whatever it holds on entry stays with the caller. Some keys are sent
    ''' only conditionally: the person fields, the reporter fields and BODY_PARTS.
    ''' </summary>
    Private Sub AmendRecord()
        ' Create input string for call to BusinessObject
        If cboWHO_ID.SelectedValue <> "E" Then
            gsubAddArgument(mstrData, "NAME", txtNAME.Text)
            gsubAddArgument(mstrData, "ADD_1", txtadd1.Text)
            gsubAddArgument(mstrData, "ADD_2", txtadd2.Text)
            gsubAddArgument(mstrData, "ADD_3", txtadd3.Text)
            gsubAddArgument(mstrData, "ADD_4", txtadd4.Text)
            gsubAddArgument(mstrData, "ADD_5", txtadd5.Text)
            gsubAddArgument(mstrData, "POST_CODE", txtpcode.Text)
            gsubAddArgument(mstrData, "PHONE_HOME", txtTEL_NO.Text)
            gsubAddArgument(mstrData, "PHONE_OFFICE", txtALT_TEL_NO.Text)
            gsubAddArgument(mstrData, "EMAIL", txtEMAIL.Text)
        End If

        gsubAddArgument(mstrData, "REFERENCE_ID", txtREFERENCE_ID.Text)
        ' Dates are sent as each picker's displayed Text, not as a parsed date value, so their
        ' format follows the control.
        gsubAddArgument(mstrData, "INC_DATE", dtpINC_DATE.Text)
        gsubAddArgument(mstrData, "INC_TIME", txtINC_TIME.Text)
        gsubAddArgument(mstrData, "PROCESS_ID", CStr(cboPROCESS_ID.SelectedValue))
        gsubAddArgument(mstrData, "INC_TYPE_ID", CStr(cboINC_TYPE_ID.SelectedValue))
        gsubAddArgument(mstrData, "LOC_ID", CStr(cboLOC_ID.SelectedValue))
        gsubAddArgument(mstrData, "DEPT_ID", CStr(cboDEPT_ID.SelectedValue))
        gsubAddArgument(mstrData, "SUBSTANCE_ID", CStr(cboSUBSTANCE_ID.SelectedValue))
        gsubAddArgument(mstrData, "INJURY_ID", CStr(cboINJURY_ID.SelectedValue))
        gsubAddArgument(mstrData, "CAUSE_ID", CStr(cboCAUSE_ID.SelectedValue))
        gsubAddArgument(mstrData, "CONT_CAUSE_ID", CStr(cboCONT_CAUSE_ID.SelectedValue))
        gsubAddArgument(mstrData, "EAN_TELE_DATE", dtpean_tele_date.Text)
        gsubAddArgument(mstrData, "EAN_TELE_TIME", txtEAN_TELE_TIME.Text)
        gsubAddArgument(mstrData, "F2508_SENT", dtpf2508_sent.Text)
        gsubAddArgument(mstrData, "SEVERITY_ID", CStr(cboSEVERITY_ID.SelectedValue))

        gsubAddArgument(mstrData, "VISITOR_TEXT", txtVISITOR_TEXT.Text)
        gsubAddArgument(mstrData, "DATE_BIRTH", dtpDATE_BIRTH.Text)

        ' Each hospital flag goes through gfncCheckBoxToDB. Its date is sent only when the box is
        ' ticked, and an unticked box sends an empty date, so the key is always present even if
        ' the picker still shows a value.
        gsubAddArgument(mstrData, "HOSP_REFERRED_YN", gfncCheckBoxToDB(cbxhosp_referred_yn.Checked))
        If cbxhosp_referred_yn.Checked = True Then
            gsubAddArgument(mstrData, "HOSP_REFERRED_DATE", dtphosp_referred_date.Text)
        Else
            gsubAddArgument(mstrData, "HOSP_REFERRED_DATE", String.Empty)
        End If

        gsubAddArgument(mstrData, "HOSP_ATT_YN", gfncCheckBoxToDB(cbxhosp_att_yn.Checked))
        If cbxhosp_att_yn.Checked = True Then
            gsubAddArgument(mstrData, "HOSP_ATT_DATE", dtphosp_att_date.Text)
        Else
            gsubAddArgument(mstrData, "HOSP_ATT_DATE", String.Empty)
        End If

        gsubAddArgument(mstrData, "HOSP_TREATED_YN", gfncCheckBoxToDB(cbxhosp_treated_yn.Checked))
        If cbxhosp_treated_yn.Checked = True Then
            gsubAddArgument(mstrData, "HOSP_TREATED_DATE", dtphosp_treated_date.Text)
        Else
            gsubAddArgument(mstrData, "HOSP_TREATED_DATE", String.Empty)
        End If

        ' When absence is ticked, the days text is trimmed, and String.Empty & ... turns a Nothing
        ' Text into an empty string before Trim. When it is unticked, "0" days and an empty return
        ' date are sent.
        gsubAddArgument(mstrData, "ABSENT_YN", gfncCheckBoxToDB(cbxabsent_yn.Checked))
        If cbxabsent_yn.Checked = True Then
            gsubAddArgument(mstrData, "ABSENT_DAYS", Trim(String.Empty & txtabsent_days.Text))
            gsubAddArgument(mstrData, "RETURN_TO_WORK", dtpreturn_to_work.Text)
        Else
            gsubAddArgument(mstrData, "ABSENT_DAYS", CStr(0))
            gsubAddArgument(mstrData, "RETURN_TO_WORK", String.Empty)
        End If

        gsubAddArgument(mstrData, "INS_CLAIM_ID", CStr(cboins_claim_id.SelectedValue))
        gsubAddArgument(mstrData, "REVIEW_DATE", dtpREVIEW_DATE.Text)
        gsubAddArgument(mstrData, "INC_CAT_ID", CStr(cboinc_cat_id.SelectedValue))
        gsubAddArgument(mstrData, "REPORTED_DATE", dtpreported_date.Text)
        gsubAddArgument(mstrData, "REPORTED_BY", txtreported_by.Text)

        ' A non-empty employee id sends only REPORTED_EMP_ID; otherwise the free-text reporter
        ' address and contact fields are sent instead. Text made only of spaces still counts as
        ' non-empty here.
        If txtREPORTED_EMP_ID.Text <> String.Empty Then
            gsubAddArgument(mstrData, "REPORTED_EMP_ID", txtREPORTED_EMP_ID.Text)
        Else
            gsubAddArgument(mstrData, "REP_ADD_1", txtadd_1.Text)
            gsubAddArgument(mstrData, "REP_ADD_2", txtadd_2.Text)
            gsubAddArgument(mstrData, "REP_ADD_3", txtadd_3.Text)
            gsubAddArgument(mstrData, "REP_ADD_4", txtadd_4.Text)
            gsubAddArgument(mstrData, "REP_ADD_5", txtadd_5.Text)
            gsubAddArgument(mstrData, "REP_PCODE", txtPOST_CODE.Text)
            gsubAddArgument(mstrData, "REP_TEL_NO", txtPHONE_HOME.Text)
            gsubAddArgument(mstrData, "REP_ALT_TEL_NO", txtREP_ALT_TEL_NO.Text)
            gsubAddArgument(mstrData, "REP_EMAIL", txtREP_EMAIL.Text)
        End If

        gsubAddArgument(mstrData, "ACC_NOTE_ID", mstrACC_NOTE_ID)

        ' Each row is selected in turn so SelectedValue can be read from it. This moves the list's
        ' selection as a side effect, and the last row is left selected. Rows with an empty value
        ' are skipped.
        Dim strValues As String = String.Empty
        For index As Integer = 0 To lstBODY_PART_ID.Items.Count - 1
            lstBODY_PART_ID.SelectedIndex = index
            If lstBODY_PART_ID.SelectedValue <> String.Empty Then
                strValues = strValues & lstBODY_PART_ID.SelectedValue & "-!-"
            End If
        Next
        ' Example: keys "12" and "7" build "12-!-7-!-", which is 9 characters. Mid keeps the first
        ' 9 - 3 = 6 characters, giving "12-!-7". If no row has a value, BODY_PARTS is not sent at
        ' all.
        If strValues <> String.Empty Then
            'Remove the last separator
            strValues = Mid(strValues, 1, Len(strValues) - Len("-!-"))
            gsubAddArgument(mstrData, "BODY_PARTS", strValues)
        End If
        gsubAddArgument(mstrData, "EMP_TYPE", CStr(ddlEMP_TYPE.SelectedValue))

        ' The address and note ids come from the fields mstrWORK_ADD_ID, mstrDOC_ADD_ID,
        ' mstrACC_NOTE_ID and mstrDIS_NOTE_ID, not from controls. Of these, ClearRecord resets
        ' only mstrDIS_NOTE_ID.
        gsubAddArgument(mstrData, "WORK_ADD_ID", mstrWORK_ADD_ID)
        gsubAddArgument(mstrData, "WORK_ADD_1", txtWORK_ADD_1.Text)
        gsubAddArgument(mstrData, "WORK_ADD_2", txtWORK_ADD_2.Text)
        gsubAddArgument(mstrData, "WORK_ADD_3", txtWORK_ADD_3.Text)
        gsubAddArgument(mstrData, "WORK_ADD_4", txtWORK_ADD_4.Text)
        gsubAddArgument(mstrData, "WORK_ADD_5", txtWORK_ADD_5.Text)
        gsubAddArgument(mstrData, "WORK_PCODE", txtWORK_PCODE.Text)
        gsubAddArgument(mstrData, "ALT_BUS_TYPE", txtALT_BUS_TYPE.Text)


        gsubAddArgument(mstrData, "SEX_ID", CStr(ddlSEX_ID.SelectedValue))
        gsubAddArgument(mstrData, "DIS_ID", txtDIS_ID.Text)
        gsubAddArgument(mstrData, "DIS_DATE_DIAG", dtpDIS_DATE_DIAG.Text)

        gsubAddArgument(mstrData, "DOC_ADD_ID", mstrDOC_ADD_ID)
        gsubAddArgument(mstrData, "DOC_NAME", txtDOC_NAME.Text)
        gsubAddArgument(mstrData, "DOC_ADD_1", txtDOC_ADD_1.Text)
        gsubAddArgument(mstrData, "DOC_ADD_2", txtDOC_ADD_2.Text)
        gsubAddArgument(mstrData, "DOC_ADD_3", txtDOC_ADD_3.Text)
        gsubAddArgument(mstrData, "DOC_ADD_4", txtDOC_ADD_4.Text)
        gsubAddArgument(mstrData, "DOC_ADD_5", txtDOC_ADD_5.Text)
        gsubAddArgument(mstrData, "DOC_PCODE", txtDOC_PCODE.Text)
        gsubAddArgument(mstrData, "DIS_NOTE_ID", mstrDIS_NOTE_ID)

    End Sub


    ''' <summary>
    ''' cboWHO_ID gets two fixed choices from an inline "key=label" string split on ";". Each of the
    ''' other lists is loaded by gsubPopulateDDL from its own lookup code, with the form's current
    ''' Mode passed through.
    ''' </summary>
    Private Sub subPopulateDDLs()
        gsubPopulateDDLFromArray(cboWHO_ID, gfncCreateArray("E=Employee;V=Visitor", ";"), True, False, "")
        gsubPopulateDDL(cboPROCESS_ID, "PNLACCPRO", "", True, True, "", Mode)
        gsubPopulateDDL(cboINC_TYPE_ID, "PNLACCTYP", "", True, True, "", Mode)


        gsubPopulateDDL(cboLOC_ID, "PNLLOCS", "", True, True, "", Mode)
        gsubPopulateDDL(cboDEPT_ID, "PNLDEPT", "", True, True, "", Mode)
        gsubPopulateDDL(cboSUBSTANCE_ID, "PNLACCSUB", "", True, True, "", Mode)
        gsubPopulateDDL(cboINJURY_ID, "PNLACCINJ", "", True, True, "", Mode)
        gsubPopulateDDL(cboCAUSE_ID, "PNLACCCAU", "", True, True, "", Mode)
        gsubPopulateDDL(cboCONT_CAUSE_ID, "PNLACCCCA", "", True, True, "", Mode)
        gsubPopulateDDL(cboSEVERITY_ID, "PNLACCSEV", "", True, True, "", Mode)
        gsubPopulateDDL(cboins_claim_id, "PNLACCCCM", "", True, True, "", Mode)
        gsubPopulateDDL(cboinc_cat_id, "PNLACCCAT", "", True, True, "", Mode)
        gsubPopulateDDL(cboBODY_PART_ID, "PNLACCABP", "", True, True, "", Mode)
        gsubPopulateDDL(ddlEMP_TYPE, "PNLEMPACD", String.Empty, True, True, "", Mode)
        gsubPopulateDDL(ddlSEX_ID, "PNLSEX", String.Empty, True, True, "", Mode)
    End Sub

    ''' <summary>
    ''' Resets KeyValue and the data-entry controls to empty or unticked. The combo boxes are not
    ''' cleared one by one; they are reset only through the reload at the end. Pass False for
    ''' bolRefreshDDLs to keep the lists as they are loaded now.
    ''' </summary>
    Private Sub ClearRecord(Optional ByVal bolRefreshDDLs As Boolean = True)
        KeyValue = String.Empty
        txtEMP_ID.Text = String.Empty
        txtSTUDENT_ID.Text = String.Empty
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


        txtREFERENCE_ID.Text = String.Empty
        dtpINC_DATE.Text = String.Empty
        txtINC_TIME.Text = String.Empty

        dtpean_tele_date.Text = String.Empty
        txtEAN_TELE_TIME.Text = String.Empty
        dtpf2508_sent.Text = String.Empty
        txtreported_by.Text = String.Empty
        dtpreported_date.Text = String.Empty
        txtREPORTED_EMP_ID.Text = String.Empty
        cbxhosp_referred_yn.Checked = False
        dtphosp_referred_date.Text = String.Empty
        cbxhosp_att_yn.Checked = False
        dtphosp_att_date.Text = String.Empty
        cbxhosp_treated_yn.Checked = False
        dtphosp_treated_date.Text = String.Empty
        cbxabsent_yn.Checked = False
        txtabsent_days.Text = String.Empty
        dtpreturn_to_work.Text = String.Empty

        dtpREVIEW_DATE.Text = String.Empty
        txtadd_1.Text = String.Empty
        txtadd_2.Text = String.Empty
        txtadd_3.Text = String.Empty
        txtadd_4.Text = String.Empty
        txtadd_5.Text = String.Empty
        txtPOST_CODE.Text = String.Empty
        txtPHONE_HOME.Text = String.Empty
        txtREP_ALT_TEL_NO.Text = String.Empty
        txtREP_EMAIL.Text = String.Empty

        'acc note
        txtNAME.Text = String.Empty
        txtVISITOR_TEXT.Text = String.Empty

        ' The list is unbound and marrBODY_PART_ID is cleared with it, so no old body parts
        ' return on the next add.
        lstBODY_PART_ID.DataSource = Nothing
        marrBODY_PART_ID.Clear()
        lstBODY_PART_ID.Items.Clear()
        ' Only these two drop-downs are reset by value here; the cbo lists depend on
        ' subPopulateDDLs below.
        ddlEMP_TYPE.SelectedValue = String.Empty

        txtWORK_ADD_1.Text = String.Empty
        txtWORK_ADD_2.Text = String.Empty
        txtWORK_ADD_3.Text = String.Empty
        txtWORK_ADD_4.Text = String.Empty
        txtWORK_ADD_5.Text = String.Empty
        txtWORK_PCODE.Text = String.Empty
        txtALT_BUS_TYPE.Text = String.Empty

        ddlSEX_ID.SelectedValue = String.Empty
        'Dr Details
        txtDIS_ID.Text = String.Empty
        dtpDIS_DATE_DIAG.Text = String.Empty

        txtDOC_NAME.Text = String.Empty
        txtDOC_ADD_1.Text = String.Empty
        txtDOC_ADD_2.Text = String.Empty
        txtDOC_ADD_3.Text = String.Empty
        txtDOC_ADD_4.Text = String.Empty
        txtDOC_ADD_5.Text = String.Empty
        txtDOC_PCODE.Text = String.Empty
        mstrDIS_NOTE_ID = String.Empty
        txtDIS_NOTE_ID.Text = String.Empty

        ' The reload runs last, after every field has been emptied. With the default argument,
        ' every call to ClearRecord repeats all the lookup loads.
        If bolRefreshDDLs = True Then
            subPopulateDDLs()
        End If

    End Sub

    ''' <summary>
    ''' A row whose WHO_ID is "V" enables Edit whenever the user is not enquiry-only and Mode is
    ''' neither "E" nor "D". This holds even when mbolQLSIntegrated is set. VB's And evaluates every
    ''' operand, so GetValue is always called.
    ''' </summary>
    Private Sub gexWitness_Click() Handles gexWitness.Click
        If gexWitness.GetValue("WHO_ID") = "V" And _
            mbolUserEnquiryOnly = False And _
            Mode <> "E" And _
            Mode <> "D" Then
            WitnessGridButtons.cmdEdit.Enabled = True
        Else
            ' For every other row the QLS flag decides: integrated forms disable Edit, otherwise
            ' Edit is enabled only for a user who is not enquiry-only, outside modes "E" and "D".
            If mbolQLSIntegrated Then
                ' Don't allow users to change information in the witness grid
                WitnessGridButtons.cmdEdit.Enabled = False
            Else
                WitnessGridButtons.cmdEdit.Enabled = mbolUserEnquiryOnly = False And Mode <> "E" And Mode <> "D"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the combo's current choice to the body-part list unless an entry with the same display
    ''' text is already there. The duplicate scan selects each row to read its Text and keeps the
    ''' list disabled meanwhile. The loop does not stop at the first match, so the whole list is
    ''' always scanned.
    ''' </summary>
    Private Sub subAddItem()
        Dim intCount As Integer
        Dim blnFound As Boolean
        Dim strLabel As String

        If lstBODY_PART_ID.Items.Count > 0 Then
            blnFound = False
            lstBODY_PART_ID.Enabled = False
            For intCount = 0 To lstBODY_PART_ID.Items.Count - 1
                lstBODY_PART_ID.SelectedIndex = intCount
                If lstBODY_PART_ID.Text = cboBODY_PART_ID.Text Then
                    blnFound = True
                End If
            Next
            lstBODY_PART_ID.Enabled = True
            If blnFound Then
                Exit Sub
            End If
        End If
        ' An empty combo text raises gsubError and adds nothing. This check runs only after the
        ' duplicate scan.
        strLabel = cboBODY_PART_ID.Text
        If strLabel = String.Empty Then
            gsubError("No body part has been selected", True)
            Exit Sub
        End If
        ' The list is unbound before marrBODY_PART_ID changes and rebound afterwards, because the
        ' ArrayList sends its binding no notice of the added entry.
        lstBODY_PART_ID.DataSource = Nothing
        ' The key is the trimmed SelectedValue and the label is the combo text. DisplayMember and
        ' ValueMember below map these to the entry's Value and Key properties.
        marrBODY_PART_ID.Add(New EvriMex(
            Trim(cboBODY_PART_ID.SelectedValue), strLabel))
        lstBODY_PART_ID.DataSource = marrBODY_PART_ID
        lstBODY_PART_ID.DisplayMember = "Value"
        lstBODY_PART_ID.ValueMember = "Key"
        lstBODY_PART_ID.SelectedValue = "N"
    End Sub

    ''' <summary>
    ''' Removes the entry whose Key matches the list's selected value, then rebinds. Only the first
    ''' match is removed. The method returns straight after the removal because a For Each over an
    ''' ArrayList cannot go on once the collection has changed. An empty list exits at once.
    ''' </summary>
    Private Sub subDeleteItem()
        Dim strKey, strLabel As String
        If lstBODY_PART_ID.Items.Count = 0 Then
            Exit Sub
        End If
        ' Both sides are compared as strings, so an entry whose Key is 7 matches a selected value
        ' of "7".
        strKey = CStr(lstBODY_PART_ID.SelectedValue)
        strLabel = String.Empty
        For Each ListEntry As EvriMex In marrBODY_PART_ID
            If ListEntry.Key.ToString = strKey Then
                'Remove it from the queue...
                marrBODY_PART_ID.Remove(ListEntry)
                ' An ArrayList tells its binding of no removal: refreshed, the binding's position stays within the list.
                CType(lstBODY_PART_ID.BindingContext(marrBODY_PART_ID), CurrencyManager).Refresh()
                ' Now populate the list
                lstBODY_PART_ID.DataSource = Nothing
                ' Setting DataSource to Nothing first and then back to the collection makes the
                ' list re-read marrBODY_PART_ID after the removal.
                lstBODY_PART_ID.DataSource = marrBODY_PART_ID
                Exit Sub
            End If
        Next
    End Sub

#Region " Control Events "

    ''' <summary>
    ''' Event Handler for the Click event in the CostGridButtons control.
    ''' The Click event is equivalent to the NEW, EDIT, DELETE and UNDO buttons.
    ''' </summary>
    Private Sub CostGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles CostGridButtons.ButtonClick

        ' Each button maps to the shared sub for the grid named "Costs". Undo calls subView for
        ' that grid, and any other ButtonClicked value does nothing.
        Select Case WhatWasClicked
            Case DrarovikGridButtons.ButtonClicked.NewClicked
                subNew("Costs")
            Case DrarovikGridButtons.ButtonClicked.EditClicked
                subEdit("Costs")
            Case DrarovikGridButtons.ButtonClicked.DeleteClicked
                subDelete("Costs")
            Case DrarovikGridButtons.ButtonClicked.UndoClicked
                subView("Costs")
        End Select

    End Sub
    ''' <summary>
    ''' Dispatches the same way as the cost grid, but with the grid name "Actions". Undo again goes
    ''' to subView, and any other value is ignored.
    ''' </summary>
    Private Sub ActionGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles ActionGridButtons.ButtonClick

        Select Case WhatWasClicked
            Case DrarovikGridButtons.ButtonClicked.NewClicked
                subNew("Actions")
            Case DrarovikGridButtons.ButtonClicked.EditClicked
                subEdit("Actions")
            Case DrarovikGridButtons.ButtonClicked.DeleteClicked
                subDelete("Actions")
            Case DrarovikGridButtons.ButtonClicked.UndoClicked
                subView("Actions")
        End Select

    End Sub
#End Region

End Class
