<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaultDBVersion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraDefaultVersion = New System.Windows.Forms.GroupBox()
        Me.txtDefaultVersion = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fraDefaultVersion.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraDefaultVersion
        '
        Me.fraDefaultVersion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDefaultVersion.Controls.Add(Me.txtDefaultVersion)
        Me.fraDefaultVersion.Controls.Add(Me.Label1)
        Me.fraDefaultVersion.Location = New System.Drawing.Point(12, 12)
        Me.fraDefaultVersion.Name = "fraDefaultVersion"
        Me.fraDefaultVersion.Size = New System.Drawing.Size(227, 72)
        Me.fraDefaultVersion.TabIndex = 27
        Me.fraDefaultVersion.TabStop = False
        '
        'txtDefaultVersion
        '
        Me.txtDefaultVersion.Enabled = False
        Me.txtDefaultVersion.Location = New System.Drawing.Point(124, 29)
        Me.txtDefaultVersion.Name = "txtDefaultVersion"
        Me.txtDefaultVersion.Size = New System.Drawing.Size(84, 20)
        Me.txtDefaultVersion.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Default Version"
        '
        'frmDefaultDBVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(251, 96)
        Me.Controls.Add(Me.fraDefaultVersion)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefaultDBVersion"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Default Version"
        Me.fraDefaultVersion.ResumeLayout(False)
        Me.fraDefaultVersion.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraDefaultVersion As System.Windows.Forms.GroupBox
    Friend WithEvents txtDefaultVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
