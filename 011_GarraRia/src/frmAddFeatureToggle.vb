''' <summary>
''' Adds a feature toggle (LoadForm("")) or edits one (LoadForm(toggle id)): its code,
''' description and activation code in ADMFEATURE. A new toggle gets an inactive status row
''' (ADMFEATSTATUS) for the current variation, which the toggles screen then activates.
''' </summary>
Public Class frmAddFeatureToggle
    Inherits System.Windows.Forms.Form

    Friend WithEvents tblMain As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
    Friend WithEvents txtCode As New TextBox With {.Width = 250}
    Friend WithEvents txtDescription As New TextBox With {.Width = 250}
    Friend WithEvents txtActivationCode As New TextBox With {.Width = 250}
    Friend WithEvents btnSave As New Button With {.Text = "&Save"}
    ''' <summary>
    ''' With DialogResult set to Cancel, a click closes the modal dialog without any handler.
    ''' CancelButton in New does the same for the Esc key, and neither path saves anything.
    ''' </summary>
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' An empty id means a new toggle. LoadForm sets it, and btnSave_Click replaces it with the new
    ''' id when it inserts.
    ''' </summary>
    Private mstrToggleId As String

    Public Sub New()
        Me.Text = "Feature Toggle"
        Me.Size = New Size(400, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Dim arrLabels() As String = {"Code", "Description", "Activation code"}
        Dim arrBoxes() As TextBox = {txtCode, txtDescription, txtActivationCode}
        ' Label i and box i share row i, for rows 0 to 2. The buttons then take row 3.
        For i As Integer = 0 To 2
            tblMain.Controls.Add(New Label With {.Text = arrLabels(i), .AutoSize = True}, 0, i)
            tblMain.Controls.Add(arrBoxes(i), 1, i)
        Next
        tblMain.Controls.Add(btnSave, 0, 3)
        tblMain.Controls.Add(btnCancel, 1, 3)
        Me.Controls.Add(tblMain)
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' When editing, the boxes are filled before ShowDialog, which blocks until the form closes. An
    ''' id with no row leaves the boxes blank.
    ''' </summary>
    Public Sub LoadForm(ByVal strToggleId As String)
        mstrToggleId = strToggleId
        If mstrToggleId <> String.Empty Then
            Dim rs As ADODB.Recordset = gfncExecute("SELECT TOGGLE_CODE, TOGGLE_DESC, ACTIVATION_CODE FROM ADMFEATURE WHERE TOGGLE_ID = ?", "", mstrToggleId)
            If Not rs.EOF Then
                txtCode.Text = gfncGetValue(rs.Fields("TOGGLE_CODE")).ToString()
                txtDescription.Text = gfncGetValue(rs.Fields("TOGGLE_DESC")).ToString()
                txtActivationCode.Text = gfncGetValue(rs.Fields("ACTIVATION_CODE")).ToString()
            End If
        End If
        Me.ShowDialog()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If mstrToggleId = String.Empty Then
            ' The new id is the table's highest TOGGLE_ID plus one. With a maximum of 7 the new
            ' toggle gets 8. Val turns text that does not start with a number into 0, so if the
            ' maximum reads as empty the first id is 1.
            Dim rs As ADODB.Recordset = gfncExecute("SELECT MAX(TOGGLE_ID) AS TOGGLE_ID FROM ADMFEATURE", "")
            mstrToggleId = CStr(Val(gfncGetValue(rs.Fields("TOGGLE_ID")).ToString()) + 1)
            ' The toggle row itself is stored with IS_ACTIVE set to 1. Only the status row below
            ' starts at 0.
            gfncExecute("INSERT INTO ADMFEATURE (TOGGLE_ID, TOGGLE_CODE, TOGGLE_DESC, ACTIVATION_CODE, IS_ACTIVE) VALUES (?, ?, ?, ?, 1)", "",
                        mstrToggleId, txtCode.Text, txtDescription.Text, txtActivationCode.Text)
            ' The status row is keyed by the current variation and stamped with the local time as
            ' text in 24-hour yyyy-MM-dd HH:mm:ss form.
            gfncExecute("INSERT INTO ADMFEATSTATUS (TOGGLE_ID, TEMPLATE_ID, STATUS, CREATEDE_DATE) VALUES (?, ?, 0, ?)", "",
                        mstrToggleId, VARIATION_ID(), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        Else
            gfncExecute("UPDATE ADMFEATURE SET TOGGLE_CODE = ?, TOGGLE_DESC = ?, ACTIVATION_CODE = ? WHERE TOGGLE_ID = ?", "",
                        txtCode.Text, txtDescription.Text, txtActivationCode.Text, mstrToggleId)
        End If
        ' Closing ends the ShowDialog call, so LoadForm returns to its caller.
        Me.Close()
    End Sub

End Class
