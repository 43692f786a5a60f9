''' <summary>
''' The e-mail settings (Ctrl+F10 on the desktop): mail server, port and sender address, held as
''' ADM parameters.
''' </summary>
Public Class frmEmailSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The parameter names, the labels in New and the text boxes are matched by position. Entry i
    ''' of each array belongs together, so all three must keep the same order.
    ''' </summary>
    Private ReadOnly marrParams() As String = {"EMAILSMTP", "EMAILPORT", "EMAILFROM"}
    Friend WithEvents tblMain As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
    Friend txtValues() As TextBox = {New TextBox With {.Width = 250}, New TextBox With {.Width = 60}, New TextBox With {.Width = 250}}
    Friend WithEvents cmdOK As New Button With {.Text = "&OK"}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "E-mail Settings"
        Me.Size = New Size(400, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Dim arrLabels() As String = {"Mail server", "Port", "Sender address"}
        For i As Integer = 0 To 2
            tblMain.Controls.Add(New Label With {.Text = arrLabels(i), .AutoSize = True}, 0, i)
            tblMain.Controls.Add(txtValues(i), 1, i)
        Next
        tblMain.Controls.Add(cmdOK, 0, 3)
        tblMain.Controls.Add(cmdCancel, 1, 3)
        Me.Controls.Add(tblMain)
        Me.CancelButton = cmdCancel
    End Sub

    Private Sub frmEmailSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        For i As Integer = 0 To 2
            ' Each box is filled on Load from the "UK" / "ADM" parameter of the same index.
            txtValues(i).Text = gGetParameter("UK", "ADM", marrParams(i))
        Next
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        For i As Integer = 0 To 2
            ' Values are stored trimmed under the same keys they were read from. Cancel closes the
            ' form without writing any of them.
            gSetParameter("UK", "ADM", marrParams(i), Trim(txtValues(i).Text))
        Next
        Me.Close()
    End Sub

End Class
