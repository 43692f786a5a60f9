' Accident recording form that gathers its screen data and adjusts its controls. It joins the
' doctor's text boxes, or the company address, into one multi-line string. It also checks the
' user's enquiry-only permission, loads the accident's body parts into a list box, and shows or
' locks fields according to the chosen 'Who' type. It compares control values against a saved
' name-to-value dictionary and opens accident or discussion notes. The current record is
' identified by KeyValue and the global VARIATION_ID, which the SQL here uses, and subSetupScreen
' must run subLockAddress last so locking follows the 'Who' choice.
Partial Public Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    ' Class level variables.

    Private Function fncDocAddress() As String
        ' Function to compile the reporting Doctors address
        ' in to a sting so it can be saved on the table as one colum.
        Dim strAddress As String = ""
        ' Starts as an empty string, so a doctor with every box blank yields "" rather than a
        ' string ending in a newline.
        fncDocAddress = ""

        ' Blank boxes are skipped so the saved address has no empty lines; each kept value is
        ' followed by a newline.
        If txtDOC_NAME.Text <> "" Then strAddress &= txtDOC_NAME.Text & vbNewLine
        If txtDOC_ADD_1.Text <> "" Then strAddress &= txtDOC_ADD_1.Text & vbNewLine
        If txtDOC_ADD_2.Text <> "" Then strAddress &= txtDOC_ADD_2.Text & vbNewLine
        If txtDOC_ADD_3.Text <> "" Then strAddress &= txtDOC_ADD_3.Text & vbNewLine
        If txtDOC_ADD_4.Text <> "" Then strAddress &= txtDOC_ADD_4.Text & vbNewLine
        If txtDOC_ADD_5.Text <> "" Then strAddress &= txtDOC_ADD_5.Text & vbNewLine
        If txtDOC_PCODE.Text <> "" Then strAddress &= txtDOC_PCODE.Text & vbNewLine

        If strAddress <> "" Then
            ' Removes the trailing newline added after the last kept value. For example, if only
            ' name "X" and postcode "Y" are filled, strAddress is "X", CRLF, "Y", CRLF (6
            ' characters), and Mid keeps the first 4 to give "X", CRLF, "Y".
            fncDocAddress = Mid(strAddress, 1, Len(strAddress) - Len(vbNewLine))
        End If

    End Function
    Private Function fncOrgAddress() As String
        ' This function gets the company address from PNLTABLCO
        ' You will not know on which line the address should start.
        Dim strADDRESS_1 As String = ""
        Dim strADDRESS_2 As String = ""
        Dim strADDRESS_3 As String = ""
        Dim strADDRESS_4 As String = ""
        Dim strADDRESS_5 As String = ""
        Dim strPOSTCODE As String = ""
        Dim strAddress As String = ""
        fncOrgAddress = ""
        ' The six address variables are filled through the call's arguments, and each may come
        ' back empty in any position, which is why every line is tested separately below.
        GarraRia.HRGlobalFunctions.COMPANY_ADDRESS(strADDRESS_1, strADDRESS_2, strADDRESS_3, strADDRESS_4, strADDRESS_5, strPOSTCODE, "", "")

        If strADDRESS_1 <> "" Then strAddress = strAddress & strADDRESS_1 & vbNewLine
        If strADDRESS_2 <> "" Then strAddress = strAddress & strADDRESS_2 & vbNewLine
        If strADDRESS_3 <> "" Then strAddress = strAddress & strADDRESS_3 & vbNewLine
        If strADDRESS_4 <> "" Then strAddress = strAddress & strADDRESS_4 & vbNewLine
        If strADDRESS_5 <> "" Then strAddress = strAddress & strADDRESS_5 & vbNewLine
        If strPOSTCODE <> "" Then strAddress = strAddress & strPOSTCODE & vbNewLine


        If strAddress <> "" Then
            ' Strips the final newline in the same way as fncDocAddress, so both address strings
            ' share one format.
            fncOrgAddress = Mid(strAddress, 1, Len(strAddress) - Len(vbNewLine))
        End If
    End Function
    Private Function fncEnquiryOnly() As Boolean
        ' returns true if Enquiry Only 
        Dim strSql As String
        Dim strEnquiry As String

        fncEnquiryOnly = False
        ' The user ID is quoted by doubling single quotes before it goes into the SQL literal; the
        ' permission is looked up for the single item PNLF0039.
        strSql = "SELECT perms FROM ADMFDAC WHERE ACCESS_ID = '" & Replace(GarraRia.HRGlobalVariables.USER_ID, "'", "''") & "' AND ITEM_ID = 'PNLF0039'"
        strEnquiry = GarraRia.HRDataFunctions.gfncGetDataItemFromSQL(strSql)
        ' Only the exact value "EQ" means enquiry only; any other returned value, including an
        ' empty one, leaves the result False.
        If strEnquiry = "EQ" Then fncEnquiryOnly = True

    End Function
    Private Function fncNoteTitle(ByVal strNOTE_ID As String) As String
        ' Function to retrieve the NOTE_TITLE from PNLTABLCO
        Dim objNote As Object
        objNote = Nothing
        fncNoteTitle = ""
        ' The ID is trimmed and upper-cased before use, so padded or lower-case IDs find the same
        ' note.
        strNOTE_ID = UCase(Trim(strNOTE_ID))
        ' Changes so that dependency on NOTES is removed.
        If strNOTE_ID <> "" Then
            ' The notes class is opened at run time and called late-bound through an Object; if it
            ' cannot be opened, the title stays "".
            If GarraRia.HRGlobalFunctions.gfncOpenClass("NOTES", objNote) Then
                fncNoteTitle = objNote.GetNoteTitle(strNOTE_ID)
            End If
            objNote = Nothing
        End If
    End Function
    Private Sub subPopulateBodyParts()
        ' Routine to populate the listbox with the body parts
        ' that have been specified for this accident.
        Dim rcsBODY_PARTS As ADODB.Recordset
        Dim strWork As String
        Dim strBodyPart As String
        Dim strBodyPartDescription As String
        Dim strData As String

        rcsBODY_PARTS = New ADODB.Recordset

        strBodyPart = ""
        strBodyPartDescription = ""


        ' The two branches build the same body-part query with the outer-join syntax of each
        ' database type: ANSI LEFT JOIN for SQLOLEDB and the (+) form otherwise.
        If GarraRia.HRGlobalVariables.DATABASE_TYPE = "SQLOLEDB" Then
            strData = "SELECT acc_seq_id, seq_id, body_part_id, description FROM PNLEMPABP LEFT JOIN PNLACCABP ON (PNLACCABP.VARIATION_ID = PNLEMPABP.VARIATION_ID and PNLACCABP.code_id = PNLEMPABP.body_part_id) WHERE PNLEMPABP.variation_id = '" & Replace(GarraRia.HRGlobalVariables.VARIATION_ID, "'", "''") & "' and PNLEMPABP.acc_seq_id = '" & Replace(KeyValue, "'", "''") & "'"
        Else
            strData = "SELECT acc_seq_id, seq_id, body_part_id, description from PNLEMPABP, PNLACCABP where PNLEMPABP.VARIATION_ID = '" & Replace(GarraRia.HRGlobalVariables.VARIATION_ID, "'", "''") & "' and PNLEMPABP.ACC_SEQ_ID = '" & Replace(KeyValue, "'", "''") & "' and PNLACCABP.VARIATION_ID = PNLEMPABP.VARIATION_ID(+) and PNLACCABP.CODE_ID = PNLEMPABP.BODY_PART_ID(+)"
        End If

        If GarraRia.HRDataFunctions.gfncEnquiryRecordSet(strData, rcsBODY_PARTS) Then
            Do While Not rcsBODY_PARTS.EOF
                strWork = GarraRia.HRDataFunctions.gfncGetValue(rcsBODY_PARTS.Fields("BODY_PART_ID"))
                strBodyPart = strWork
                strWork = GarraRia.HRDataFunctions.gfncGetValue(rcsBODY_PARTS.Fields("Description"))
                strBodyPartDescription = strWork

                ' Each row becomes one key/description pair with both parts trimmed; the key is
                ' the body part ID and the description is the text shown to the user.
                marrBODY_PART_ID.Add(New GarraRia.EvriMex(Trim(strBodyPart), Trim(strBodyPartDescription)))
                rcsBODY_PARTS.MoveNext()
            Loop

            ' A bound ListBox cannot have its Items changed directly, so the binding is removed
            ' before clearing and then set again to pick up the newly added entries.
            lstBODY_PART_ID.DataSource = Nothing
            lstBODY_PART_ID.Items.Clear()
            lstBODY_PART_ID.DataSource = marrBODY_PART_ID
            ' The list shows each entry's Value (the description) and uses its Key (the body part
            ' ID) as the selected value.
            lstBODY_PART_ID.DisplayMember = "Value"
            lstBODY_PART_ID.ValueMember = "Key"
        End If
        ' The recordset is closed whether or not the query succeeded; when it fails, the list box
        ' keeps its old contents.
        GarraRia.HRDataFunctions.gsubCloseRecordSet(rcsBODY_PARTS)

    End Sub
    Private Sub subSetupScreen()
        ' Routine designed to gray out some of the fields 
        ' depending on what is chosen in the 'Who' drop down selection.
        Dim bolEMPLOYEE As Boolean

        ' The label takes the text of the chosen 'Who' option, so the ID caption matches the
        ' person type.
        lblWHO_EMP_ID.Text = cboWHO_ID.Text

        bolEMPLOYEE = False
        Select Case cboWHO_ID.SelectedValue
            Case "E"
                txtEMP_ID.Visible = True
                txtEMP_ID.TabStop = True
                txtSTUDENT_ID.Visible = False
                txtSTUDENT_ID.TabStop = False
                lblWHO_EMP_ID.Visible = True
                ' For an employee, the employee type drop-down is forced to "E" to agree with the
                ' 'Who' selection.
                ddlEMP_TYPE.SelectedValue = "E"

                ' Set a flag so that the call to subLockAddress, based on whether
                ' the record is an employee or a visitor, is set
                bolEMPLOYEE = True
                txtREFERENCE_ID.Focus()
            Case "S"
                txtEMP_ID.Visible = False
                txtEMP_ID.TabStop = False
                txtSTUDENT_ID.Visible = False
                txtSTUDENT_ID.TabStop = False
                lblWHO_EMP_ID.Visible = False
                ' Students get an ID box and a locked address only when mbolQLSIntegrated is set;
                ' otherwise they are handled like visitors, with no ID box and an editable
                ' address.
                If mbolQLSIntegrated Then
                    bolEMPLOYEE = True
                    txtSTUDENT_ID.Visible = True
                    txtSTUDENT_ID.TabStop = True
                    lblWHO_EMP_ID.Visible = True
                End If
                txtREFERENCE_ID.Focus()
            Case "V"
                txtEMP_ID.Visible = False
                txtEMP_ID.TabStop = False
                txtSTUDENT_ID.Visible = False
                txtSTUDENT_ID.TabStop = False
                lblWHO_EMP_ID.Visible = False
                ' Visitors start at the name box because their details are typed in by hand; an
                ' unmatched 'Who' value changes no controls and leaves the address unlocked.
                txtNAME.Focus()
        End Select


        ' Called after the Select so its locking is based on the final flag: True for employees
        ' and integrated students, False otherwise.
        subLockAddress(bolEMPLOYEE)

    End Sub
    Private Sub subLockAddress(ByVal bolLock As Boolean)
        ' Routine to lock/unlock the visitors address fields
        ' Pre Conditions none
        ' Post Conditions : The Visitor address is editable as appropriate.
        If bolLock Then
            ' Outside insert mode ("I"), a locked record also disables both ID boxes so the person
            ' cannot be changed on an existing accident. Unlocking does not re-enable them here.
            If Mode <> "I" Then
                txtEMP_ID.Enabled = False
                txtSTUDENT_ID.Enabled = False
            End If
        End If
        ' All contact fields follow the one flag, so details for employees and integrated students
        ' can only be viewed, not edited.
        txtNAME.ReadOnly = bolLock
        txtadd1.ReadOnly = bolLock
        txtadd2.ReadOnly = bolLock
        txtadd3.ReadOnly = bolLock
        txtadd4.ReadOnly = bolLock
        txtadd5.ReadOnly = bolLock
        txtpcode.ReadOnly = bolLock
        txtTEL_NO.ReadOnly = bolLock
        txtALT_TEL_NO.ReadOnly = bolLock
        ' The birth date uses Enabled instead of ReadOnly, so its value is the inverse of the lock
        ' flag.
        dtpDATE_BIRTH.Enabled = Not bolLock
        txtEMAIL.ReadOnly = bolLock
    End Sub
    Private Function fncHasFormStateChangedContainer(ByVal objContainer As Object, ByRef controls As Dictionary(Of String, String)) As Boolean
        ' This function is called recursively for each container that is found on the form.
        Try
            ' The dictionary is expected to be keyed by upper-cased control names holding each
            ' control's saved value as text.
            For Each objControl As Object In objContainer.Controls
                Dim strControlType As String = TypeName(objControl)
                strControlType = UCase(strControlType)
                Dim strControlName As String = objControl.Name
                strControlName = UCase(strControlName)
                Select Case strControlType
                    ' Text-based controls are compared on Text, check and option style controls on
                    ' Value, and combo boxes on SelectedValue. The first difference returns True
                    ' at once without scanning further.
                    Case "JANEXREF", "JANEXREFV2", "TEXTBOX", "JANETEXTBOX", "JANEDATE"
                        ' Writes the name, current value and saved value of each compared control
                        ' to a text file before the comparison.
                        GarraRia.HRGlobalFunctions.gsubOutputToDisk("C:\temp\control_state.txt", strControlName & "," & objControl.Text & "," & controls(strControlName), False)
                        If objControl.Text <> controls(strControlName) Then Return True
                    Case "CHECKBOX", "OPTIONBUTTON", "QLDROPDOWN", "QLLISTBOX", "QLCOMBOBOX"
                        GarraRia.HRGlobalFunctions.gsubOutputToDisk("C:\temp\control_state.txt", strControlName & "," & objControl.Value & "," & controls(strControlName), False)
                        If objControl.Value <> controls(strControlName) Then Return True
                    Case "COMBOBOX"
                        GarraRia.HRGlobalFunctions.gsubOutputToDisk("C:\temp\control_state.txt", strControlName & "," & objControl.SelectedValue & "," & controls(strControlName), False)
                        If objControl.SelectedValue <> controls(strControlName) Then Return True
                End Select
                ' Child controls of DRAROVIK* and HRX* controls are not scanned. Only the outer
                ' control is compared.
                If Not strControlType.StartsWith("DRAROVIK") And Not strControlType.StartsWith("HRX") And objControl.HasChildren = True Then
                    If fncHasFormStateChangedContainer(objControl, controls) Then Return True
                End If
            Next
        Catch ex As Exception
        End Try
        ' Reached when no compared control differs, or when the scan ends in an exception.
        Return False
    End Function

    Private Sub cmdACC_NOTE_ID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdACC_NOTE_ID.Click
        ' start defect 6419
        ' Start defect 6807.
        ' If the notes button is clicked the user should not immediately be removed from edit mode.
        ' End defect 6807.
        ' end defect 6419
        If mstrACC_NOTE_ID = String.Empty Then
            ' With no note yet, a note ID is obtained and immediately written to the accident row
            ' for the current SEQ_ID. This keeps the link even if the form is not saved
            ' afterwards.
            mstrACC_NOTE_ID = GarraRia.HRGlobalFunctions.gfncNotes(String.Empty)
            GarraRia.HRDataFunctions.gDataUpdate("UPDATE PNLEMPACD SET ACC_NOTE_ID = '" & Replace(mstrACC_NOTE_ID, "'", "''") & "' WHERE VARIATION_ID = '" & Replace(GarraRia.HRGlobalVariables.VARIATION_ID, "'", "''") & "' AND SEQ_ID = '" & Replace(KeyValue, "'", "''") & "'")
        End If
        mstrACC_NOTE_ID = Trim(mstrACC_NOTE_ID)
        If mstrACC_NOTE_ID <> String.Empty Then
            ' The notes screen opens only when an ID exists, so an empty result from gfncNotes
            ' opens nothing. The title box is refreshed afterwards to show any change made there.
            GarraRia.HREnvFunctions.gsubLaunch("frmMADM010", 2, "A", mstrACC_NOTE_ID)
            txtACC_NOTE_ID.Text = fncNoteTitle(mstrACC_NOTE_ID)
        End If
    End Sub
    Private Sub cmdDIS_NOTE_ID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDIS_NOTE_ID.Click
        ' start defect 6419
        ' Start defect 6807.
        ' If the notes button is clicked the user should not immediately be removed from edit mode.
        ' End defect 6807.
        ' end defect 6419
        If mstrDIS_NOTE_ID = String.Empty Then
            ' Same pattern as the accident note, but the ID is stored in the DIS_NOTE_ID column
            ' and shown in the discussion note box.
            mstrDIS_NOTE_ID = GarraRia.HRGlobalFunctions.gfncNotes("")
            GarraRia.HRDataFunctions.gDataUpdate("UPDATE PNLEMPACD SET DIS_NOTE_ID = '" & Replace(mstrDIS_NOTE_ID, "'", "''") & "' WHERE VARIATION_ID = '" & Replace(GarraRia.HRGlobalVariables.VARIATION_ID, "'", "''") & "' AND SEQ_ID = '" & Replace(KeyValue, "'", "''") & "'")
        End If
        mstrDIS_NOTE_ID = Trim(mstrDIS_NOTE_ID)
        If mstrDIS_NOTE_ID <> String.Empty Then
            GarraRia.HREnvFunctions.gsubLaunch("frmMADM010", 2, "A", mstrDIS_NOTE_ID)
            txtDIS_NOTE_ID.Text = fncNoteTitle(mstrDIS_NOTE_ID)
        End If
    End Sub

    Private Sub tstMain_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tstMain.ItemClicked
        ' Toolbar clicks are routed by item name; only cmdNew and cmdDelete do anything, and every
        ' other item is ignored here.
        Select Case e.ClickedItem.Name
            Case "cmdNew"
                subAddItem()
            Case "cmdDelete"
                subDeleteItem()
            Case Else
        End Select
    End Sub
    Private Sub NewRecord()

        ' Start defect 7355
        ' OWNER DETAILS should have priority on existing folder ID
        If mstrEMP_ID = String.Empty Then
            ' An employee ID already held on the form takes priority; the global EMP_ID is used
            ' only when none is set.
            mstrEMP_ID = GarraRia.HRGlobalFunctions.EMP_ID()
        End If
        ' End defect 7355
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "VARIATION_ID", GarraRia.HRGlobalVariables.VARIATION_ID)
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "SEQ_ID", KeyValue)
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "WHO_ID", cboWHO_ID.SelectedValue)
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "EMP_ID", txtEMP_ID.Text)
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "STUDENT_ID", txtSTUDENT_ID.Text)
        GarraRia.HRGlobalFunctions.gsubAddArgument(mstrData, "ADD_ID", mstrADD_ID)
        AmendRecord()

    End Sub

End Class
