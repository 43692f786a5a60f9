<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryExportList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryExportList))
        Me.pnlMaintenanceButtons = New System.Windows.Forms.Panel
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnAttachment = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.pnlWizardButtons = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.tabWizard = New System.Windows.Forms.TabControl
        Me.tabMaintenancePage = New System.Windows.Forms.TabPage
        Me.chkExportKeys = New System.Windows.Forms.CheckBox
        Me.lstExportList = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabPageSummaryName = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtOutFile = New System.Windows.Forms.TextBox
        Me.btnOutputFile = New System.Windows.Forms.Button
        Me.txtCSVFile = New System.Windows.Forms.TextBox
        Me.btnCSVFile = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExportName = New System.Windows.Forms.TextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.selectFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.pnlMaintenanceButtons.SuspendLayout()
        Me.pnlWizardButtons.SuspendLayout()
        Me.tabWizard.SuspendLayout()
        Me.tabMaintenancePage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabPageSummaryName.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMaintenanceButtons
        '
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnExport)
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnEdit)
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnAdd)
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnAttachment)
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnClose)
        Me.pnlMaintenanceButtons.Controls.Add(Me.btnDelete)
        Me.pnlMaintenanceButtons.Location = New System.Drawing.Point(6, 315)
        Me.pnlMaintenanceButtons.Name = "pnlMaintenanceButtons"
        Me.pnlMaintenanceButtons.Size = New System.Drawing.Size(491, 29)
        Me.pnlMaintenanceButtons.TabIndex = 19
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Enabled = False
        Me.btnExport.Location = New System.Drawing.Point(246, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 3
        Me.btnExport.Text = "E&xport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Enabled = False
        Me.btnEdit.Location = New System.Drawing.Point(84, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(3, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnAttachment
        '
        Me.btnAttachment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAttachment.Enabled = False
        Me.btnAttachment.Location = New System.Drawing.Point(327, 3)
        Me.btnAttachment.Name = "btnAttachment"
        Me.btnAttachment.Size = New System.Drawing.Size(75, 23)
        Me.btnAttachment.TabIndex = 4
        Me.btnAttachment.Text = "&Attachment"
        Me.btnAttachment.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(408, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Enabled = False
        Me.btnDelete.Location = New System.Drawing.Point(165, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'pnlWizardButtons
        '
        Me.pnlWizardButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWizardButtons.Controls.Add(Me.btnCancel)
        Me.pnlWizardButtons.Controls.Add(Me.btnFinish)
        Me.pnlWizardButtons.Location = New System.Drawing.Point(503, 315)
        Me.pnlWizardButtons.Name = "pnlWizardButtons"
        Me.pnlWizardButtons.Size = New System.Drawing.Size(176, 27)
        Me.pnlWizardButtons.TabIndex = 18
        Me.pnlWizardButtons.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(98, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.Location = New System.Drawing.Point(5, 3)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 23)
        Me.btnFinish.TabIndex = 0
        Me.btnFinish.Text = "&Finish"
        Me.btnFinish.UseVisualStyleBackColor = True
        '
        'tabWizard
        '
        Me.tabWizard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabWizard.Controls.Add(Me.tabMaintenancePage)
        Me.tabWizard.Controls.Add(Me.tabPageSummaryName)
        Me.tabWizard.Controls.Add(Me.TabPage5)
        Me.tabWizard.ItemSize = New System.Drawing.Size(73, 1)
        Me.tabWizard.Location = New System.Drawing.Point(-4, -6)
        Me.tabWizard.Multiline = True
        Me.tabWizard.Name = "tabWizard"
        Me.tabWizard.SelectedIndex = 0
        Me.tabWizard.Size = New System.Drawing.Size(706, 317)
        Me.tabWizard.TabIndex = 14
        '
        'tabMaintenancePage
        '
        Me.tabMaintenancePage.Controls.Add(Me.chkExportKeys)
        Me.tabMaintenancePage.Controls.Add(Me.lstExportList)
        Me.tabMaintenancePage.Controls.Add(Me.GroupBox1)
        Me.tabMaintenancePage.Location = New System.Drawing.Point(4, 5)
        Me.tabMaintenancePage.Name = "tabMaintenancePage"
        Me.tabMaintenancePage.Size = New System.Drawing.Size(698, 308)
        Me.tabMaintenancePage.TabIndex = 5
        Me.tabMaintenancePage.Text = "Maintenance"
        Me.tabMaintenancePage.UseVisualStyleBackColor = True
        '
        'chkExportKeys
        '
        Me.chkExportKeys.AutoSize = True
        Me.chkExportKeys.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkExportKeys.Location = New System.Drawing.Point(63, 288)
        Me.chkExportKeys.Name = "chkExportKeys"
        Me.chkExportKeys.Size = New System.Drawing.Size(122, 17)
        Me.chkExportKeys.TabIndex = 1
        Me.chkExportKeys.Text = "Export Key Columns"
        Me.chkExportKeys.UseVisualStyleBackColor = True
        '
        'lstExportList
        '
        Me.lstExportList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstExportList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstExportList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstExportList.FullRowSelect = True
        Me.lstExportList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstExportList.HideSelection = False
        Me.lstExportList.Location = New System.Drawing.Point(63, 174)
        Me.lstExportList.MultiSelect = False
        Me.lstExportList.Name = "lstExportList"
        Me.lstExportList.Size = New System.Drawing.Size(576, 108)
        Me.lstExportList.TabIndex = 0
        Me.lstExportList.UseCompatibleStateImageBehavior = False
        Me.lstExportList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 320
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 162)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Maintain OR Invoke An Attachment"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(674, 142)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'tabPageSummaryName
        '
        Me.tabPageSummaryName.Controls.Add(Me.Label8)
        Me.tabPageSummaryName.Controls.Add(Me.Label7)
        Me.tabPageSummaryName.Controls.Add(Me.Label6)
        Me.tabPageSummaryName.Controls.Add(Me.txtOutFile)
        Me.tabPageSummaryName.Controls.Add(Me.btnOutputFile)
        Me.tabPageSummaryName.Controls.Add(Me.txtCSVFile)
        Me.tabPageSummaryName.Controls.Add(Me.btnCSVFile)
        Me.tabPageSummaryName.Controls.Add(Me.GroupBox2)
        Me.tabPageSummaryName.Controls.Add(Me.txtExportName)
        Me.tabPageSummaryName.Location = New System.Drawing.Point(4, 5)
        Me.tabPageSummaryName.Name = "tabPageSummaryName"
        Me.tabPageSummaryName.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageSummaryName.Size = New System.Drawing.Size(698, 308)
        Me.tabPageSummaryName.TabIndex = 1
        Me.tabPageSummaryName.Text = "Summary Name"
        Me.tabPageSummaryName.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Description"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Load File"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 185)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Create File"
        '
        'txtOutFile
        '
        Me.txtOutFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutFile.Location = New System.Drawing.Point(95, 209)
        Me.txtOutFile.Name = "txtOutFile"
        Me.txtOutFile.Size = New System.Drawing.Size(295, 21)
        Me.txtOutFile.TabIndex = 4
        '
        'btnOutputFile
        '
        Me.btnOutputFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOutputFile.Location = New System.Drawing.Point(396, 208)
        Me.btnOutputFile.Name = "btnOutputFile"
        Me.btnOutputFile.Size = New System.Drawing.Size(27, 20)
        Me.btnOutputFile.TabIndex = 5
        Me.btnOutputFile.Text = "..."
        Me.btnOutputFile.UseVisualStyleBackColor = True
        '
        'txtCSVFile
        '
        Me.txtCSVFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCSVFile.Location = New System.Drawing.Point(95, 182)
        Me.txtCSVFile.Name = "txtCSVFile"
        Me.txtCSVFile.Size = New System.Drawing.Size(295, 21)
        Me.txtCSVFile.TabIndex = 1
        '
        'btnCSVFile
        '
        Me.btnCSVFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCSVFile.Location = New System.Drawing.Point(396, 181)
        Me.btnCSVFile.Name = "btnCSVFile"
        Me.btnCSVFile.Size = New System.Drawing.Size(27, 20)
        Me.btnCSVFile.TabIndex = 2
        Me.btnCSVFile.Text = "..."
        Me.btnCSVFile.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(436, 117)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Summary Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(422, 98)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'txtExportName
        '
        Me.txtExportName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtExportName.Location = New System.Drawing.Point(95, 236)
        Me.txtExportName.Name = "txtExportName"
        Me.txtExportName.Size = New System.Drawing.Size(326, 21)
        Me.txtExportName.TabIndex = 7
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(698, 308)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(436, 127)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select A Pre-Defined Query"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(378, 91)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'selectFileDialog
        '
        Me.selectFileDialog.CheckFileExists = False
        Me.selectFileDialog.FileName = "OpenFileDialog1"
        '
        'frmQueryExportList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 360)
        Me.Controls.Add(Me.pnlWizardButtons)
        Me.Controls.Add(Me.pnlMaintenanceButtons)
        Me.Controls.Add(Me.tabWizard)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimumSize = New System.Drawing.Size(351, 269)
        Me.Name = "frmQueryExportList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Query Export List"
        Me.pnlMaintenanceButtons.ResumeLayout(False)
        Me.pnlWizardButtons.ResumeLayout(False)
        Me.tabWizard.ResumeLayout(False)
        Me.tabMaintenancePage.ResumeLayout(False)
        Me.tabMaintenancePage.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.tabPageSummaryName.ResumeLayout(False)
        Me.tabPageSummaryName.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMaintenanceButtons As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnAttachment As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents pnlWizardButtons As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents tabWizard As System.Windows.Forms.TabControl
    Friend WithEvents tabPageSummaryName As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExportName As System.Windows.Forms.TextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tabMaintenancePage As System.Windows.Forms.TabPage
    Friend WithEvents lstExportList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents selectFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOutFile As System.Windows.Forms.TextBox
    Friend WithEvents btnOutputFile As System.Windows.Forms.Button
    Friend WithEvents txtCSVFile As System.Windows.Forms.TextBox
    Friend WithEvents btnCSVFile As System.Windows.Forms.Button
    Friend WithEvents chkExportKeys As System.Windows.Forms.CheckBox
    Friend WithEvents btnExport As System.Windows.Forms.Button

End Class
