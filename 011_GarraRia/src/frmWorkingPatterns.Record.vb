' Loads a working pattern row into the form, writes the form back on save, and keeps the per-week
' flexible profile list (FWPProfile) in step with that row. GetRecord queries by variation and
' code. DisplayRecord then fills the controls, builds the profile when the FWP flag is "Y" and
' shows week one, and subScreenFormat sets which controls are enabled. AmendRecord validates and
' copies values into mrsPrimary, pushes the visible week's text boxes into FWPProfile, rewrites
' the PNLCATFWP rows through UpdateFWPProfile, then updates the recordset. FWPProfile, mrsPrimary,
' mstrCODE_ID, mstrMode and lblWeekOf.Tag are form state shared by all of these.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions


Partial Public Class frmWorkingPatterns
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Turns a picker value into the text stored for a date column. The value is converted to
	''' DateTime; a value that can't convert, or one whose long date text matches that of DateTime's
	''' year-1 default, gives an empty string. Any other value gives CStr of the date.
	''' </summary>
	Private Function NullCheckDate(ByVal item As Object) As String
		Try
            Dim asDate As DateTime
            asDate = item
            If asDate.ToLongDateString <> "01 January 0001" Then
                If asDate.ToString.Length > 1 Then
                    Return CStr(asDate)
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

	''' <summary>
	''' Saves the form into the current row of mrsPrimary. The two validation checks run before
	''' anything else is saved, and each one ends the save with an error message. Any exception is
	''' shown in a message box instead of being raised to the caller.
	''' </summary>
	Private Sub AmendRecord()
		
		Try
			
			Dim msMessage As String
			
			'ENSURE CODE ID OR EMPLOYEE ID CODE HAS BEEN ENTERED
			If CheckCodes(txtCODE_ID.Text, txtWP_EMP_ID.Text) Then
				' Both code fields are written, after NullCheck, only once CheckCodes accepts the
				' pair; a rejection ends the save before any field is touched.
				gsubSetValue(mrsPrimary.Fields("CODE_ID"), NullCheck(txtCODE_ID.Text), "")
				gsubSetValue(mrsPrimary.Fields("WP_EMP_ID"), NullCheck(txtWP_EMP_ID.Text), "")
			Else
				msMessage = "You must enter either a generic code or an employee"
				Call gsubError(msMessage, True)
				Exit Sub
			End If
			
			'DESCRIPTION CANNOT BE LEFT BLANK
			If NullCheck(txtDESCRIPTION.Text) = "" Then
				msMessage = "You must enter a description"
				Call gsubError(msMessage, True)
				Exit Sub
			Else
				Call gsubSetValue(mrsPrimary.Fields("Description"), NullCheck(txtDESCRIPTION.Text), "")
			End If
			
			' The non-working-day selection is stored exactly as the drop-down reports it;
			' DisplayRecord turns a blank value back into "N" on load.
			Call gsubSetValue(mrsPrimary.Fields("NWD_ID"), ddlNWD_ID.SelectedValue, "")
			
			' A flexible pattern stores every fixed day flag as false through gfncBooleanToDB,
			' whatever the day checkboxes show. Otherwise each day's checkbox state is converted
			' with gfncCheckBoxToDB.
			If chkFWP.Checked Then
				Call gsubSetValue(mrsPrimary.Fields("FWP"), "Y", "")
				Call gsubSetValue(mrsPrimary.Fields("mon_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("tue_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("wed_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("thu_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("fri_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("sat_work_day"), gfncBooleanToDB(False), "")
				Call gsubSetValue(mrsPrimary.Fields("sun_work_day"), gfncBooleanToDB(False), "")
			Else
				Call gsubSetValue(mrsPrimary.Fields("FWP"), "N", "")
				Call gsubSetValue(mrsPrimary.Fields("mon_work_day"), gfncCheckBoxToDB(cbxMON_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("tue_work_day"), gfncCheckBoxToDB(cbxTUE_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("wed_work_day"), gfncCheckBoxToDB(cbxWED_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("thu_work_day"), gfncCheckBoxToDB(cbxTHU_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("fri_work_day"), gfncCheckBoxToDB(cbxFRI_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("sat_work_day"), gfncCheckBoxToDB(cbxSAT_WORK_DAY.Checked), "")
				Call gsubSetValue(mrsPrimary.Fields("sun_work_day"), gfncCheckBoxToDB(cbxSUN_WORK_DAY.Checked), "")
			End If
			
			
			Call gsubSetValue(mrsPrimary.Fields("length"), NullCheck(txtLENGTH.Text), "")
			
			' An unset or default picker value reaches the field as an empty string through
			' NullCheckDate.
			Call gsubSetValue(mrsPrimary.Fields("START_DATE"), NullCheckDate(dtpSTART_DATE.Value), "")
			Call gsubSetValue(mrsPrimary.Fields("END_DATE"), NullCheckDate(dtpEND_DATE.Value), "")
			
			' With no tag, subWeeks runs and the text boxes are saved as week "1". Otherwise the
			' tag's value is passed as the week number. For example, a tag of 3 makes
			' subUpdateProfile write list index 2. Neither path runs unless FWP is checked.
			If lblWeekOf.Tag Is Nothing Then
				If chkFWP.Checked Then
					Call subWeeks()
					Call subUpdateProfile("1")
				End If
			Else
				If chkFWP.Checked Then
					Call subUpdateProfile(lblWeekOf.Tag)
				End If
			End If
			
			' The PNLCATFWP rows are deleted and recommitted before mrsPrimary.Update. An
			' exception from Update is therefore reported after the profile rows have already been
			' rewritten.
			Call UpdateFWPProfile()
			mrsPrimary.Update()
			
		Catch ex As System.Exception
			MsgBox(ex.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Deletes every PNLCATFWP row for this code in the current variation, then commits the first
	''' length entries of FWPProfile. Single quotes in the code are doubled for the SQL literal. The
	''' delete runs even when FWP is unchecked or the length is zero or non-numeric, so those cases
	''' leave no profile rows. Exceptions from the commit loop are ignored, so committing stops at
	''' the first failing index. For example, length 4 with three list entries commits indexes 0 to
	''' 2, and the failure at index 3 is swallowed.
	''' </summary>
	Private Sub UpdateFWPProfile()
		gDataUpdate("DELETE FROM PNLCATFWP " & VARIATION_WHERE() & "AND CAT_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'", "")
		If chkFWP.Checked Then
			If IsNumeric(txtLENGTH.Text) Then
				If CInt(txtLENGTH.Text) <> 0 Then
					Try
						For intLoop As Integer = 0 To CInt(txtLENGTH.Text) - 1
							FWPProfile(intLoop).Commit(mstrCODE_ID)
						Next
					Catch ex As System.Exception
					End Try
				End If
			End If
		End If
	End Sub

	
	''' <summary>
	''' Shows one week of the profile, taking a one-based week number and converting it to a list
	''' index after subWeeks runs. Day slots 1 to 7 fill the Monday to Sunday boxes with AM and PM
	''' start, end and hours. An empty list leaves the boxes untouched. A week past the end of the
	''' list raises an out-of-range exception, which this method does not catch.
	''' </summary>
	Private Sub subDisplayWeek(ByVal intWeekNo As Integer)
		
		Call subWeeks()
        intWeekNo -= 1
        If FWPProfile.Count <> 0 Then
            txtMON_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(1)
            txtMON_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(1)
            txtMON_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(1)
            txtMON_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(1)
            txtMON_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(1)
            txtMON_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(1)

            txtTUE_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(2)
            txtTUE_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(2)
            txtTUE_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(2)
            txtTUE_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(2)
            txtTUE_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(2)
            txtTUE_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(2)

            txtWED_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(3)
            txtWED_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(3)
            txtWED_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(3)
            txtWED_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(3)
            txtWED_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(3)
            txtWED_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(3)

            txtTHU_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(4)
            txtTHU_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(4)
            txtTHU_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(4)
            txtTHU_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(4)
            txtTHU_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(4)
            txtTHU_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(4)

            txtFRI_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(5)
            txtFRI_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(5)
            txtFRI_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(5)
            txtFRI_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(5)
            txtFRI_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(5)
            txtFRI_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(5)

            txtSAT_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(6)
            txtSAT_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(6)
            txtSAT_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(6)
            txtSAT_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(6)
            txtSAT_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(6)
            txtSAT_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(6)

            txtSUN_MORN_ST.Text = FWPProfile(intWeekNo).AMStart(7)
            txtSUN_MORN_ET.Text = FWPProfile(intWeekNo).AMEnd(7)
            txtSUN_MORN_DUR.Text = FWPProfile(intWeekNo).AMHours(7)
            txtSUN_EVE_ST.Text = FWPProfile(intWeekNo).PMStart(7)
            txtSUN_EVE_ET.Text = FWPProfile(intWeekNo).PMEnd(7)
            txtSUN_EVE_DUR.Text = FWPProfile(intWeekNo).PMHours(7)
        End If
        
    End Sub
	
	''' <summary>
	''' Copies the visible text boxes into one week of FWPProfile, creating the list or adding
	''' entries as needed. When the list is created here, the week number is used as the index
	''' unchanged; otherwise it is reduced by one. Example: two entries, length 4, week 3. Count 2
	''' &lt; 3 adds FWP(code, 3), the loop adds week 4, and the boxes go into index 2. Val makes a
	''' non-numeric length 0, so no padding occurs.
	''' </summary>
	Private Sub subUpdateProfile(ByVal intWeekNo As Integer)
		
		Dim fNew As Boolean
		
		Try
			fNew = False
			If FWPProfile Is Nothing Then
				FWPProfile = New List(Of FWP)
				Call FWPProfile.Add(New FWP(mstrCODE_ID, intWeekNo))
				fNew = True
				
			ElseIf FWPProfile.Count < intWeekNo Then 
				Call FWPProfile.Add(New FWP(mstrCODE_ID, intWeekNo))
				
			End If
			' The weeks after this one up to the length are read in too, so that a save writes each
			' of them back and the next week can be shown.
			For intWeek As Integer = FWPProfile.Count + 1 To Val(txtLENGTH.Text)
				' Each padded entry's week number is its list position, counting from one.
				Call FWPProfile.Add(New FWP(mstrCODE_ID, intWeek))
			Next
			If fNew = False Then intWeekNo = intWeekNo - 1
			
			FWPProfile(intWeekNo).AMStart(1) = txtMON_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(1) = txtMON_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(1) = txtMON_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(1) = txtMON_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(1) = txtMON_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(1) = txtMON_EVE_DUR.Text
			
			FWPProfile(intWeekNo).AMStart(2) = txtTUE_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(2) = txtTUE_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(2) = txtTUE_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(2) = txtTUE_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(2) = txtTUE_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(2) = txtTUE_EVE_DUR.Text
			
			FWPProfile(intWeekNo).AMStart(3) = txtWED_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(3) = txtWED_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(3) = txtWED_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(3) = txtWED_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(3) = txtWED_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(3) = txtWED_EVE_DUR.Text
			
			FWPProfile(intWeekNo).AMStart(4) = txtTHU_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(4) = txtTHU_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(4) = txtTHU_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(4) = txtTHU_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(4) = txtTHU_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(4) = txtTHU_EVE_DUR.Text
			
			
			FWPProfile(intWeekNo).AMStart(5) = txtFRI_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(5) = txtFRI_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(5) = txtFRI_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(5) = txtFRI_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(5) = txtFRI_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(5) = txtFRI_EVE_DUR.Text
			
			FWPProfile(intWeekNo).AMStart(6) = txtSAT_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(6) = txtSAT_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(6) = txtSAT_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(6) = txtSAT_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(6) = txtSAT_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(6) = txtSAT_EVE_DUR.Text
			
			
			FWPProfile(intWeekNo).AMStart(7) = txtSUN_MORN_ST.Text
			FWPProfile(intWeekNo).AMEnd(7) = txtSUN_MORN_ET.Text
			FWPProfile(intWeekNo).AMHours(7) = txtSUN_MORN_DUR.Text
			FWPProfile(intWeekNo).PMStart(7) = txtSUN_EVE_ST.Text
			FWPProfile(intWeekNo).PMEnd(7) = txtSUN_EVE_ET.Text
			FWPProfile(intWeekNo).PMHours(7) = txtSUN_EVE_DUR.Text
			
			
		Catch ex As System.Exception
			MsgBox(ex.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' Enabling of the date, length, day and profile controls is recomputed on every toggle,
	''' including toggles made in code by DisplayRecord.
	''' </summary>
	Private Sub chkFWP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFWP.CheckedChanged
		
		Call subScreenFormat()
		
	End Sub
	
	''' <summary>
	''' Sets control enabling from mstrMode and the FWP box. In insert mode with an employee id, it
	''' also fills the employee field and its KNOWNAS description. A blank length defaults to a
	''' numeric tag or "1". The date and length controls are enabled only for a flexible pattern,
	''' and the day checkboxes only for a fixed one.
	''' </summary>
	Private Sub subScreenFormat(Optional ByVal strEMP_ID As String = "")
		
		Dim fEnabled As Boolean
		Dim intLength As Integer
		intLength = 0
		Try
			If strEMP_ID.Length > 0 And mstrMode = "I" Then
				txtWP_EMP_ID.Text = strEMP_ID
				optTypeGeneric.Enabled = False
				txtDESCRIPTION.Text = KNOWNAS(strEMP_ID)
				If txtWP_EMP_ID.Text.Length > 0 Then
					optTypeEmployee.Checked = True
				Else
					optTypeGeneric.Checked = True
				End If
			End If
			
			
            fEnabled = chkFWP.Checked
			dtpSTART_DATE.Enabled = fEnabled
			dtpEND_DATE.Enabled = fEnabled
			txtLENGTH.Enabled = fEnabled
			If txtLENGTH.Text.Trim = "" Then
				If lblWeekOf.Tag IsNot Nothing Then
					If IsNumeric(lblWeekOf.Tag) Then
						txtLENGTH.Text = lblWeekOf.Tag.ToString
					Else
						txtLENGTH.Text = "1"
					End If
				Else
					txtLENGTH.Text = "1"
				End If
			End If
			' Implicit conversion under Option Strict Off. Non-numeric length text throws here,
			' and the catch shows it, skipping every enabling step below.
			intLength = txtLENGTH.Text
			
            fEnabled = Not chkFWP.Checked
			
			cbxMON_WORK_DAY.Enabled = fEnabled
			cbxTUE_WORK_DAY.Enabled = fEnabled
			cbxWED_WORK_DAY.Enabled = fEnabled
			cbxTHU_WORK_DAY.Enabled = fEnabled
			cbxFRI_WORK_DAY.Enabled = fEnabled
			cbxSAT_WORK_DAY.Enabled = fEnabled
			cbxSUN_WORK_DAY.Enabled = fEnabled
			
			' Both profile panels start disabled. Only mode "A" re-enables them: panel 2 always,
			' and panel 3 when FWP is checked and the length is positive.
			UltraExplorerBarContainerControl2.Enabled = False 'Profile
			UltraExplorerBarContainerControl3.Enabled = False 'Profile
			
			If mstrMode = "A" Then
				optTypeGeneric.Enabled = False
				optTypeEmployee.Enabled = False
				txtCODE_ID.Enabled = False
				
				UltraExplorerBarContainerControl2.Enabled = True 'Profile
                If chkFWP.Checked Then
					If intLength > 0 Then UltraExplorerBarContainerControl3.Enabled = True 'Profile
				End If
			End If
			
		Catch ex As System.Exception
			MsgBox(ex.ToString)
		End Try
		
	End Sub
	
	
	
	''' <summary>
	''' Loads the row for mstrCODE_ID in the current variation. Outside mode "I", an empty result
	''' raises error "001" and closes the form; otherwise the row is displayed. In mode "I" the
	''' recordset is kept but nothing is displayed. subScreenFormat runs in every case, including
	''' after Close.
	''' </summary>
	Private Sub GetRecord(ByVal strEMP_ID As String)
		
		mstrSQL = "select * from " & mstrEntity & " where VARIATION_ID = '" & VARIATION_ID() & "' and CODE_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'"
		mrsPrimary = rsDataMnt(mstrSQL, "")
		
		If mstrMode <> "I" Then
			If mrsPrimary.RecordCount <= 0 Then
				Call gsubError("001", True)
				Call Me.Close()
			Else
				Call DisplayRecord(strEMP_ID)
			End If
		End If
		
		Call subScreenFormat(strEMP_ID)
		
	End Sub
	
	''' <summary>
	''' Fills the controls from the first row of mrsPrimary. In insert mode with an employee id,
	''' that id and the employee control's description replace the stored values. The tag is reset
	''' to "" first, and the date pickers are cleared by ClearDates according to which date columns
	''' are blank. Errors while setting the pickers are ignored.
	''' </summary>
	Private Sub DisplayRecord(ByVal strEMP_ID As String)
		
		Dim stblStartDate As String
		Dim stblEndDate As String
		
		lblWeekOf.Tag = ""
		
		mrsPrimary.MoveFirst()
		
		If strEMP_ID.Length > 0 And mstrMode = "I" Then
			txtWP_EMP_ID.Text = strEMP_ID
			optTypeGeneric.Enabled = False
		Else
			txtWP_EMP_ID.Text = gfncGetValue(mrsPrimary.Fields("WP_EMP_ID"), "").ToString
			optTypeGeneric.Enabled = True
		End If
		
		If txtWP_EMP_ID.Text.Length > 0 Then
			optTypeEmployee.Checked = True
		Else
			optTypeGeneric.Checked = True
		End If
		
		
		txtCODE_ID.Text = gfncGetValue(mrsPrimary.Fields("CODE_ID"), "")
		If strEMP_ID.Length > 0 And mstrMode = "I" Then
			txtWP_EMP_ID.Refresh()
			txtDESCRIPTION.Text = txtWP_EMP_ID.hrxDESCRIPTION.Text
		Else
			txtDESCRIPTION.Text = gfncGetValue(mrsPrimary.Fields("Description"), "")
		End If
		
		ddlNWD_ID.SelectedValue = gfncGetValue(mrsPrimary.Fields("NWD_ID"), "")
		If ddlNWD_ID.SelectedValue = "" Then ddlNWD_ID.SelectedValue = "N"
		
		' The length must be in the text box before subGetFWPProfile runs, because that method
		' reads the week count from the box.
		txtLENGTH.Text = gfncGetValue(mrsPrimary.Fields("length"), "")
		
		If gfncGetValue(mrsPrimary.Fields("FWP"), "") = "Y" Then
			' Setting Checked to a different value raises CheckedChanged, so subScreenFormat runs
			' here. It runs before the dates and day boxes below are loaded.
			chkFWP.Checked = True
			Call subGetFWPProfile()
		Else
			chkFWP.Checked = False
		End If
		
		'Start and end Date
		stblStartDate = Trim(CStr(gfncGetValue(mrsPrimary.Fields("START_DATE"), "")))
		stblEndDate = Trim(CStr(gfncGetValue(mrsPrimary.Fields("END_DATE"), "")))
		
		Try
			
			If stblStartDate <> "" Then
				dtpSTART_DATE.Value = gfncGetValue(mrsPrimary.Fields("START_DATE"), "dd/MM/yyyy")
			End If
			If stblEndDate <> "" Then
				dtpEND_DATE.Value = gfncGetValue(mrsPrimary.Fields("END_DATE"), "dd/MM/yyyy")
			End If
		Catch ex As System.Exception
		End Try
		
		If stblStartDate = "" And stblEndDate = "" Then
			Call ClearDates("ALL")
		ElseIf stblStartDate = "" And stblEndDate <> "" Then 
			Call ClearDates("START")
		ElseIf stblStartDate <> "" And stblEndDate = "" Then 
			Call ClearDates("END")
		End If
		
		'Working days "mon_work_day", "tue_work_day", "wed_work_day", "thu_work_day", "fri_work_day", "sat_work_day", "sun_work_day"
		cbxMON_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("mon_work_day"), ""))
		cbxTUE_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("tue_work_day"), ""))
		cbxWED_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("wed_work_day"), ""))
		cbxTHU_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("thu_work_day"), ""))
		cbxFRI_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("fri_work_day"), ""))
		cbxSAT_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("sat_work_day"), ""))
		cbxSUN_WORK_DAY.Checked = gfncBoolean(gfncGetValue(mrsPrimary.Fields("sun_work_day"), ""))
		
		
		' subWeeks and subDisplayNWDates run after every field is loaded. Week 1 is then shown
		' only for flexible patterns.
		Call subWeeks()
		Call subDisplayNWDates()
		If chkFWP.Checked Then
			Call subDisplayWeek(1)
		End If
		
	End Sub
	
	''' <summary>
	''' Appends one FWP per week, from 1 to the length, to whatever FWPProfile already holds. For
	''' example, a length of 3 adds FWP(code, 1), FWP(code, 2) and FWP(code, 3). A zero or
	''' non-numeric length adds nothing.
	''' </summary>
	Private Sub subGetFWPProfile()
		If IsNumeric(txtLENGTH.Text) Then
			If CInt(txtLENGTH.Text) <> 0 Then
				For intLoop As Integer = 1 To CInt(txtLENGTH.Text)
					FWPProfile.Add(New FWP(mstrCODE_ID, intLoop))
				Next
			End If
		End If
	End Sub
End Class
