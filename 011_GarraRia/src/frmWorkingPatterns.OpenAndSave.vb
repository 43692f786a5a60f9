' Edits one working-pattern record according to a mode letter. GetArguments parses the code
' argument, normalises the mode, prepares the controls and loads the record. btnOK_Click then
' deletes, amends or inserts depending on that mode. Both methods share mstrMode, mstrCODE_ID and
' mrsPrimary, so GetArguments must run before OK is pressed.
Partial Public Class frmWorkingPatterns
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

	Private Sub frmWorkingPatterns_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
		
        UltraExplorerBar1.CreationFilter = New ExplorerBarMoveExpansionIndicatorFilter()
		
    End Sub
	
	Public Overloads Sub GetArguments(strModeArg As String, strCODE_IDArg As String)
		
		Dim strVARIATION_ID As String = ""
		Dim strCODE_ID As String = strCODE_IDArg
		
		dtpSTART_DATE.Text = String.Empty
		dtpEND_DATE.Text = String.Empty
		
		' An argument such as "ABC$2" gives code "ABC" and variation "2". Without a "$", the
		' employee option and employee ID box are disabled.
		If strCODE_IDArg.Contains("$") Then
			strVARIATION_ID = strCODE_IDArg.Split("$"c)(1)
			strCODE_ID = strCODE_IDArg.Split("$"c)(0)
		Else
			optTypeEmployee.Enabled = False
			txtWP_EMP_ID.Enabled = False
		End If
		
		mstrEntity = "PNLCAT"
		mstrCODE_ID = Trim(strCODE_ID)
		mstrMode = Trim(strModeArg)
		
		gsubPopulateDDL(ddlNWD_ID, "", "", False, False, "", mstrMode)

		' Any other mode becomes "E", which btnOK_Click ignores.
		Select Case mstrMode
			Case "A", "D", "I" 'OK
			Case Else
				mstrMode = "E"
		End Select
		
		If mstrMode = "I" Then
			optTypeGeneric.Checked = True
			mstrCODE_ID = GetNextWorkingPatternCode()
			ddlNWD_ID.SelectedValue = "Y"
		ElseIf mstrMode = "D" Then 
			' Every top-level control is disabled, then only OK (relabelled Delete) and Close are
			' re-enabled.
			For	Each CTL As Control In Me.Controls
				CTL.Enabled = False
				btnOK.Enabled = True
				btnOK.Text = "&Delete"
				btnClose.Enabled = True
			Next CTL 
		End If

		mrsPrimary = New ADODB.Recordset

		Call GetRecord(strVARIATION_ID)
		UltraExplorerBar1.Groups(0).Expanded = True
		' The handlers are attached after GetRecord, so dates set while loading do not trigger
		' CheckDateOrder.
		AddHandler dtpEND_DATE.ValueChanged, AddressOf CheckDateOrder
		AddHandler dtpSTART_DATE.ValueChanged, AddressOf CheckDateOrder

    End Sub
	
	Private Sub btnClose_Click(eventSender As Object, eventArgs As EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	
	Private Sub btnOK_Click(eventSender As Object, eventArgs As EventArgs) Handles btnOK.Click
		
		Select Case mstrMode
			Case "D"
				' After the current row is removed, matching rows in PNLCATFWP and PNLCATNW are
				' deleted, with quotes in the code doubled.
				mrsPrimary.Delete(ADODB.AffectEnum.adAffectCurrent)
				
				mstrSQL = "delete from PNLCATFWP " & VARIATION_WHERE() & "and CAT_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'"
				gDataUpdate(mstrSQL, "")
                mstrSQL = "delete from PNLCATNW " & VARIATION_WHERE() & "and CAT_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'"
                gDataUpdate(mstrSQL, "")
				Me.Close()
			Case "I", "A"
				If ValidRecord = True Then
					If mstrMode = "A" Then
						AmendRecord()
						Me.Close()
					Else
						NewRecord()
						' After an insert the form stays open in amend mode with the new code, so
						' a later OK amends that row.
						mstrMode = "A"
						mstrCODE_ID = txtCODE_ID.Text
						subScreenFormat("")
					End If
				End If
		End Select
			
	End Sub
	
	Private Sub NewRecord()
		
		'Add new record to Recordset object
		mrsPrimary.AddNew()
		' The key fields start blank, and AmendRecord fills in the rest.
		gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), VARIATION_ID(), "")
		gsubSetValue(mrsPrimary.Fields("CODE_ID"), "", "")
		gsubSetValue(mrsPrimary.Fields("DESCRIPTION"), "", "")
		
		AmendRecord()
		
	End Sub
	
	Private Function CheckCodes(ByVal generic As String, ByVal emp As String) As Boolean
		
		' Both arguments are compared, so generic Nothing and emp "" gives False, since VB treats
		' Nothing as equal to "".
		If generic Is Nothing And emp Is Nothing Then
			CheckCodes = False
		Else
			If generic = "" And emp = "" Then
				CheckCodes = False
			Else
				CheckCodes = True
			End If
		End If
		
	End Function
	
	Private Function NullCheck(ByVal item As Object) As String
		
		Try
			' Returns "" when CStr throws, for example on DBNull. NullCheckInt returns 0 in the
			' same way.
			NullCheck = CStr(item)
		Catch ex As Exception
			NullCheck = ""
		End Try
		
	End Function
	
	Private Function NullCheckInt(ByVal item As Object) As Integer
		
		Try
			NullCheckInt = CInt(item)
		Catch ex As Exception
			NullCheckInt = 0
		End Try
		
	End Function
End Class
