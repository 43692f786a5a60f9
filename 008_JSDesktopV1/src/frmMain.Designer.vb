<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bbrMenu = New Janus.Windows.ButtonBar.ButtonBar()
        Me.SuspendLayout()
        '
        'bbrMenu
        '
        Me.bbrMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.bbrMenu.Name = "bbrMenu"
        Me.bbrMenu.Width = 220
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.bbrMenu)
        Me.Name = "frmMain"
        Me.Text = "Drarovik HR"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents bbrMenu As Janus.Windows.ButtonBar.ButtonBar

End Class
