<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHRFormBuilder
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
        Me.txtRefCode = New System.Windows.Forms.TextBox()
        Me.lblRefCode = New System.Windows.Forms.Label()
        Me.txtLabelWidth = New System.Windows.Forms.TextBox()
        Me.lblLabelWidth = New System.Windows.Forms.Label()
        Me.txtFormName = New System.Windows.Forms.TextBox()
        Me.lblFormName = New System.Windows.Forms.Label()
        Me.lblFormType = New System.Windows.Forms.Label()
        Me.lblUserRole = New System.Windows.Forms.Label()
        Me.cboFormType = New System.Windows.Forms.ComboBox()
        Me.cboUserRole = New System.Windows.Forms.ComboBox()
        Me.cmdView = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdEditFilter = New System.Windows.Forms.Button()
        Me.cmdInclude = New System.Windows.Forms.Button()
        Me.cmdExclude = New System.Windows.Forms.Button()
        Me.cmdMoveFieldD = New System.Windows.Forms.Button()
        Me.cmdMoveFieldU = New System.Windows.Forms.Button()
        Me.cmdAddHeader = New System.Windows.Forms.Button()
        Me.lblDisplayOrder = New System.Windows.Forms.Label()
        Me.lblGroupName = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lstGroups = New System.Windows.Forms.ListBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.cmdMoveDown = New System.Windows.Forms.Button()
        Me.cmdMoveUp = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.lblGroupFields = New System.Windows.Forms.Label()
        Me.lblEntityField = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtRefCode
        '
        Me.txtRefCode.Location = New System.Drawing.Point(116, 15)
        Me.txtRefCode.MaxLength = 25
        Me.txtRefCode.Name = "txtRefCode"
        Me.txtRefCode.Size = New System.Drawing.Size(181, 20)
        Me.txtRefCode.TabIndex = 11
        '
        'lblRefCode
        '
        Me.lblRefCode.AutoSize = True
        Me.lblRefCode.Location = New System.Drawing.Point(12, 18)
        Me.lblRefCode.Name = "lblRefCode"
        Me.lblRefCode.Size = New System.Drawing.Size(85, 13)
        Me.lblRefCode.TabIndex = 10
        Me.lblRefCode.Text = "Reference Code"
        '
        'txtLabelWidth
        '
        Me.txtLabelWidth.Location = New System.Drawing.Point(116, 94)
        Me.txtLabelWidth.MaxLength = 25
        Me.txtLabelWidth.Name = "txtLabelWidth"
        Me.txtLabelWidth.Size = New System.Drawing.Size(53, 20)
        Me.txtLabelWidth.TabIndex = 13
        '
        'lblLabelWidth
        '
        Me.lblLabelWidth.AutoSize = True
        Me.lblLabelWidth.Location = New System.Drawing.Point(12, 97)
        Me.lblLabelWidth.Name = "lblLabelWidth"
        Me.lblLabelWidth.Size = New System.Drawing.Size(81, 13)
        Me.lblLabelWidth.TabIndex = 12
        Me.lblLabelWidth.Text = "Label Width (%)"
        '
        'txtFormName
        '
        Me.txtFormName.Location = New System.Drawing.Point(116, 41)
        Me.txtFormName.MaxLength = 25
        Me.txtFormName.Name = "txtFormName"
        Me.txtFormName.Size = New System.Drawing.Size(181, 20)
        Me.txtFormName.TabIndex = 15
        '
        'lblFormName
        '
        Me.lblFormName.AutoSize = True
        Me.lblFormName.Location = New System.Drawing.Point(12, 44)
        Me.lblFormName.Name = "lblFormName"
        Me.lblFormName.Size = New System.Drawing.Size(61, 13)
        Me.lblFormName.TabIndex = 14
        Me.lblFormName.Text = "Form Name"
        '
        'lblFormType
        '
        Me.lblFormType.AutoSize = True
        Me.lblFormType.Location = New System.Drawing.Point(12, 123)
        Me.lblFormType.Name = "lblFormType"
        Me.lblFormType.Size = New System.Drawing.Size(57, 13)
        Me.lblFormType.TabIndex = 16
        Me.lblFormType.Text = "Form Type"
        '
        'lblUserRole
        '
        Me.lblUserRole.AutoSize = True
        Me.lblUserRole.Location = New System.Drawing.Point(12, 70)
        Me.lblUserRole.Name = "lblUserRole"
        Me.lblUserRole.Size = New System.Drawing.Size(54, 13)
        Me.lblUserRole.TabIndex = 17
        Me.lblUserRole.Text = "User Role"
        '
        'cboFormType
        '
        Me.cboFormType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormType.FormattingEnabled = True
        Me.cboFormType.Location = New System.Drawing.Point(116, 120)
        Me.cboFormType.Name = "cboFormType"
        Me.cboFormType.Size = New System.Drawing.Size(226, 21)
        Me.cboFormType.TabIndex = 18
        '
        'cboUserRole
        '
        Me.cboUserRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserRole.FormattingEnabled = True
        Me.cboUserRole.Location = New System.Drawing.Point(116, 67)
        Me.cboUserRole.Name = "cboUserRole"
        Me.cboUserRole.Size = New System.Drawing.Size(181, 21)
        Me.cboUserRole.TabIndex = 19
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(15, 160)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(78, 23)
        Me.cmdView.TabIndex = 20
        Me.cmdView.Text = "View"
        Me.cmdView.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(219, 160)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(78, 23)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(116, 160)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(78, 23)
        Me.cmdSave.TabIndex = 22
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdEditFilter
        '
        Me.cmdEditFilter.Location = New System.Drawing.Point(351, 160)
        Me.cmdEditFilter.Name = "cmdEditFilter"
        Me.cmdEditFilter.Size = New System.Drawing.Size(98, 23)
        Me.cmdEditFilter.TabIndex = 23
        Me.cmdEditFilter.Text = "Edit Filter"
        Me.cmdEditFilter.UseVisualStyleBackColor = True
        '
        'cmdInclude
        '
        Me.cmdInclude.Location = New System.Drawing.Point(351, 15)
        Me.cmdInclude.Name = "cmdInclude"
        Me.cmdInclude.Size = New System.Drawing.Size(98, 23)
        Me.cmdInclude.TabIndex = 24
        Me.cmdInclude.Text = "Include"
        Me.cmdInclude.UseVisualStyleBackColor = True
        '
        'cmdExclude
        '
        Me.cmdExclude.Location = New System.Drawing.Point(351, 44)
        Me.cmdExclude.Name = "cmdExclude"
        Me.cmdExclude.Size = New System.Drawing.Size(98, 23)
        Me.cmdExclude.TabIndex = 25
        Me.cmdExclude.Text = "Exclude"
        Me.cmdExclude.UseVisualStyleBackColor = True
        '
        'cmdMoveFieldD
        '
        Me.cmdMoveFieldD.Location = New System.Drawing.Point(351, 102)
        Me.cmdMoveFieldD.Name = "cmdMoveFieldD"
        Me.cmdMoveFieldD.Size = New System.Drawing.Size(98, 23)
        Me.cmdMoveFieldD.TabIndex = 26
        Me.cmdMoveFieldD.Text = "Move Field Down"
        Me.cmdMoveFieldD.UseVisualStyleBackColor = True
        '
        'cmdMoveFieldU
        '
        Me.cmdMoveFieldU.Location = New System.Drawing.Point(351, 73)
        Me.cmdMoveFieldU.Name = "cmdMoveFieldU"
        Me.cmdMoveFieldU.Size = New System.Drawing.Size(98, 23)
        Me.cmdMoveFieldU.TabIndex = 27
        Me.cmdMoveFieldU.Text = "Move Field Up"
        Me.cmdMoveFieldU.UseVisualStyleBackColor = True
        '
        'cmdAddHeader
        '
        Me.cmdAddHeader.Location = New System.Drawing.Point(351, 131)
        Me.cmdAddHeader.Name = "cmdAddHeader"
        Me.cmdAddHeader.Size = New System.Drawing.Size(98, 23)
        Me.cmdAddHeader.TabIndex = 28
        Me.cmdAddHeader.Text = "Add Header"
        Me.cmdAddHeader.UseVisualStyleBackColor = True
        '
        'lblDisplayOrder
        '
        Me.lblDisplayOrder.AutoSize = True
        Me.lblDisplayOrder.Location = New System.Drawing.Point(549, 44)
        Me.lblDisplayOrder.Name = "lblDisplayOrder"
        Me.lblDisplayOrder.Size = New System.Drawing.Size(82, 13)
        Me.lblDisplayOrder.TabIndex = 30
        Me.lblDisplayOrder.Text = "Order of Display"
        '
        'lblGroupName
        '
        Me.lblGroupName.AutoSize = True
        Me.lblGroupName.Location = New System.Drawing.Point(549, 18)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(67, 13)
        Me.lblGroupName.TabIndex = 29
        Me.lblGroupName.Text = "Group Name"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(827, 15)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(98, 23)
        Me.cmdAdd.TabIndex = 31
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lstGroups
        '
        Me.lstGroups.FormattingEnabled = True
        Me.lstGroups.Location = New System.Drawing.Point(640, 44)
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.Size = New System.Drawing.Size(181, 82)
        Me.lstGroups.TabIndex = 38
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(640, 17)
        Me.txtGroupName.MaxLength = 25
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(181, 20)
        Me.txtGroupName.TabIndex = 39
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Location = New System.Drawing.Point(827, 102)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(98, 23)
        Me.cmdMoveDown.TabIndex = 40
        Me.cmdMoveDown.Text = "Move Down"
        Me.cmdMoveDown.UseVisualStyleBackColor = True
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Location = New System.Drawing.Point(827, 73)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(98, 23)
        Me.cmdMoveUp.TabIndex = 41
        Me.cmdMoveUp.Text = "Move Up"
        Me.cmdMoveUp.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(827, 44)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(98, 23)
        Me.cmdDelete.TabIndex = 42
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'lblGroupFields
        '
        Me.lblGroupFields.AutoSize = True
        Me.lblGroupFields.Location = New System.Drawing.Point(676, 213)
        Me.lblGroupFields.Name = "lblGroupFields"
        Me.lblGroupFields.Size = New System.Drawing.Size(66, 13)
        Me.lblGroupFields.TabIndex = 43
        Me.lblGroupFields.Text = "Group Fields"
        '
        'lblEntityField
        '
        Me.lblEntityField.AutoSize = True
        Me.lblEntityField.Location = New System.Drawing.Point(199, 213)
        Me.lblEntityField.Name = "lblEntityField"
        Me.lblEntityField.Size = New System.Drawing.Size(63, 13)
        Me.lblEntityField.TabIndex = 44
        Me.lblEntityField.Text = "Entity Fields"
        '
        'frmHRFormBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(961, 439)
        Me.Controls.Add(Me.lblEntityField)
        Me.Controls.Add(Me.lblGroupFields)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.lstGroups)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblDisplayOrder)
        Me.Controls.Add(Me.lblGroupName)
        Me.Controls.Add(Me.cmdAddHeader)
        Me.Controls.Add(Me.cmdMoveFieldU)
        Me.Controls.Add(Me.cmdMoveFieldD)
        Me.Controls.Add(Me.cmdExclude)
        Me.Controls.Add(Me.cmdInclude)
        Me.Controls.Add(Me.cmdEditFilter)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.cboUserRole)
        Me.Controls.Add(Me.cboFormType)
        Me.Controls.Add(Me.lblUserRole)
        Me.Controls.Add(Me.lblFormType)
        Me.Controls.Add(Me.txtFormName)
        Me.Controls.Add(Me.lblFormName)
        Me.Controls.Add(Me.txtLabelWidth)
        Me.Controls.Add(Me.lblLabelWidth)
        Me.Controls.Add(Me.txtRefCode)
        Me.Controls.Add(Me.lblRefCode)
        Me.Name = "frmHRFormBuilder"
        Me.Text = "frmHRFormBuilder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtRefCode As TextBox
    Friend WithEvents lblRefCode As Label
    Friend WithEvents txtLabelWidth As TextBox
    Friend WithEvents lblLabelWidth As Label
    Friend WithEvents txtFormName As TextBox
    Friend WithEvents lblFormName As Label
    Friend WithEvents lblFormType As Label
    Friend WithEvents lblUserRole As Label
    Friend WithEvents cboFormType As ComboBox
    Friend WithEvents cboUserRole As ComboBox
    Friend WithEvents cmdView As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdEditFilter As Button
    Friend WithEvents cmdInclude As Button
    Friend WithEvents cmdExclude As Button
    Friend WithEvents cmdMoveFieldD As Button
    Friend WithEvents cmdMoveFieldU As Button
    Friend WithEvents cmdAddHeader As Button
    Friend WithEvents lblDisplayOrder As Label
    Friend WithEvents lblGroupName As Label
    Friend WithEvents cmdAdd As Button
    Friend WithEvents lstGroups As ListBox
    Friend WithEvents txtGroupName As TextBox
    Friend WithEvents cmdMoveDown As Button
    Friend WithEvents cmdMoveUp As Button
    Friend WithEvents cmdDelete As Button
    Friend WithEvents lblGroupFields As Label
    Friend WithEvents lblEntityField As Label
End Class
