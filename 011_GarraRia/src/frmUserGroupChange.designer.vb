<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserGroupChange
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
        Me.lstGroupA = New System.Windows.Forms.ListBox()
        Me.lstGroupB = New System.Windows.Forms.ListBox()
        Me.cboGroupA = New System.Windows.Forms.ComboBox()
        Me.cboGroupB = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnAlltoB = New System.Windows.Forms.Button()
        Me.btnSingletoB = New System.Windows.Forms.Button()
        Me.btnSingletoA = New System.Windows.Forms.Button()
        Me.btnAlltoA = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstGroupA
        '
        Me.lstGroupA.FormattingEnabled = True
        Me.lstGroupA.Location = New System.Drawing.Point(12, 134)
        Me.lstGroupA.Name = "lstGroupA"
        Me.lstGroupA.Size = New System.Drawing.Size(216, 290)
        Me.lstGroupA.TabIndex = 0
        '
        'lstGroupB
        '
        Me.lstGroupB.FormattingEnabled = True
        Me.lstGroupB.Location = New System.Drawing.Point(320, 134)
        Me.lstGroupB.Name = "lstGroupB"
        Me.lstGroupB.Size = New System.Drawing.Size(216, 290)
        Me.lstGroupB.TabIndex = 1
        '
        'cboGroupA
        '
        Me.cboGroupA.FormattingEnabled = True
        Me.cboGroupA.Location = New System.Drawing.Point(12, 94)
        Me.cboGroupA.Name = "cboGroupA"
        Me.cboGroupA.Size = New System.Drawing.Size(216, 21)
        Me.cboGroupA.TabIndex = 2
        '
        'cboGroupB
        '
        Me.cboGroupB.FormattingEnabled = True
        Me.cboGroupB.Location = New System.Drawing.Point(320, 94)
        Me.cboGroupB.Name = "cboGroupB"
        Me.cboGroupB.Size = New System.Drawing.Size(216, 21)
        Me.cboGroupB.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(519, 26)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Here you are able to manage the group a user belongs to.  Use the list boxes belo" & _
            "w to switch users between " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "two groups. "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Please select a group"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(317, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Please select a group"
        '
        'btnAlltoB
        '
        Me.btnAlltoB.Location = New System.Drawing.Point(249, 152)
        Me.btnAlltoB.Name = "btnAlltoB"
        Me.btnAlltoB.Size = New System.Drawing.Size(50, 29)
        Me.btnAlltoB.TabIndex = 7
        Me.btnAlltoB.Text = ">>"
        Me.btnAlltoB.UseVisualStyleBackColor = True
        '
        'btnSingletoB
        '
        Me.btnSingletoB.Location = New System.Drawing.Point(249, 197)
        Me.btnSingletoB.Name = "btnSingletoB"
        Me.btnSingletoB.Size = New System.Drawing.Size(50, 29)
        Me.btnSingletoB.TabIndex = 8
        Me.btnSingletoB.Text = ">"
        Me.btnSingletoB.UseVisualStyleBackColor = True
        '
        'btnSingletoA
        '
        Me.btnSingletoA.Location = New System.Drawing.Point(249, 242)
        Me.btnSingletoA.Name = "btnSingletoA"
        Me.btnSingletoA.Size = New System.Drawing.Size(50, 29)
        Me.btnSingletoA.TabIndex = 9
        Me.btnSingletoA.Text = "<"
        Me.btnSingletoA.UseVisualStyleBackColor = True
        '
        'btnAlltoA
        '
        Me.btnAlltoA.Location = New System.Drawing.Point(249, 287)
        Me.btnAlltoA.Name = "btnAlltoA"
        Me.btnAlltoA.Size = New System.Drawing.Size(50, 29)
        Me.btnAlltoA.TabIndex = 10
        Me.btnAlltoA.Text = "<<"
        Me.btnAlltoA.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(234, 355)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 41)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save Changes"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmUserGroupChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 450)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnAlltoA)
        Me.Controls.Add(Me.btnSingletoA)
        Me.Controls.Add(Me.btnSingletoB)
        Me.Controls.Add(Me.btnAlltoB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboGroupB)
        Me.Controls.Add(Me.cboGroupA)
        Me.Controls.Add(Me.lstGroupB)
        Me.Controls.Add(Me.lstGroupA)
        Me.Name = "frmUserGroupChange"
        Me.Text = "User Group Management"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstGroupA As System.Windows.Forms.ListBox
    Friend WithEvents lstGroupB As System.Windows.Forms.ListBox
    Friend WithEvents cboGroupA As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroupB As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnAlltoB As System.Windows.Forms.Button
    Friend WithEvents btnSingletoB As System.Windows.Forms.Button
    Friend WithEvents btnSingletoA As System.Windows.Forms.Button
    Friend WithEvents btnAlltoA As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button

End Class
