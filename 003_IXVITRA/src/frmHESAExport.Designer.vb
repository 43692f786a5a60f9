<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHESAExport
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.tabPanel2 = New System.Windows.Forms.Panel()
		Me.txtYEAR = New System.Windows.Forms.TextBox()
		Me.lblYEAR = New System.Windows.Forms.Label()
		Me.lblSecondTitle = New System.Windows.Forms.Label()
		Me.lblMainTitle = New System.Windows.Forms.Label()
		Me.cmdBack = New System.Windows.Forms.Button()
		Me.tabPanel1 = New System.Windows.Forms.Panel()
		Me.fraCONTRACT_TYPE = New System.Windows.Forms.Panel()
		Me.opt9 = New System.Windows.Forms.RadioButton()
		Me.opt1 = New System.Windows.Forms.RadioButton()
		Me.opt0 = New System.Windows.Forms.RadioButton()
		Me.fraTable = New System.Windows.Forms.Panel()
		Me.optGRADE = New System.Windows.Forms.RadioButton()
		Me.optCONTRACT = New System.Windows.Forms.RadioButton()
		Me.optPERSON = New System.Windows.Forms.RadioButton()
		Me.lblHelp = New System.Windows.Forms.Label()
		Me.cmdNext = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.objStatus = New System.Windows.Forms.StatusStrip()
		Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
		Me.fraHelp = New System.Windows.Forms.GroupBox()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.picQLX = New System.Windows.Forms.PictureBox()
		Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
		Me.tabPanel3 = New System.Windows.Forms.Panel()
		Me.txtEMP_ID = New GarraRia.DrarovikXref()
		Me.tabPanel4 = New System.Windows.Forms.Panel()
		Me.optHESA = New System.Windows.Forms.RadioButton()
		Me.optCSV = New System.Windows.Forms.RadioButton()
		Me.tabPanel6 = New System.Windows.Forms.Panel()
		Me.cmdCREATE_FILE = New System.Windows.Forms.Button()
		Me.txtCREATE_FILE = New System.Windows.Forms.TextBox()
		Me.tabPanel5 = New System.Windows.Forms.Panel()
		Me.cbxValidate = New System.Windows.Forms.CheckBox()
		Me.tabPanel2.SuspendLayout()
		Me.tabPanel1.SuspendLayout()
		Me.fraCONTRACT_TYPE.SuspendLayout()
		Me.fraTable.SuspendLayout()
		Me.objStatus.SuspendLayout()
		Me.fraHelp.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabPanel3.SuspendLayout()
		Me.tabPanel4.SuspendLayout()
		Me.tabPanel6.SuspendLayout()
		Me.tabPanel5.SuspendLayout()
		Me.SuspendLayout()
		'
		'tabPanel2
		'
		Me.tabPanel2.Controls.Add(Me.txtYEAR)
		Me.tabPanel2.Controls.Add(Me.lblYEAR)
		Me.tabPanel2.Location = New System.Drawing.Point(79, 242)
		Me.tabPanel2.Name = "tabPanel2"
		Me.tabPanel2.Size = New System.Drawing.Size(59, 152)
		Me.tabPanel2.TabIndex = 23
		'
		'txtYEAR
		'
		Me.txtYEAR.Location = New System.Drawing.Point(210, 73)
		Me.txtYEAR.MaxLength = 2
		Me.txtYEAR.Name = "txtYEAR"
		Me.txtYEAR.Size = New System.Drawing.Size(30, 21)
		Me.txtYEAR.TabIndex = 1
		Me.txtYEAR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblYEAR
		'
		Me.lblYEAR.AutoSize = True
		Me.lblYEAR.Location = New System.Drawing.Point(110, 73)
		Me.lblYEAR.Name = "lblYEAR"
		Me.lblYEAR.Size = New System.Drawing.Size(82, 13)
		Me.lblYEAR.TabIndex = 0
		Me.lblYEAR.Text = "Year Reference"
		'
		'lblSecondTitle
		'
		Me.lblSecondTitle.BackColor = System.Drawing.Color.White
		Me.lblSecondTitle.Location = New System.Drawing.Point(24, 32)
		Me.lblSecondTitle.Name = "lblSecondTitle"
		Me.lblSecondTitle.Size = New System.Drawing.Size(306, 29)
		Me.lblSecondTitle.TabIndex = 2
		Me.lblSecondTitle.Text = "Lesser Title"
		'
		'lblMainTitle
		'
		Me.lblMainTitle.AutoSize = True
		Me.lblMainTitle.BackColor = System.Drawing.Color.White
		Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMainTitle.Location = New System.Drawing.Point(20, 13)
		Me.lblMainTitle.Name = "lblMainTitle"
		Me.lblMainTitle.Size = New System.Drawing.Size(62, 13)
		Me.lblMainTitle.TabIndex = 1
		Me.lblMainTitle.Text = "Main Title"
		'
		'cmdBack
		'
		Me.cmdBack.Location = New System.Drawing.Point(162, 410)
		Me.cmdBack.Name = "cmdBack"
		Me.cmdBack.Size = New System.Drawing.Size(70, 25)
		Me.cmdBack.TabIndex = 22
		Me.cmdBack.Text = "< &Back"
		Me.cmdBack.UseVisualStyleBackColor = True
		'
		'tabPanel1
		'
		Me.tabPanel1.Controls.Add(Me.fraCONTRACT_TYPE)
		Me.tabPanel1.Controls.Add(Me.fraTable)
		Me.tabPanel1.Location = New System.Drawing.Point(12, 241)
		Me.tabPanel1.Name = "tabPanel1"
		Me.tabPanel1.Size = New System.Drawing.Size(61, 153)
		Me.tabPanel1.TabIndex = 21
		'
		'fraCONTRACT_TYPE
		'
		Me.fraCONTRACT_TYPE.Controls.Add(Me.opt9)
		Me.fraCONTRACT_TYPE.Controls.Add(Me.opt1)
		Me.fraCONTRACT_TYPE.Controls.Add(Me.opt0)
		Me.fraCONTRACT_TYPE.Location = New System.Drawing.Point(10, 73)
		Me.fraCONTRACT_TYPE.Name = "fraCONTRACT_TYPE"
		Me.fraCONTRACT_TYPE.Size = New System.Drawing.Size(365, 76)
		Me.fraCONTRACT_TYPE.TabIndex = 1
		'
		'opt9
		'
		Me.opt9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt9.Location = New System.Drawing.Point(135, 54)
		Me.opt9.Name = "opt9"
		Me.opt9.Size = New System.Drawing.Size(134, 19)
		Me.opt9.TabIndex = 2
		Me.opt9.Text = "Amalgamated"
		Me.opt9.UseVisualStyleBackColor = True
		'
		'opt1
		'
		Me.opt1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt1.Location = New System.Drawing.Point(135, 32)
		Me.opt1.Name = "opt1"
		Me.opt1.Size = New System.Drawing.Size(134, 19)
		Me.opt1.TabIndex = 1
		Me.opt1.Text = "Minimum"
		Me.opt1.UseVisualStyleBackColor = True
		'
		'opt0
		'
		Me.opt0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt0.Checked = True
		Me.opt0.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.opt0.Location = New System.Drawing.Point(135, 7)
		Me.opt0.Name = "opt0"
		Me.opt0.Size = New System.Drawing.Size(134, 26)
		Me.opt0.TabIndex = 0
		Me.opt0.TabStop = True
		Me.opt0.Text = "Standard"
		Me.opt0.UseVisualStyleBackColor = True
		'
		'fraTable
		'
		Me.fraTable.Controls.Add(Me.optGRADE)
		Me.fraTable.Controls.Add(Me.optCONTRACT)
		Me.fraTable.Controls.Add(Me.optPERSON)
		Me.fraTable.Location = New System.Drawing.Point(10, 3)
		Me.fraTable.Name = "fraTable"
		Me.fraTable.Size = New System.Drawing.Size(365, 64)
		Me.fraTable.TabIndex = 0
		'
		'optGRADE
		'
		Me.optGRADE.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.optGRADE.Location = New System.Drawing.Point(95, 3)
		Me.optGRADE.Name = "optGRADE"
		Me.optGRADE.Size = New System.Drawing.Size(174, 20)
		Me.optGRADE.TabIndex = 6
		Me.optGRADE.TabStop = True
		Me.optGRADE.Text = "Grade Table"
		Me.optGRADE.UseVisualStyleBackColor = True
		'
		'optCONTRACT
		'
		Me.optCONTRACT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.optCONTRACT.Location = New System.Drawing.Point(95, 42)
		Me.optCONTRACT.Name = "optCONTRACT"
		Me.optCONTRACT.Size = New System.Drawing.Size(174, 19)
		Me.optCONTRACT.TabIndex = 5
		Me.optCONTRACT.Text = "Contract (s)"
		Me.optCONTRACT.UseVisualStyleBackColor = True
		'
		'optPERSON
		'
		Me.optPERSON.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.optPERSON.Checked = True
		Me.optPERSON.Location = New System.Drawing.Point(95, 22)
		Me.optPERSON.Name = "optPERSON"
		Me.optPERSON.Size = New System.Drawing.Size(174, 20)
		Me.optPERSON.TabIndex = 4
		Me.optPERSON.TabStop = True
		Me.optPERSON.Text = "Person"
		Me.optPERSON.UseVisualStyleBackColor = True
		'
		'lblHelp
		'
		Me.lblHelp.Location = New System.Drawing.Point(12, 21)
		Me.lblHelp.Name = "lblHelp"
		Me.lblHelp.Size = New System.Drawing.Size(365, 128)
		Me.lblHelp.TabIndex = 0
		'
		'cmdNext
		'
		Me.cmdNext.Location = New System.Drawing.Point(238, 410)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.Size = New System.Drawing.Size(70, 25)
		Me.cmdNext.TabIndex = 20
		Me.cmdNext.Text = "&Next >"
		Me.cmdNext.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(330, 410)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
		Me.cmdCancel.TabIndex = 19
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'objStatus
		'
		Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
		Me.objStatus.Location = New System.Drawing.Point(0, 440)
		Me.objStatus.Name = "objStatus"
		Me.objStatus.Size = New System.Drawing.Size(406, 22)
		Me.objStatus.SizingGrip = False
		Me.objStatus.TabIndex = 18
		Me.objStatus.Text = "StatusStrip1"
		'
		'objStatusLabel
		'
		Me.objStatusLabel.Name = "objStatusLabel"
		Me.objStatusLabel.Size = New System.Drawing.Size(111, 17)
		Me.objStatusLabel.Text = "ToolStripStatusLabel1"
		'
		'fraHelp
		'
		Me.fraHelp.Controls.Add(Me.lblHelp)
		Me.fraHelp.Location = New System.Drawing.Point(12, 74)
		Me.fraHelp.Name = "fraHelp"
		Me.fraHelp.Size = New System.Drawing.Size(388, 152)
		Me.fraHelp.TabIndex = 17
		Me.fraHelp.TabStop = False
		Me.fraHelp.Text = "Help"
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.White
		Me.Panel1.Controls.Add(Me.lblSecondTitle)
		Me.Panel1.Controls.Add(Me.lblMainTitle)
		Me.Panel1.Controls.Add(Me.picQLX)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(406, 65)
		Me.Panel1.TabIndex = 16
		'
		'picQLX
		'
		Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
		Me.picQLX.Location = New System.Drawing.Point(336, 0)
		Me.picQLX.Name = "picQLX"
		Me.picQLX.Size = New System.Drawing.Size(70, 65)
		Me.picQLX.TabIndex = 0
		Me.picQLX.TabStop = False
		'
		'dlgFiles
		'
		Me.dlgFiles.FileName = "OpenFileDialog1"
		'
		'tabPanel3
		'
		Me.tabPanel3.Controls.Add(Me.txtEMP_ID)
		Me.tabPanel3.Location = New System.Drawing.Point(144, 242)
		Me.tabPanel3.Name = "tabPanel3"
		Me.tabPanel3.Size = New System.Drawing.Size(63, 152)
		Me.tabPanel3.TabIndex = 24
		'
		'txtEMP_ID
		'
		Me.txtEMP_ID.AutoSize = True
		Me.txtEMP_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtEMP_ID.Enabled = False
		Me.txtEMP_ID.Entity = "PNLEMPMST"
		Me.txtEMP_ID.Field = "EMP_ID"
		Me.txtEMP_ID.IgnoreLeavers = False
		Me.txtEMP_ID.Location = New System.Drawing.Point(13, 63)
		Me.txtEMP_ID.Mode = Nothing
		Me.txtEMP_ID.Name = "txtEMP_ID"
		Me.txtEMP_ID.Size = New System.Drawing.Size(371, 26)
		Me.txtEMP_ID.TabIndex = 0
		Me.txtEMP_ID.Tag = Nothing
		Me.txtEMP_ID.Where = Nothing
		Me.txtEMP_ID.XRef = "PNLEMPMST"
		'
		'tabPanel4
		'
		Me.tabPanel4.Controls.Add(Me.optHESA)
		Me.tabPanel4.Controls.Add(Me.optCSV)
		Me.tabPanel4.Location = New System.Drawing.Point(213, 242)
		Me.tabPanel4.Name = "tabPanel4"
		Me.tabPanel4.Size = New System.Drawing.Size(58, 152)
		Me.tabPanel4.TabIndex = 25
		'
		'optHESA
		'
		Me.optHESA.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.optHESA.Location = New System.Drawing.Point(134, 80)
		Me.optHESA.Name = "optHESA"
		Me.optHESA.Size = New System.Drawing.Size(105, 23)
		Me.optHESA.TabIndex = 2
		Me.optHESA.Text = "HESA"
		Me.optHESA.UseVisualStyleBackColor = True
		'
		'optCSV
		'
		Me.optCSV.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.optCSV.Checked = True
		Me.optCSV.Location = New System.Drawing.Point(134, 46)
		Me.optCSV.Name = "optCSV"
		Me.optCSV.Size = New System.Drawing.Size(105, 21)
		Me.optCSV.TabIndex = 1
		Me.optCSV.TabStop = True
		Me.optCSV.Text = "CSV"
		Me.optCSV.UseVisualStyleBackColor = True
		'
		'tabPanel6
		'
		Me.tabPanel6.Controls.Add(Me.cmdCREATE_FILE)
		Me.tabPanel6.Controls.Add(Me.txtCREATE_FILE)
		Me.tabPanel6.Location = New System.Drawing.Point(347, 242)
		Me.tabPanel6.Name = "tabPanel6"
		Me.tabPanel6.Size = New System.Drawing.Size(54, 152)
		Me.tabPanel6.TabIndex = 26
		'
		'cmdCREATE_FILE
		'
		Me.cmdCREATE_FILE.Location = New System.Drawing.Point(352, 64)
		Me.cmdCREATE_FILE.Name = "cmdCREATE_FILE"
		Me.cmdCREATE_FILE.Size = New System.Drawing.Size(27, 20)
		Me.cmdCREATE_FILE.TabIndex = 1
		Me.cmdCREATE_FILE.Text = "..."
		Me.cmdCREATE_FILE.UseVisualStyleBackColor = True
		'
		'txtCREATE_FILE
		'
		Me.txtCREATE_FILE.Location = New System.Drawing.Point(6, 63)
		Me.txtCREATE_FILE.Name = "txtCREATE_FILE"
		Me.txtCREATE_FILE.Size = New System.Drawing.Size(339, 21)
		Me.txtCREATE_FILE.TabIndex = 0
		'
		'tabPanel5
		'
		Me.tabPanel5.Controls.Add(Me.cbxValidate)
		Me.tabPanel5.Location = New System.Drawing.Point(277, 241)
		Me.tabPanel5.Name = "tabPanel5"
		Me.tabPanel5.Size = New System.Drawing.Size(64, 154)
		Me.tabPanel5.TabIndex = 27
		'
		'cbxValidate
		'
		Me.cbxValidate.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cbxValidate.Location = New System.Drawing.Point(139, 57)
		Me.cbxValidate.Name = "cbxValidate"
		Me.cbxValidate.Size = New System.Drawing.Size(93, 28)
		Me.cbxValidate.TabIndex = 0
		Me.cbxValidate.Text = "Validate"
		Me.cbxValidate.UseVisualStyleBackColor = True
		'
		'frmHESAExport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(406, 462)
		Me.Controls.Add(Me.tabPanel1)
		Me.Controls.Add(Me.tabPanel2)
		Me.Controls.Add(Me.tabPanel5)
		Me.Controls.Add(Me.tabPanel6)
		Me.Controls.Add(Me.tabPanel4)
		Me.Controls.Add(Me.tabPanel3)
		Me.Controls.Add(Me.cmdBack)
		Me.Controls.Add(Me.cmdNext)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.objStatus)
		Me.Controls.Add(Me.fraHelp)
		Me.Controls.Add(Me.Panel1)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHESAExport"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "HESA Wizard"
		Me.tabPanel2.ResumeLayout(False)
		Me.tabPanel2.PerformLayout()
		Me.tabPanel1.ResumeLayout(False)
		Me.fraCONTRACT_TYPE.ResumeLayout(False)
		Me.fraTable.ResumeLayout(False)
		Me.objStatus.ResumeLayout(False)
		Me.objStatus.PerformLayout()
		Me.fraHelp.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabPanel3.ResumeLayout(False)
		Me.tabPanel3.PerformLayout()
		Me.tabPanel4.ResumeLayout(False)
		Me.tabPanel6.ResumeLayout(False)
		Me.tabPanel6.PerformLayout()
		Me.tabPanel5.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents tabPanel2 As System.Windows.Forms.Panel
	Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
	Friend WithEvents lblMainTitle As System.Windows.Forms.Label
	Friend WithEvents cmdBack As System.Windows.Forms.Button
	Friend WithEvents picQLX As System.Windows.Forms.PictureBox
	Friend WithEvents tabPanel1 As System.Windows.Forms.Panel
	Friend WithEvents lblHelp As System.Windows.Forms.Label
	Friend WithEvents cmdNext As System.Windows.Forms.Button
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
	Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
	Friend WithEvents tabPanel3 As System.Windows.Forms.Panel
	Friend WithEvents tabPanel4 As System.Windows.Forms.Panel
	Friend WithEvents tabPanel6 As System.Windows.Forms.Panel
	Friend WithEvents fraCONTRACT_TYPE As System.Windows.Forms.Panel
	Friend WithEvents fraTable As System.Windows.Forms.Panel
	Friend WithEvents optCONTRACT As System.Windows.Forms.RadioButton
	Friend WithEvents optPERSON As System.Windows.Forms.RadioButton
	Friend WithEvents opt9 As System.Windows.Forms.RadioButton
	Friend WithEvents opt1 As System.Windows.Forms.RadioButton
	Friend WithEvents opt0 As System.Windows.Forms.RadioButton
	Friend WithEvents lblYEAR As System.Windows.Forms.Label
	Friend WithEvents txtYEAR As System.Windows.Forms.TextBox
	Friend WithEvents cmdCREATE_FILE As System.Windows.Forms.Button
	Friend WithEvents txtCREATE_FILE As System.Windows.Forms.TextBox
	Friend WithEvents tabPanel5 As System.Windows.Forms.Panel
	Friend WithEvents cbxValidate As System.Windows.Forms.CheckBox
	Friend WithEvents txtEMP_ID As GarraRia.DrarovikXref
	Friend WithEvents optHESA As System.Windows.Forms.RadioButton
	Friend WithEvents optCSV As System.Windows.Forms.RadioButton
	Friend WithEvents optGRADE As System.Windows.Forms.RadioButton
End Class
