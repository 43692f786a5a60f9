<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHRFormEditorDuplicate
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
        Me.cmdDuplicate = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtFormNameOriginal = New System.Windows.Forms.TextBox()
        Me.txtFormReferenceOriginal = New System.Windows.Forms.TextBox()
        Me.txtFormReferenceNew = New System.Windows.Forms.TextBox()
        Me.txtFormNameNew = New System.Windows.Forms.TextBox()
        Me.lblFormReferenceNew = New DrarovikLabel()
        Me.lblFormNameNew = New DrarovikLabel()
        Me.lblFormRefOriginal = New DrarovikLabel()
        Me.ldlFormNameOriginal = New DrarovikLabel()
        Me.SuspendLayout()
        '
        'cmdDuplicate
        '
        Me.cmdDuplicate.Location = New System.Drawing.Point(280, 131)
        Me.cmdDuplicate.Name = "cmdDuplicate"
        Me.cmdDuplicate.Size = New System.Drawing.Size(70, 25)
        Me.cmdDuplicate.TabIndex = 4
        Me.cmdDuplicate.Text = "Duplicate"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(356, 131)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'txtFormNameOriginal
        '
        Me.txtFormNameOriginal.AcceptsReturn = True
        Me.txtFormNameOriginal.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormNameOriginal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormNameOriginal.Enabled = False
        Me.txtFormNameOriginal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormNameOriginal.Location = New System.Drawing.Point(152, 12)
        Me.txtFormNameOriginal.MaxLength = 0
        Me.txtFormNameOriginal.Name = "txtFormNameOriginal"
        Me.txtFormNameOriginal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormNameOriginal.Size = New System.Drawing.Size(258, 20)
        Me.txtFormNameOriginal.TabIndex = 0
        '
        'txtFormReferenceOriginal
        '
        Me.txtFormReferenceOriginal.AcceptsReturn = True
        Me.txtFormReferenceOriginal.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormReferenceOriginal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormReferenceOriginal.Enabled = False
        Me.txtFormReferenceOriginal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormReferenceOriginal.Location = New System.Drawing.Point(152, 38)
        Me.txtFormReferenceOriginal.MaxLength = 0
        Me.txtFormReferenceOriginal.Name = "txtFormReferenceOriginal"
        Me.txtFormReferenceOriginal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormReferenceOriginal.Size = New System.Drawing.Size(163, 20)
        Me.txtFormReferenceOriginal.TabIndex = 1
        '
        'txtFormReferenceNew
        '
        Me.txtFormReferenceNew.AcceptsReturn = True
        Me.txtFormReferenceNew.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormReferenceNew.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFormReferenceNew.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormReferenceNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormReferenceNew.Location = New System.Drawing.Point(152, 99)
        Me.txtFormReferenceNew.MaxLength = 0
        Me.txtFormReferenceNew.Name = "txtFormReferenceNew"
        Me.txtFormReferenceNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormReferenceNew.Size = New System.Drawing.Size(163, 20)
        Me.txtFormReferenceNew.TabIndex = 3
        '
        'txtFormNameNew
        '
        Me.txtFormNameNew.AcceptsReturn = True
        Me.txtFormNameNew.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormNameNew.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormNameNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormNameNew.Location = New System.Drawing.Point(152, 73)
        Me.txtFormNameNew.MaxLength = 0
        Me.txtFormNameNew.Name = "txtFormNameNew"
        Me.txtFormNameNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormNameNew.Size = New System.Drawing.Size(258, 20)
        Me.txtFormNameNew.TabIndex = 2
        '
        'lblFormReferenceNew
        '
        Me.lblFormReferenceNew.AutoSize = True
        Me.lblFormReferenceNew.Location = New System.Drawing.Point(10, 99)
        Me.lblFormReferenceNew.Name = "lblFormReferenceNew"
        Me.lblFormReferenceNew.Size = New System.Drawing.Size(108, 13)
        Me.lblFormReferenceNew.TabIndex = 54
        Me.lblFormReferenceNew.Text = "New Form Reference"
        '
        'lblFormNameNew
        '
        Me.lblFormNameNew.AutoSize = True
        Me.lblFormNameNew.Location = New System.Drawing.Point(10, 73)
        Me.lblFormNameNew.Name = "lblFormNameNew"
        Me.lblFormNameNew.Size = New System.Drawing.Size(86, 13)
        Me.lblFormNameNew.TabIndex = 52
        Me.lblFormNameNew.Text = "New Form Name"
        '
        'lblFormRefOriginal
        '
        Me.lblFormRefOriginal.AutoSize = True
        Me.lblFormRefOriginal.Location = New System.Drawing.Point(10, 41)
        Me.lblFormRefOriginal.Name = "lblFormRefOriginal"
        Me.lblFormRefOriginal.Size = New System.Drawing.Size(121, 13)
        Me.lblFormRefOriginal.TabIndex = 50
        Me.lblFormRefOriginal.Text = "Original Form Reference"
        '
        'ldlFormNameOriginal
        '
        Me.ldlFormNameOriginal.AutoSize = True
        Me.ldlFormNameOriginal.Location = New System.Drawing.Point(10, 15)
        Me.ldlFormNameOriginal.Name = "ldlFormNameOriginal"
        Me.ldlFormNameOriginal.Size = New System.Drawing.Size(99, 13)
        Me.ldlFormNameOriginal.TabIndex = 46
        Me.ldlFormNameOriginal.Text = "Original Form Name"
        '
        'frmHRFormEditorDuplicate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 168)
        Me.Controls.Add(Me.lblFormReferenceNew)
        Me.Controls.Add(Me.txtFormReferenceNew)
        Me.Controls.Add(Me.lblFormNameNew)
        Me.Controls.Add(Me.txtFormNameNew)
        Me.Controls.Add(Me.lblFormRefOriginal)
        Me.Controls.Add(Me.txtFormReferenceOriginal)
        Me.Controls.Add(Me.cmdDuplicate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.ldlFormNameOriginal)
        Me.Controls.Add(Me.txtFormNameOriginal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmHRFormEditorDuplicate"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form Duplicate"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdDuplicate As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ldlFormNameOriginal As DrarovikLabel
    Public WithEvents txtFormNameOriginal As System.Windows.Forms.TextBox
    Friend WithEvents lblFormRefOriginal As DrarovikLabel
    Public WithEvents txtFormReferenceOriginal As System.Windows.Forms.TextBox
    Friend WithEvents lblFormReferenceNew As DrarovikLabel
    Public WithEvents txtFormReferenceNew As System.Windows.Forms.TextBox
    Friend WithEvents lblFormNameNew As DrarovikLabel
    Public WithEvents txtFormNameNew As System.Windows.Forms.TextBox
End Class
