Option Strict Off
Option Explicit On


Public Class frmTest

  Private mobjUO As New TestUO
  Private mstrSQL As String
  Private mstrEntity As String = "PNLEMPGRV"
  Private mstrMode As String
  Private mstrSEQ_ID As String
  Private mstrData As String
  Private mstrFormPainted As String

  Private Sub Form_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    
  End Sub

  ''' <summary>
  ''' Call this before the form is shown. The Load handler reads the mode and sequence id set here.
  ''' </summary>
  Public Sub GetArguments(
  ByVal strMode As String,
  Optional ByVal strSEQ_ID As String = "")
    mstrMode = strMode
    ' Insert mode ignores any sequence id passed in, so mstrSEQ_ID stays empty.
    If mstrMode <> "I" Then
      mstrSEQ_ID = strSEQ_ID
    End If
  End Sub

  Private Sub frmTest_Load(sender As Object, e As EventArgs) Handles mybase.Load
    ' Any mode other than A, D or I, including none, becomes E. That mode is view-only because the
    ' OK button is hidden below.
    If mstrMode <> "A" And mstrMode <> "D" And mstrMode <> "I" Then
      mstrMode = "E"
    End If

    ' Rename the OK button if in Delete mode
    If mstrMode = "D" Then
      cmdOK.Text = "&Delete"
    End If

    ' Only paint the form once
    If mstrFormPainted <> "Y" Then
      ' The flag is set before painting so the form is painted from the dictionary only once.
      mstrFormPainted = "Y"
      ' Paint form from Dictionary settings
      gsubPaintForm(Me, mstrMode, mstrEntity)
    End If

    ' Enable the Delete button if in delete mode
    If mstrMode = "D" Then
      cmdOK.Enabled = True
      cmdClose.Enabled = True
    End If

    If mstrMode <> "I" Then
      ' The record is always read with MODE "E", even in Add or Delete mode. This means every mode
      ' except Insert starts from the stored record.
      mstrData = vbNullString
      ' Depends on business object !
      gsubAddArgument(mstrData, "MODE", "E")
      ' Depends on business object !
      gsubAddArgument(mstrData, "ERRORS", "Y")
      gsubAddArgument(mstrData, "SEQ_ID", mstrSEQ_ID)

      ' Read all other fields - call Business object to read all entity data
      If (mobjUO.Transaction(mstrData) = True) Then
        ' RTrim strips trailing spaces from returned values so they do not show in the controls.
        txtSTATUS_ID.Text = RTrim(gfncGetArgument(mstrData, "STATUS_ID"))
        dtpSTART_DATE.Text = RTrim(gfncGetArgument(mstrData, "START_DATE"))
        dtpEND_DATE.Text = RTrim(gfncGetArgument(mstrData, "END_DATE"))
        dtpDECISION_DATE.Text = RTrim(gfncGetArgument(mstrData, "DECISION_DATE"))
        txtDESCRIPTION.Text = RTrim(gfncGetArgument(mstrData, "DESCRIPTION"))
        txtREFERENCE_ID.Text = RTrim(gfncGetArgument(mstrData, "REFERENCE_ID"))
        txtLEVEL_ID.Text = RTrim(gfncGetArgument(mstrData, "LEVEL_ID"))
        txtTYPE_ID.Text = RTrim(gfncGetArgument(mstrData, "TYPE_ID"))
        txtOUTCOME_ID.Text = RTrim(gfncGetArgument(mstrData, "OUTCOME_ID"))
        txtMAN_ID.Text = RTrim(gfncGetArgument(mstrData, "MAN_ID"))
      Else
        ' If the record cannot be read, the form reports error 001 and closes instead of showing
        ' empty fields.
        gsubError("001", True)
        Me.Close()
      End If
    End If

    ' Hide the OK button in Echo mode
    If mstrMode = "E" Then
      cmdOK.Visible = False
    End If

  End Sub

  Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
    ' OK button clicked so validate and update new data

    If mstrMode = "I" Then
      ' Insert Mode
      mstrData = vbNullString
    End If

    ' Add the standard arguments
    gsubAddArgument(mstrData, "MODE", mstrMode)
    ' Outside Insert mode, mstrData still holds the string built and read on load, so SEQ_ID goes
    ' along with the update.
    gsubAddArgument(mstrData, "ERRORS", "Y")

    ' Add the data from all the controls

    gsubAddArgument(mstrData, "STATUS_ID", txtSTATUS_ID.Text)
    gsubAddArgument(mstrData, "START_DATE", dtpSTART_DATE.Text)
    gsubAddArgument(mstrData, "END_DATE", dtpEND_DATE.Text)
    gsubAddArgument(mstrData, "DECISION_DATE", dtpDECISION_DATE.Text)
    gsubAddArgument(mstrData, "DESCRIPTION", txtDESCRIPTION.Text)
    gsubAddArgument(mstrData, "REFERENCE_ID", txtREFERENCE_ID.Text)
    gsubAddArgument(mstrData, "LEVEL_ID", txtLEVEL_ID.Text)
    gsubAddArgument(mstrData, "TYPE_ID", txtTYPE_ID.Text)
    gsubAddArgument(mstrData, "OUTCOME_ID", txtOUTCOME_ID.Text)
    gsubAddArgument(mstrData, "MAN_ID", txtMAN_ID.Text)

    ' Call business object to Add/Change/Delete the entity data
    If (mobjUO.Transaction(mstrData) = True) Then
      ' In E mode OK is hidden, so the Else branch is reached only in Insert mode. There the
      ' screen is cleared for the next entry.
      If mstrMode = "A" Or mstrMode = "D" Then
        ' Added or deleted OK so close the screen
        Me.Close()
      Else
        ' Clear the screen for a new record
        ClearRecord()
      End If
    End If

  End Sub

  Private Sub cmdBOTest_Click(sender As Object, e As EventArgs) Handles cmdBOTest.Click
    Dim varKeyArray(3) As Object
    Dim vartDESC(3) As Object

    varKeyArray(1) = "0000002302"
    ' Element 0 of both arrays is left empty, and only element 1 of the key array is set.
    Call gfncPrintReport("P11", "1", varKeyArray, vartDESC)
  End Sub

  Private Sub ClearRecord()
    ' Clear all the controls on the screen
    txtSTATUS_ID.Text = ""
    dtpSTART_DATE.Text = ""
    dtpEND_DATE.Text = ""
    dtpDECISION_DATE.Text = ""
    txtDESCRIPTION.Text = ""
    txtREFERENCE_ID.Text = ""
    txtLEVEL_ID.Text = ""
    txtTYPE_ID.Text = ""
    txtOUTCOME_ID.Text = ""
    txtMAN_ID.Text = ""
  End Sub

  ''' <summary>
  ''' Leaving the type field replaces whatever is in Description with the text looked up for that
  ''' type code.
  ''' </summary>
  Private Sub txtTYPE_ID_LostFocus(sender As Object, e As EventArgs) Handles txtTYPE_ID.Leave
    ' Use the code value to read the text value and store on the Info screen
    txtDESCRIPTION.Text = gfncGetDataItem(
    "PNLGRVTYP", txtTYPE_ID.Text, "DESCRIPTION", "")
  End Sub

  Private Sub lblDECISION_DATE_Click(sender As Object, e As EventArgs) Handles lblDECISION_DATE.Click
    gsubHelp(Me, Me.lblDECISION_DATE)
  End Sub

  Private Sub lblDESCRIPTION_Click(sender As Object, e As EventArgs) Handles lblDESCRIPTION.Click
    gsubHelp(Me, Me.lblDESCRIPTION)
  End Sub

  Private Sub lblEND_DATE_Click(sender As Object, e As EventArgs) Handles lblEND_DATE.Click
    gsubHelp(Me, Me.lblEND_DATE)
  End Sub

  Private Sub lblLEVEL_ID_Click(sender As Object, e As EventArgs) Handles lblLEVEL_ID.Click
    gsubHelp(Me, Me.lblLEVEL_ID)
  End Sub

  Private Sub lblMAN_ID_Click(sender As Object, e As EventArgs) Handles lblMAN_ID.Click
    gsubHelp(Me, Me.lblMAN_ID)
  End Sub

  Private Sub lblOUTCOME_ID_Click(sender As Object, e As EventArgs) Handles lblOUTCOME_ID.Click
    gsubHelp(Me, Me.lblOUTCOME_ID)
  End Sub

  Private Sub lblREFERENCE_Click(sender As Object, e As EventArgs) Handles lblREFERENCE_ID.Click
    gsubHelp(Me, Me.lblREFERENCE_ID)
  End Sub

  Private Sub lblSTART_DATE_Click(sender As Object, e As EventArgs) Handles lblSTART_DATE.Click
    gsubHelp(Me, Me.lblSTART_DATE)
  End Sub

  Private Sub lblSTATUS_ID_Click(sender As Object, e As EventArgs) Handles lblSTATUS_ID.Click
    gsubHelp(Me, Me.lblSTATUS_ID)
  End Sub

  Private Sub lblTYPE_ID_Click(sender As Object, e As EventArgs) Handles lblTYPE_ID.Click
    gsubHelp(Me, Me.lblTYPE_ID)
  End Sub

  Private Sub txtDESCRIPTION_GotFocus(sender As Object, e As EventArgs) Handles txtDESCRIPTION.Enter
    gsubHighLight()
  End Sub

  Private Sub txtREFERENCE_ID_GotFocus(sender As Object, e As EventArgs) Handles txtREFERENCE_ID.Enter
    gsubHighLight()
  End Sub
End Class
