<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHRFormEditorView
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
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.cmdLaunch = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtFormRef = New System.Windows.Forms.TextBox
        Me.txtFormDescription = New System.Windows.Forms.TextBox
        Me.HelpABrotherOut = New System.Windows.Forms.HelpProvider
        Me.lblFormDescription = New GarraRia.DrarovikLabel
        Me.lblFormRef = New GarraRia.DrarovikLabel
        Me.lblFormURL = New GarraRia.DrarovikLabel
        Me.SuspendLayout()
        '
        'txtURL
        '
        Me.txtURL.AcceptsReturn = True
        Me.txtURL.BackColor = System.Drawing.SystemColors.Window
        Me.txtURL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtURL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpABrotherOut.SetHelpKeyword(Me.txtURL, "KEYWORDD")
        Me.HelpABrotherOut.SetHelpString(Me.txtURL, "THIS IS A STRING")
        Me.txtURL.Location = New System.Drawing.Point(154, 12)
        Me.txtURL.MaxLength = 0
        Me.txtURL.Name = "txtURL"
        Me.txtURL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpABrotherOut.SetShowHelp(Me.txtURL, True)
        Me.txtURL.Size = New System.Drawing.Size(258, 20)
        Me.txtURL.TabIndex = 41
        '
        'cmdLaunch
        '
        Me.cmdLaunch.Location = New System.Drawing.Point(266, 91)
        Me.cmdLaunch.Name = "cmdLaunch"
        Me.cmdLaunch.Size = New System.Drawing.Size(70, 25)
        Me.cmdLaunch.TabIndex = 43
        Me.cmdLaunch.Text = "Launch"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(342, 91)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 44
        Me.cmdCancel.Text = "Cancel"
        '
        'txtFormRef
        '
        Me.txtFormRef.AcceptsReturn = True
        Me.txtFormRef.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormRef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormRef.Location = New System.Drawing.Point(154, 65)
        Me.txtFormRef.MaxLength = 0
        Me.txtFormRef.Name = "txtFormRef"
        Me.txtFormRef.ReadOnly = True
        Me.txtFormRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormRef.Size = New System.Drawing.Size(258, 20)
        Me.txtFormRef.TabIndex = 45
        '
        'txtFormDescription
        '
        Me.txtFormDescription.AcceptsReturn = True
        Me.txtFormDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormDescription.Location = New System.Drawing.Point(154, 39)
        Me.txtFormDescription.MaxLength = 0
        Me.txtFormDescription.Name = "txtFormDescription"
        Me.txtFormDescription.ReadOnly = True
        Me.txtFormDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormDescription.Size = New System.Drawing.Size(258, 20)
        Me.txtFormDescription.TabIndex = 47
        '
        'lblFormDescription
        '
        Me.lblFormDescription.AutoSize = True
        Me.lblFormDescription.Location = New System.Drawing.Point(12, 42)
        Me.lblFormDescription.Name = "lblFormDescription"
        Me.lblFormDescription.Size = New System.Drawing.Size(86, 13)
        Me.lblFormDescription.TabIndex = 48
        Me.lblFormDescription.Text = "Form Description"
        '
        'lblFormRef
        '
        Me.lblFormRef.AutoSize = True
        Me.lblFormRef.Location = New System.Drawing.Point(12, 68)
        Me.lblFormRef.Name = "lblFormRef"
        Me.lblFormRef.Size = New System.Drawing.Size(83, 13)
        Me.lblFormRef.TabIndex = 46
        Me.lblFormRef.Text = "Form Reference"
        '
        'lblFormURL
        '
        Me.lblFormURL.AutoSize = True
        Me.lblFormURL.Location = New System.Drawing.Point(12, 15)
        Me.lblFormURL.Name = "lblFormURL"
        Me.lblFormURL.Size = New System.Drawing.Size(133, 13)
        Me.lblFormURL.TabIndex = 42
        Me.lblFormURL.Text = "URL of form example page"
        '
        'frmHRFormEditorView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 126)
        Me.Controls.Add(Me.lblFormDescription)
        Me.Controls.Add(Me.txtFormDescription)
        Me.Controls.Add(Me.lblFormRef)
        Me.Controls.Add(Me.txtFormRef)
        Me.Controls.Add(Me.cmdLaunch)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblFormURL)
        Me.Controls.Add(Me.txtURL)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHRFormEditorView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form View"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormURL As GarraRia.DrarovikLabel
    Public WithEvents txtURL As System.Windows.Forms.TextBox
    Public WithEvents cmdLaunch As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblFormRef As GarraRia.DrarovikLabel
    Public WithEvents txtFormRef As System.Windows.Forms.TextBox
    Friend WithEvents lblFormDescription As GarraRia.DrarovikLabel
    Public WithEvents txtFormDescription As System.Windows.Forms.TextBox
    Friend WithEvents HelpABrotherOut As System.Windows.Forms.HelpProvider
End Class
