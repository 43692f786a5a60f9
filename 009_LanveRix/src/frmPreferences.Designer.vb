<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreferences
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
        Me.components = New System.ComponentModel.Container
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.cboGroupStyle = New System.Windows.Forms.ComboBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.grpExplorerBar = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboExplorerBarColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.grpGrid = New System.Windows.Forms.GroupBox
        Me.cboGridWFTextColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.rdoGridLinesOn = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.rdoGridLinesOff = New System.Windows.Forms.RadioButton
        Me.cboGridAttachmentsTextColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboGridNotesTextColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpUDF = New System.Windows.Forms.GroupBox
        Me.cboCustomMandatoryColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboCustomWarningColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboGridBarColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.grpDiary = New System.Windows.Forms.GroupBox
        Me.cboDiaryTrainingColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboDiaryAbsenceColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.cboDiaryLeaveColour = New Infragistics.Win.UltraWinEditors.UltraColorPicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.grpExplorerBar.SuspendLayout()
        CType(Me.cboExplorerBarColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGrid.SuspendLayout()
        CType(Me.cboGridWFTextColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGridAttachmentsTextColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGridNotesTextColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpUDF.SuspendLayout()
        CType(Me.cboCustomMandatoryColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboCustomWarningColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboGridBarColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDiary.SuspendLayout()
        CType(Me.cboDiaryTrainingColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDiaryAbsenceColour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDiaryLeaveColour, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(249, 503)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 31
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(330, 503)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 32
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Style"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Group Style"
        '
        'cboStyle
        '
        Me.cboStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStyle.DisplayMember = "Text"
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.FormattingEnabled = True
        Me.cboStyle.Location = New System.Drawing.Point(99, 25)
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(274, 21)
        Me.cboStyle.TabIndex = 4
        Me.cboStyle.ValueMember = "Key"
        '
        'cboGroupStyle
        '
        Me.cboGroupStyle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGroupStyle.DisplayMember = "Text"
        Me.cboGroupStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroupStyle.FormattingEnabled = True
        Me.cboGroupStyle.Location = New System.Drawing.Point(99, 52)
        Me.cboGroupStyle.Name = "cboGroupStyle"
        Me.cboGroupStyle.Size = New System.Drawing.Size(274, 21)
        Me.cboGroupStyle.TabIndex = 6
        Me.cboGroupStyle.ValueMember = "Key"
        '
        'grpExplorerBar
        '
        Me.grpExplorerBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpExplorerBar.Controls.Add(Me.Label2)
        Me.grpExplorerBar.Controls.Add(Me.cboExplorerBarColour)
        Me.grpExplorerBar.Controls.Add(Me.Label1)
        Me.grpExplorerBar.Controls.Add(Me.Label5)
        Me.grpExplorerBar.Controls.Add(Me.cboStyle)
        Me.grpExplorerBar.Controls.Add(Me.cboGroupStyle)
        Me.grpExplorerBar.Location = New System.Drawing.Point(15, 40)
        Me.grpExplorerBar.Name = "grpExplorerBar"
        Me.grpExplorerBar.Size = New System.Drawing.Size(391, 115)
        Me.grpExplorerBar.TabIndex = 2
        Me.grpExplorerBar.TabStop = False
        Me.grpExplorerBar.Text = "Explorer Bar"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Back Colour"
        '
        'cboExplorerBarColour
        '
        Me.cboExplorerBarColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboExplorerBarColour.Location = New System.Drawing.Point(99, 79)
        Me.cboExplorerBarColour.Name = "cboExplorerBarColour"
        Me.cboExplorerBarColour.Size = New System.Drawing.Size(274, 22)
        Me.cboExplorerBarColour.TabIndex = 8
        Me.cboExplorerBarColour.Text = "Control"
        '
        'grpGrid
        '
        Me.grpGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGrid.Controls.Add(Me.cboGridWFTextColour)
        Me.grpGrid.Controls.Add(Me.Label8)
        Me.grpGrid.Controls.Add(Me.rdoGridLinesOn)
        Me.grpGrid.Controls.Add(Me.Label7)
        Me.grpGrid.Controls.Add(Me.rdoGridLinesOff)
        Me.grpGrid.Controls.Add(Me.cboGridAttachmentsTextColour)
        Me.grpGrid.Controls.Add(Me.cboGridNotesTextColour)
        Me.grpGrid.Controls.Add(Me.Label6)
        Me.grpGrid.Controls.Add(Me.Label3)
        Me.grpGrid.Location = New System.Drawing.Point(15, 160)
        Me.grpGrid.Name = "grpGrid"
        Me.grpGrid.Size = New System.Drawing.Size(391, 129)
        Me.grpGrid.TabIndex = 9
        Me.grpGrid.TabStop = False
        Me.grpGrid.Text = "Grid"
        '
        'cboGridWFTextColour
        '
        Me.cboGridWFTextColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGridWFTextColour.Location = New System.Drawing.Point(99, 76)
        Me.cboGridWFTextColour.Name = "cboGridWFTextColour"
        Me.cboGridWFTextColour.Size = New System.Drawing.Size(274, 22)
        Me.cboGridWFTextColour.TabIndex = 15
        Me.cboGridWFTextColour.Text = "Control"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Workflow Text"
        '
        'rdoGridLinesOn
        '
        Me.rdoGridLinesOn.AutoSize = True
        Me.rdoGridLinesOn.Location = New System.Drawing.Point(146, 104)
        Me.rdoGridLinesOn.Name = "rdoGridLinesOn"
        Me.rdoGridLinesOn.Size = New System.Drawing.Size(39, 17)
        Me.rdoGridLinesOn.TabIndex = 18
        Me.rdoGridLinesOn.TabStop = True
        Me.rdoGridLinesOn.Text = "On"
        Me.rdoGridLinesOn.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Lines"
        '
        'rdoGridLinesOff
        '
        Me.rdoGridLinesOff.AutoSize = True
        Me.rdoGridLinesOff.Location = New System.Drawing.Point(99, 104)
        Me.rdoGridLinesOff.Name = "rdoGridLinesOff"
        Me.rdoGridLinesOff.Size = New System.Drawing.Size(41, 17)
        Me.rdoGridLinesOff.TabIndex = 17
        Me.rdoGridLinesOff.TabStop = True
        Me.rdoGridLinesOff.Text = "Off"
        Me.rdoGridLinesOff.UseVisualStyleBackColor = True
        '
        'cboGridAttachmentsTextColour
        '
        Me.cboGridAttachmentsTextColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGridAttachmentsTextColour.Location = New System.Drawing.Point(99, 48)
        Me.cboGridAttachmentsTextColour.Name = "cboGridAttachmentsTextColour"
        Me.cboGridAttachmentsTextColour.Size = New System.Drawing.Size(274, 22)
        Me.cboGridAttachmentsTextColour.TabIndex = 13
        Me.cboGridAttachmentsTextColour.Text = "Control"
        '
        'cboGridNotesTextColour
        '
        Me.cboGridNotesTextColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGridNotesTextColour.Location = New System.Drawing.Point(99, 20)
        Me.cboGridNotesTextColour.Name = "cboGridNotesTextColour"
        Me.cboGridNotesTextColour.Size = New System.Drawing.Size(274, 22)
        Me.cboGridNotesTextColour.TabIndex = 11
        Me.cboGridNotesTextColour.Text = "Control"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Attachment Text"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Notes Text"
        '
        'grpUDF
        '
        Me.grpUDF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUDF.Controls.Add(Me.cboCustomMandatoryColour)
        Me.grpUDF.Controls.Add(Me.cboCustomWarningColour)
        Me.grpUDF.Controls.Add(Me.Label10)
        Me.grpUDF.Controls.Add(Me.Label9)
        Me.grpUDF.Location = New System.Drawing.Point(15, 295)
        Me.grpUDF.Name = "grpUDF"
        Me.grpUDF.Size = New System.Drawing.Size(391, 87)
        Me.grpUDF.TabIndex = 19
        Me.grpUDF.TabStop = False
        Me.grpUDF.Text = "Custom Fields"
        '
        'cboCustomMandatoryColour
        '
        Me.cboCustomMandatoryColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCustomMandatoryColour.Location = New System.Drawing.Point(99, 48)
        Me.cboCustomMandatoryColour.Name = "cboCustomMandatoryColour"
        Me.cboCustomMandatoryColour.Size = New System.Drawing.Size(274, 22)
        Me.cboCustomMandatoryColour.TabIndex = 23
        Me.cboCustomMandatoryColour.Text = "Control"
        '
        'cboCustomWarningColour
        '
        Me.cboCustomWarningColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCustomWarningColour.Location = New System.Drawing.Point(99, 20)
        Me.cboCustomWarningColour.Name = "cboCustomWarningColour"
        Me.cboCustomWarningColour.Size = New System.Drawing.Size(274, 22)
        Me.cboCustomWarningColour.TabIndex = 21
        Me.cboCustomWarningColour.Text = "Control"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Warning"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Mandatory"
        '
        'cboGridBarColour
        '
        Me.cboGridBarColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGridBarColour.Location = New System.Drawing.Point(114, 12)
        Me.cboGridBarColour.Name = "cboGridBarColour"
        Me.cboGridBarColour.Size = New System.Drawing.Size(274, 22)
        Me.cboGridBarColour.TabIndex = 1
        Me.cboGridBarColour.Text = "Control"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Selected Colour"
        '
        'grpDiary
        '
        Me.grpDiary.Controls.Add(Me.Label13)
        Me.grpDiary.Controls.Add(Me.Label12)
        Me.grpDiary.Controls.Add(Me.Label11)
        Me.grpDiary.Controls.Add(Me.cboDiaryLeaveColour)
        Me.grpDiary.Controls.Add(Me.cboDiaryAbsenceColour)
        Me.grpDiary.Controls.Add(Me.cboDiaryTrainingColour)
        Me.grpDiary.Location = New System.Drawing.Point(15, 388)
        Me.grpDiary.Name = "grpDiary"
        Me.grpDiary.Size = New System.Drawing.Size(391, 109)
        Me.grpDiary.TabIndex = 24
        Me.grpDiary.TabStop = False
        Me.grpDiary.Text = "Diary"
        '
        'cboDiaryTrainingColour
        '
        Me.cboDiaryTrainingColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDiaryTrainingColour.Location = New System.Drawing.Point(99, 19)
        Me.cboDiaryTrainingColour.Name = "cboDiaryTrainingColour"
        Me.cboDiaryTrainingColour.Size = New System.Drawing.Size(274, 22)
        Me.cboDiaryTrainingColour.TabIndex = 26
        Me.cboDiaryTrainingColour.Text = "Control"
        '
        'cboDiaryAbsenceColour
        '
        Me.cboDiaryAbsenceColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDiaryAbsenceColour.Location = New System.Drawing.Point(99, 47)
        Me.cboDiaryAbsenceColour.Name = "cboDiaryAbsenceColour"
        Me.cboDiaryAbsenceColour.Size = New System.Drawing.Size(274, 22)
        Me.cboDiaryAbsenceColour.TabIndex = 28
        Me.cboDiaryAbsenceColour.Text = "Control"
        '
        'cboDiaryLeaveColour
        '
        Me.cboDiaryLeaveColour.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDiaryLeaveColour.Location = New System.Drawing.Point(99, 75)
        Me.cboDiaryLeaveColour.Name = "cboDiaryLeaveColour"
        Me.cboDiaryLeaveColour.Size = New System.Drawing.Size(274, 22)
        Me.cboDiaryLeaveColour.TabIndex = 30
        Me.cboDiaryLeaveColour.Text = "Control"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Training"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 51)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Absence"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Leave"
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 538)
        Me.Controls.Add(Me.grpDiary)
        Me.Controls.Add(Me.cboGridBarColour)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.grpUDF)
        Me.Controls.Add(Me.grpGrid)
        Me.Controls.Add(Me.grpExplorerBar)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(428, 436)
        Me.Name = "frmPreferences"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.grpExplorerBar.ResumeLayout(False)
        Me.grpExplorerBar.PerformLayout()
        CType(Me.cboExplorerBarColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGrid.ResumeLayout(False)
        Me.grpGrid.PerformLayout()
        CType(Me.cboGridWFTextColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGridAttachmentsTextColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGridNotesTextColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpUDF.ResumeLayout(False)
        Me.grpUDF.PerformLayout()
        CType(Me.cboCustomMandatoryColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboCustomWarningColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboGridBarColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDiary.ResumeLayout(False)
        Me.grpDiary.PerformLayout()
        CType(Me.cboDiaryTrainingColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDiaryAbsenceColour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboDiaryLeaveColour, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cboGroupStyle As System.Windows.Forms.ComboBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents grpExplorerBar As System.Windows.Forms.GroupBox
    Friend WithEvents grpGrid As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboGridAttachmentsTextColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboGridNotesTextColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents rdoGridLinesOn As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents rdoGridLinesOff As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboGridWFTextColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents grpUDF As System.Windows.Forms.GroupBox
    Friend WithEvents cboCustomMandatoryColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboCustomWarningColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboExplorerBarColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboGridBarColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpDiary As System.Windows.Forms.GroupBox
    Friend WithEvents cboDiaryLeaveColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboDiaryAbsenceColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents cboDiaryTrainingColour As Infragistics.Win.UltraWinEditors.UltraColorPicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
