' Drives the cost, action and witness grids of the accident record form, checks its required
' fields, and fills person details from ID lookups. A grid button click goes through subNew,
' subEdit, subDelete or subView to subCallForm. That reads the hidden SEQ_ID of the selected row
' and launches a separate maintenance form; subDisplayGrid then requeries the child table for the
' current KeyValue and rebinds the grid. Every grid refresh ends in subSetupGridButtons, which
' sets the buttons from the form Mode and each grid's row count. Leaving or changing the employee
' ID, or leaving the student ID, fills the name, address, phone and birth date fields.
Imports GarraRia

Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    Private Sub WitnessGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles WitnessGridButtons.ButtonClick


        ' Routes each witness grid button to the shared handler for that action, with the source
        ' fixed to "Witnesses" so it picks frmMPNL413, the witness grid and the PNLEMPACW table.
        Select Case WhatWasClicked
            Case DrarovikGridButtons.ButtonClicked.NewClicked
                subNew("Witnesses")

            Case DrarovikGridButtons.ButtonClicked.EditClicked
                subEdit("Witnesses")

            Case DrarovikGridButtons.ButtonClicked.DeleteClicked
                subDelete("Witnesses")

            Case DrarovikGridButtons.ButtonClicked.ViewClicked
                subView("Witnesses")

        End Select
    End Sub

    '----------------------------------------------------------------------------------------
    ' Call the off-standard form.  If the accident code has not yet been allocated 
    ' (i.e. we are in New mode), then use the entry in the key field to call the form.
    '----------------------------------------------------------------------------------------
    Private Sub subCallForm(ByVal strFormName As String, ByVal strGrid As String, ByVal strMode As String, Optional ByVal ACC_SEQ_ID As String = "")

        Dim blnNoKeys As Boolean = False
        Dim strSeqID As String = String.Empty
        Dim strAccSeqID As String

        ' Only a small selection of modes are valid for these 
        ' off-standard forms
        '
        If strMode <> "I" And strMode <> "A" And strMode <> "D" Then strMode = "E"

        ' An empty ACC_SEQ_ID falls back to mstrCODE_ID, so callers that pass no key still send
        ' the form-level code.
        If ACC_SEQ_ID = String.Empty Then
            strAccSeqID = mstrCODE_ID
        Else
            strAccSeqID = ACC_SEQ_ID
        End If

        ' Insert mode needs no existing row, so only the other modes read the selected row's
        ' SEQ_ID. The grid name is compared after UCase, so "gexCost" and "GEXCOST" both match.
        If strMode <> "I" Then
            If UCase(strGrid) = "GEXCOST" Then
                strSeqID = gfncColumnValue(gexCost, "SEQ_ID")
            ElseIf UCase(strGrid) = "GEXACTIONS" Then
                strSeqID = gfncColumnValue(gexAction, "SEQ_ID")
            ElseIf UCase(strGrid) = "GEXWITNESSES" Then
                strSeqID = gfncColumnValue(gexWitness, "SEQ_ID")
            End If

            ' Both keys are trimmed before the empty check, so a key of only spaces counts as
            ' missing.
            strSeqID = Trim(strSeqID)
            strAccSeqID = Trim(strAccSeqID)

            ' If either key is missing, or the grid name matches none of the three, the launch is
            ' skipped. For example, Edit with no selected row gives an empty SEQ_ID, and nothing
            ' opens.
            If strAccSeqID = String.Empty OrElse strSeqID = String.Empty Then
                blnNoKeys = True
            End If

        End If

        'Call the off-standard form
        '
        If strFormName <> String.Empty AndAlso Not blnNoKeys Then
            gsubLaunch(strFormName, 3, strMode, strSeqID, strAccSeqID, "", "", "", "", "", "")
        End If

    End Sub
    '-------------------------------------------------------------------------------
    ' Purpose: Call a form when new has been selected
    ' Date   :24/06/2003
    '-------------------------------------------------------------------------------

    Private Sub subNew(ByVal strSource As String)

        ' Each source pairs a launch form with its grid and table; a source other than Costs,
        ' Actions or Witnesses does nothing. The grid is redisplayed after the call so it shows
        ' whatever the launched form saved.
        If strSource = "Costs" Then

            subCallForm("frmMPNL402", "gexCost", "I", MyBase.KeyValue)
            subDisplayGrid(gexCost, "PNLEMPACT")

        ElseIf strSource = "Actions" Then

            subCallForm("frmMPNL403", "gexAction", "I", MyBase.KeyValue)
            subDisplayGrid(gexAction, "PNLEMPAAT")

        ElseIf strSource = "Witnesses" Then

            subCallForm("frmMPNL413", "gexAction", "I", MyBase.KeyValue)
            subDisplayGrid(gexWitness, "PNLEMPACW")

        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' Purpose: Call a form when delete has been selected
    ' Date   :24/06/2003
    '-------------------------------------------------------------------------------
    Private Sub subDelete(ByVal strSource As String)

        ' Delete passes D mode, so subCallForm needs a selected row with a non-blank SEQ_ID before
        ' it launches anything; the grid is requeried afterwards.
        If strSource = "Costs" Then

            subCallForm("frmMPNL402", "gexCost", "D", MyBase.KeyValue)
            subDisplayGrid(gexCost, "PNLEMPACT")

        ElseIf strSource = "Actions" Then

            subCallForm("frmMPNL403", "gexActions", "D", MyBase.KeyValue)
            subDisplayGrid(gexAction, "PNLEMPAAT")

        ElseIf strSource = "Witnesses" Then

            subCallForm("frmMPNL413", "gexWitnesses", "D", MyBase.KeyValue)
            subDisplayGrid(gexWitness, "PNLEMPACW")

        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' Purpose: Call forms when edit has been selected
    ' Date   :24/06/2003
    '-------------------------------------------------------------------------------
    Private Sub subEdit(ByVal strSource As String)

        ' Edit uses A mode, which also needs both keys, then refreshes the grid so changed rows
        ' appear.
        If strSource = "Costs" Then

            subCallForm("frmMPNL402", "gexCost", "A", MyBase.KeyValue)
            subDisplayGrid(gexCost, "PNLEMPACT")

        ElseIf strSource = "Actions" Then

            subCallForm("frmMPNL403", "gexActions", "A", MyBase.KeyValue)
            subDisplayGrid(gexAction, "PNLEMPAAT")

        ElseIf strSource = "Witnesses" Then

            subCallForm("frmMPNL413", "gexWitnesses", "A", MyBase.KeyValue)
            subDisplayGrid(gexWitness, "PNLEMPACW")

        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' Purpose: Call a forms when view has been selected
    ' Date   :24/06/2003
    '-------------------------------------------------------------------------------

    Private Sub subView(ByVal strSource As String)

        ' View uses E mode and, unlike the other actions, does not redisplay the grid afterwards.
        If strSource = "Costs" Then

            subCallForm("frmMPNL402", "gexCost", "E", MyBase.KeyValue)

        ElseIf strSource = "Actions" Then

            subCallForm("frmMPNL403", "gexActions", "E", MyBase.KeyValue)

        ElseIf strSource = "Witnesses" Then

            subCallForm("frmMPNL413", "gexWitnesses", "E", MyBase.KeyValue)

        End If

    End Sub

    '-------------------------------------------------------------------------------
    ' Purpose: Checks to see if all the fields are valid.
    ' Date   : 24/06/2003
    '-------------------------------------------------------------------------------
    Private Function ValidRecord() As Boolean

        Dim strError As String

        ' Checks run in this order and stop at the first failure, so the user sees one message at
        ' a time and the function returns False.
        If cboWHO_ID.Text = String.Empty Then
            strError = "Please select who was involved in the accident."
            gsubError(strError, True)
            Return (False)
        ElseIf txtNAME.Text = String.Empty Then
            strError = "No name has been entered."
            gsubError(strError, True)
            Return (False)

        ElseIf (cboWHO_ID.SelectedValue <> "E" And cboWHO_ID.SelectedValue <> "S") AndAlso dtpDATE_BIRTH.Text = String.Empty Then
            strError = "No Date of Birth has been entered."
            gsubError(strError, True)
            Return (False)

        ElseIf dtpINC_DATE.Text = String.Empty Then
            strError = "No Incident Date has been selected."
            gsubError(strError, True)
            Return (False)

        ElseIf txtINC_TIME.Text = String.Empty Then
            strError = "No Incident Time has been entered."
            gsubError(strError, True)
            Return (False)

        ElseIf cboINC_TYPE_ID.Text = "" Then
            strError = "No Incident Type selected"
            gsubError(strError, True)
            Return (False)
        Else
            ' True is returned only when every check above has passed.
            Return (True)
        End If

    End Function

    '-------------------------------------------------------------------------------
    ' Purpose: Display the Selected grid on the screen.
    ' Date   : 29/01/2003
    '-------------------------------------------------------------------------------
    Private Sub subDisplayGrid(ByVal objGrid As Janus.Windows.GridEX.GridEX, ByVal strTableName As String)

        Dim strSQLQuery As String = String.Empty
        Dim rdoData As DataSet = Nothing

        ' Each query selects SEQ_ID plus two display columns for the current variation and the
        ' accident's KeyValue. Apostrophes are doubled, so a value such as A'B is sent as 'A''B'.
        ' Any other table name leaves the query empty.
        If strTableName = "PNLEMPACT" Then
            strSQLQuery = "SELECT SEQ_ID, SUMMARY_DESC, COST_AMT FROM PNLEMPACT WHERE VARIATION_ID = '" & Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") & "' AND ACC_SEQ_ID = '" & Replace(MyBase.KeyValue, "'", "''") & "'"
        ElseIf strTableName = "PNLEMPAAT" Then
            strSQLQuery = "SELECT SEQ_ID, SUMMARY_DESC, TARGET_DATE FROM PNLEMPAAT WHERE VARIATION_ID = '" & Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") & "' AND ACC_SEQ_ID = '" & Replace(MyBase.KeyValue, "'", "''") & "'"
        ElseIf strTableName = "PNLEMPACW" Then
            strSQLQuery = "SELECT SEQ_ID, WHO_ID, NAME FROM PNLEMPACW WHERE VARIATION_ID = '" & Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") & "' AND ACC_SEQ_ID = '" & Replace(MyBase.KeyValue, "'", "''") & "'"
        End If

        'Retrieve ALL the data into the dataset
        '
        If Not gfncEnquiryDataSet(strSQLQuery, rdoData) Then
            ' On a failed query the grid's columns are cleared and the buttons are reset from the
            ' now-empty grid, before any formatting is tried.
            objGrid.ClearStructure()
            subSetupGridButtons()
            Exit Sub
        End If

        'Setup the grid
        '
        objGrid.DataSource = rdoData.Tables("DATASET")

        'Format the grid
        '
        objGrid.RetrieveStructure(True)
        ' RetrieveStructure(True) rebuilds the columns from the bound table, so each formatting
        ' step below must run after it.
        objGrid.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        objGrid.GroupByBoxVisible = False

        objGrid.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
        objGrid.ColumnAutoResize = True

        With objGrid
            ' Column index 2 is the third selected column (COST_AMT, TARGET_DATE or NAME); the
            ' AutoSize loop below still runs over every column afterwards.
            .RootTable.Columns(2).Width = 30
            ' SEQ_ID stays in the data but is hidden, because subCallForm reads it from the
            ' selected row to find the record to open.
            .RootTable.Columns("SEQ_ID").Visible = False


            If strTableName = "PNLEMPACT" Then
                .RootTable.Columns("SUMMARY_DESC").Caption = "Summary Description"
                .RootTable.Columns("COST_AMT").Caption = "Cost Amount"

            ElseIf strTableName = "PNLEMPAAT" Then
                .RootTable.Columns("SUMMARY_DESC").Caption = "Summary Description"
                .RootTable.Columns("TARGET_DATE").Caption = "Target Date"

            ElseIf strTableName = "PNLEMPACW" Then
                .RootTable.Columns("WHO_ID").Caption = "Who"
                .RootTable.Columns("NAME").Caption = "Witness Name"

                ' Attaches a value list built from the WHO_ID field of PNLEMPACD to the witness
                ' grid's WHO_ID column.
                gsubSetValueList(.RootTable.Columns("WHO_ID"), "PNLEMPACD", "WHO_ID", False)
            End If

            For intCount As Integer = 0 To .RootTable.Columns.Count - 1
                .RootTable.Columns(intCount).AutoSize()
            Next
        End With

        ' Resetting the buttons after each load keeps Edit, Delete and View in step with the
        ' grid's new row count.
        subSetupGridButtons()

    End Sub
    Private Sub subPopulateGrids()

        ' Loads all three child grids for the current record; each load already resets the
        ' buttons, and the final call does it once more.
        subDisplayGrid(gexCost, "PNLEMPACT")
        subDisplayGrid(gexAction, "PNLEMPAAT")
        subDisplayGrid(gexWitness, "PNLEMPACW")
        subSetupGridButtons()

    End Sub

    Private Sub SetGridButtons(ByVal rowCount As Integer, ByVal gridButtons As GarraRia.DrarovikGridButtons, ByVal enable As Boolean)

        'Gridbutton setup
        '
        gridButtons.cmdNew.Enabled = enable

        ' New always follows enable. Edit, Delete and View change only when there are rows or when
        ' disabling, so enabling an empty grid leaves those three as they were.
        If rowCount > 0 OrElse Not enable Then
            gridButtons.cmdEdit.Enabled = enable
            gridButtons.cmdDelete.Enabled = enable
            gridButtons.cmdView.Enabled = enable
        End If

    End Sub

    Private Sub subSetupGridButtons()

        'Setup grid buttons for each grid.
        SetGridButtons(0, CostGridButtons, False)
        ' All buttons are disabled first, so a grid with no rows keeps Edit, Delete and View off
        ' when it is enabled afterwards. For example, in mode A with no cost rows, only New is on.
        SetGridButtons(0, ActionGridButtons, False)
        SetGridButtons(0, WitnessGridButtons, False)

        ' Any mode other than E enables New, and Edit, Delete and View as well where rows exist;
        ' in E mode only View comes back, and only on grids that have rows.
        If Mode <> "E" Then
            SetGridButtons(gexCost.RowCount, CostGridButtons, True)
            SetGridButtons(gexAction.RowCount, ActionGridButtons, True)
            SetGridButtons(gexWitness.RowCount, WitnessGridButtons, True)
        Else
            If gexCost.RowCount > 0 Then CostGridButtons.cmdView.Enabled = True
            If gexAction.RowCount > 0 Then ActionGridButtons.cmdView.Enabled = True
            If gexWitness.RowCount > 0 Then WitnessGridButtons.cmdView.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the field always refreshes the details, even when the value did not change.
    ''' </summary>
    Private Sub txtEMP_ID_Leave(sender As Object, e As EventArgs) Handles txtEMP_ID.Leave
        subDisplayEmployeeAddress()
    End Sub

    Private Sub txtEMP_ID_ValueChanged(sender As Object, e As ValueChangedEventArgs) Handles txtEMP_ID.ValueChanged
        ' A value change refreshes only when the old and new values differ.
        If e.OldValue <> e.NewValue Then
            subDisplayEmployeeAddress()
        End If
    End Sub

    Private Sub subDisplayEmployeeAddress()

        ' A hidden employee ID field is ignored, so its leftover text cannot overwrite the
        ' details.
        If txtEMP_ID.Visible Then

            Dim objClass As Object = Nothing

            ' The entered ID is kept in mstrEMP_ID before any lookup; an empty ID leaves every
            ' field untouched.
            mstrEMP_ID = txtEMP_ID.Text
            If mstrEMP_ID <> String.Empty Then
                ' subSetupScreen runs before the fields are filled, so the values set below are
                ' written after whatever it does.
                Call subSetupScreen()

                ' Birth date and email come from PNLEMPMST through gfncGetDataItem, with an empty
                ' string as the fallback value.
                dtpDATE_BIRTH.Text = CType(gfncGetDataItem("PNLEMPMST", mstrEMP_ID, "DATE_BIRTH", ""), String)
                txtEMAIL.Text = CType(gfncGetDataItem("PNLEMPMST", mstrEMP_ID, "EMAIL_ADD", ""), String)

                ' The name, address and phone fields are filled only if the PNLEMPMST class opens;
                ' otherwise they keep their previous text. The calls on the object are late-bound.
                If gfncOpenClass("PNLEMPMST", objClass) Then

                    With objClass
                        txtNAME.Text = CType(.GetDataItem(mstrEMP_ID, "KNOWNAS"), String)
                        txtadd1.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_ADD_1"), String)
                        txtadd2.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_ADD_2"), String)
                        txtadd3.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_ADD_3"), String)
                        txtadd4.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_ADD_4"), String)
                        txtadd5.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_ADD_5"), String)
                        txtpcode.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_POST_CODE"), String)
                        txtTEL_NO.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_PHONE_HOME"), String)
                        txtALT_TEL_NO.Text = CType(.GetDataItem(mstrEMP_ID, "HOME_PHONE_OFFICE"), String)
                    End With
                End If
                ' The class reference is released after the lookup.
                objClass = Nothing
            End If
        End If
    End Sub

    Private Sub txtSTUDENT_ID_LostFocus(sender As Object, e As EventArgs) Handles txtSTUDENT_ID.LostFocus
        Dim strSQL As String
        Dim strStudentID As String
        Dim rdoData As ADODB.Recordset

        rdoData = New ADODB.Recordset

        ' The student lookup runs only while the student ID field is visible and not empty.
        If txtSTUDENT_ID.Visible Then
            strStudentID = txtSTUDENT_ID.Text
            If strStudentID <> String.Empty Then
                Call subSetupScreen()

                ' The address lookup runs on the "QLS" connection against stmadres, with
                ' apostrophes in the ID doubled.
                strSQL = "SELECT add_1, add_2, add_3, add_4, post_code, tele_no FROM stmadres WHERE student_id = '" & Replace(strStudentID, "'", "''") & "'"

                ' Alternate phone and email are blanked first because the student sources supply
                ' neither.
                txtALT_TEL_NO.Text = String.Empty
                txtEMAIL.Text = String.Empty

                If gfncEnquiryRecordSet(strSQL, rdoData, "QLS") Then
                    ' The join operator depends on the database type: SQLOLEDB uses + and any
                    ' other type uses ||. Either way forename and surname come out joined by one
                    ' space.
                    If HRGlobalVariables.DATABASE_TYPE("") = "SQLOLEDB" Then
                        strSQL = "SELECT forename + ' ' + surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentID, "'", "''") & "'"
                    Else
                        strSQL = "SELECT forename || ' ' || surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentID, "'", "''") & "'"
                    End If
                    txtNAME.Text = CType(gfncGetDataItemFromSQL(strSQL, "QLS", ""), String)

                    txtadd1.Text = gfncGetValue(rdoData.Fields("ADD_1"), "")
                    txtadd2.Text = gfncGetValue(rdoData.Fields("ADD_2"), "")
                    txtadd3.Text = gfncGetValue(rdoData.Fields("ADD_3"), "")
                    txtadd4.Text = gfncGetValue(rdoData.Fields("ADD_4"), "")
                    ' The address query returns four lines, so the fifth line is cleared.
                    txtadd5.Text = String.Empty
                    txtpcode.Text = gfncGetValue(rdoData.Fields("POST_CODE"), "")
                    txtTEL_NO.Text = gfncGetValue(rdoData.Fields("TELE_NO"), "")

                    strSQL = "SELECT birth_dt FROM stmbiogr WHERE student_id = '" & Replace(strStudentID, "'", "''") & "'"

                    ' Birth date comes from a separate query on stmbiogr.
                    dtpDATE_BIRTH.Text = CType(gfncGetDataItemFromSQL(strSQL, "QLS", ""), String)

                    Call gsubCloseRecordSet(rdoData)
                Else
                    ' When the address lookup fails, the name, address and phone fields are
                    ' cleared, but the birth date keeps its previous value.
                    txtNAME.Text = String.Empty
                    txtadd1.Text = String.Empty
                    txtadd2.Text = String.Empty
                    txtadd3.Text = String.Empty
                    txtadd4.Text = String.Empty
                    txtadd5.Text = String.Empty
                    txtpcode.Text = String.Empty
                    txtTEL_NO.Text = String.Empty
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same trigger pattern as the employee ID: leaving the field always refreshes the reported-by
    ''' details.
    ''' </summary>
    Private Sub txtREPORTED_EMP_ID_Leave(sender As Object, e As EventArgs) Handles txtREPORTED_EMP_ID.Leave
        subDisplayReportedByAddress()
    End Sub

    Private Sub txtREPORTED_EMP_ID_ValueChanged(sender As Object, e As ValueChangedEventArgs) Handles txtREPORTED_EMP_ID.ValueChanged
        ' A value change refreshes the reported-by details only when the old and new values
        ' differ.
        If e.OldValue <> e.NewValue Then
            subDisplayReportedByAddress()
        End If
    End Sub

End Class
