' Maintains one source-to-destination value pair in the PNLSIRTR table, keyed by the global
' variation, a template id and a sequence id. The caller must invoke GetArguments, which fixes the
' mode, loads the matching row into the shared recordset mrsPrimary and shows the form. cmdOK then
' deletes, amends or inserts through that recordset according to the mode. Closing the form
' releases the recordset.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports GarraRia
Partial Public Class frmFloodRules
	Inherits System.Windows.Forms.Form
	
	Private mstrEntity As String
	Private mstrMode As String
	Private mstrSEQ_ID As String
	Private mstrTEMPLATE_ID As String
	Private mstrSEQ_NUMBER As String
	Private mstrTYPE_ID As String
	Private mstrLANG_ID As String
	Private mstrSQL As String
	Private mbolValidated As Boolean
	Private mrsPrimary As ADODB.Recordset
	Private mstrFormPainted As String
	
	Private Sub frmFloodRules_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
		' The flag is set on the first paint and stays "Y" for every later paint.
		If mstrFormPainted <> "Y" Then
			mstrFormPainted = "Y"
		End If
	End Sub
	
	Private Sub frmFloodRules_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
	
	Private Sub frmFloodRules_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		HRDataFunctions.gsubCloseRecordSet(mrsPrimary)
		
	End Sub
	
	Public Sub GetArguments(ByRef strModeArg As String, ByRef strTEMPLATE_ID As String, ByRef strSEQ_ID As String, ByRef strSEQ_NUMBER As String)
		
		mstrEntity = "PNLSIRTR"
		
		mstrSEQ_ID = Trim(strSEQ_ID)
		
		mstrMode = Trim(strModeArg)
		mstrTEMPLATE_ID = strTEMPLATE_ID
		mstrSEQ_NUMBER = strSEQ_NUMBER
		' Any mode other than A (amend), D (delete) or I (insert) becomes E, which is view only
		' because the OK button is hidden below.
		If mstrMode <> "A" And mstrMode <> "D" And mstrMode <> "I" Then
			mstrMode = "E"
		End If
		
		' Insert mode queries with an all-zero sequence id, and GetRecord skips its not-found
		' check for this mode.
		If mstrMode = "I" Then mstrSEQ_ID = "0000000000"
		mrsPrimary = New ADODB.Recordset
		If mstrMode = "D" Then cmdOK.Text = "&Delete"
		If mstrMode = "E" Then cmdOK.Visible = False
		mstrTYPE_ID = "H"
		' GetRecord may close the form when no row matches, so the form is shown only if it was
		' not disposed.
		Call GetRecord()
		If Not Me.IsDisposed Then Me.Visible = True
		
	End Sub
	
	Private Sub cmdCLOSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
		Close()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		
		mbolValidated = False
		
		If mstrMode = "D" Then
			' Deletes the row that GetRecord positioned on and shows; there is no separate
			' validation step.
			mrsPrimary.Delete(ADODB.AffectEnum.adAffectCurrent)
			mbolValidated = True
		End If
		
		If mstrMode = "A" Then
			mbolValidated = ValidRecord
			If mbolValidated Then
				AmendRecord()
			End If
		End If
		
		If mstrMode = "I" Then
			mbolValidated = ValidRecord
			If mbolValidated Then
				NewRecord()
			End If
		End If
		
		' Amend and delete close after success, while insert clears the fields so another pair can
		' be entered straight away.
		If mbolValidated = True Then
			If mstrMode = "A" Or mstrMode = "D" Then
				Close()
			Else
				ClearRecord()
				txtFROM.Focus()
			End If
		Else
			Close()
		End If
	End Sub
	
	Private Sub NewRecord()
		
		mrsPrimary.AddNew()
		
		Call HRDataFunctions.gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), HRGlobalVariables.VARIATION_ID, "")
		Call HRDataFunctions.gsubSetValue(mrsPrimary.Fields("TEMPLATE_ID"), mstrTEMPLATE_ID, "")
		' The sequence id for a new row comes from HRDataFunctions.SEQ_ID, not from the argument
		' kept in mstrSEQ_ID.
		Call HRDataFunctions.gsubSetValue(mrsPrimary.Fields("SEQ_ID"), HRDataFunctions.SEQ_ID, "")
		
		' Reuses AmendRecord to copy the text boxes into the new row and to call Update.
		Call AmendRecord()
		
	End Sub
	
	Private Sub AmendRecord()
		
		Call HRDataFunctions.gsubSetValue(mrsPrimary.Fields("SOURCE_VALUE"), txtFROM.Text, "")
		Call HRDataFunctions.gsubSetValue(mrsPrimary.Fields("DEST_VALUE"), txtTO.Text, "")
		
		mrsPrimary.Update()
		
	End Sub
	
	Private Sub GetRecord()
		
		Dim strSQL As String
		' Each key value has its single quotes doubled before it is embedded in the SQL string
		' literals.
		strSQL = "SELECT * FROM " & mstrEntity & " WHERE VARIATION_ID = '" & Replace(HRGlobalVariables.VARIATION_ID, "'", "''") & "' " & "AND TEMPLATE_ID = '" & Replace(mstrTEMPLATE_ID, "'", "''") & "'" & "AND SEQ_ID = '" & Replace(mstrSEQ_ID, "'", "''") & "'"
		mrsPrimary = HRDataFunctions.rsDataMnt(strSQL, "")
		
		If mstrMode <> "I" Then
			' In every mode except insert, no matching row raises error "001" and closes the form.
			If mrsPrimary.EOF Then
				Call HRGlobalFunctions.gsubError("001", True)
				Close()
				Exit Sub
			End If
			DisplayRecord()
		End If
	End Sub
	
	Private Sub DisplayRecord()
		
		' Only the first matching row is displayed and edited.
		mrsPrimary.MoveFirst()
		txtFROM.Text = HRDataFunctions.gfncGetValue(mrsPrimary.Fields("SOURCE_VALUE"), "")
		txtTO.Text = HRDataFunctions.gfncGetValue(mrsPrimary.Fields("DEST_VALUE"), "")
		
	End Sub
	
	Private Sub ClearRecord()
		
		txtFROM.Text = ""
		txtTO.Text = ""
		
		mstrTYPE_ID = "H"
		
	End Sub
	
	''' <summary>
	''' Trims both text boxes in place so the trimmed text is what gets saved, and returns True.
	''' </summary>
	Private Function ValidRecord() As Boolean
		' *** Validate Record ***
		ValidRecord = True
		
		txtFROM.Text = Trim(txtFROM.Text)
		txtTO.Text = Trim(txtTO.Text)
		
		
	End Function
	
	Private Sub txtFROM_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFROM.Enter
		Call HRFieldFunctions.gsubHighLight()
	End Sub
	
	Private Sub txtTO_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTO.Enter
		Call HRFieldFunctions.gsubHighLight()
	End Sub
End Class
