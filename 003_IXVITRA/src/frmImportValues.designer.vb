<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportValues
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
        Me.lblSecondTitle = New System.Windows.Forms.Label()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.tabPanel2 = New System.Windows.Forms.Panel()
        Me.optCONTRACT = New System.Windows.Forms.RadioButton()
        Me.optPERSON = New System.Windows.Forms.RadioButton()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.tabPanel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
        Me.tabPanel3 = New System.Windows.Forms.Panel()
        Me.cboEMP_REF = New System.Windows.Forms.ComboBox()
        Me.tabPanel4 = New System.Windows.Forms.Panel()
        Me.cboCON_REF = New System.Windows.Forms.ComboBox()
        Me.tabPanel2.SuspendLayout()
        Me.tabPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.fraHelp.SuspendLayout()
        Me.tabPanel3.SuspendLayout()
        Me.tabPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 32)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(309, 28)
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
        'tabPanel2
        '
        Me.tabPanel2.Controls.Add(Me.optCONTRACT)
        Me.tabPanel2.Controls.Add(Me.optPERSON)
        Me.tabPanel2.Location = New System.Drawing.Point(77, 248)
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel2.Size = New System.Drawing.Size(53, 108)
        Me.tabPanel2.TabIndex = 23
        '
        'optCONTRACT
        '
        Me.optCONTRACT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optCONTRACT.Location = New System.Drawing.Point(105, 45)
        Me.optCONTRACT.Name = "optCONTRACT"
        Me.optCONTRACT.Size = New System.Drawing.Size(174, 19)
        Me.optCONTRACT.TabIndex = 3
        Me.optCONTRACT.Text = "Contract (s)"
        Me.optCONTRACT.UseVisualStyleBackColor = True
        '
        'optPERSON
        '
        Me.optPERSON.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optPERSON.Checked = True
        Me.optPERSON.Location = New System.Drawing.Point(105, 19)
        Me.optPERSON.Name = "optPERSON"
        Me.optPERSON.Size = New System.Drawing.Size(174, 20)
        Me.optPERSON.TabIndex = 2
        Me.optPERSON.TabStop = True
        Me.optPERSON.Text = "Person"
        Me.optPERSON.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(165, 364)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(70, 25)
        Me.cmdBack.TabIndex = 22
        Me.cmdBack.Text = "< &Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'tabPanel1
        '
        Me.tabPanel1.Controls.Add(Me.Label1)
        Me.tabPanel1.Controls.Add(Me.cmdBrowse)
        Me.tabPanel1.Controls.Add(Me.txtFile)
        Me.tabPanel1.Location = New System.Drawing.Point(12, 248)
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel1.Size = New System.Drawing.Size(59, 108)
        Me.tabPanel1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "File Location && Name"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(358, 46)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(27, 22)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(1, 46)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(354, 21)
        Me.txtFile.TabIndex = 0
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
        Me.Panel1.Size = New System.Drawing.Size(409, 65)
        Me.Panel1.TabIndex = 16
        '
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(339, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(241, 364)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.TabIndex = 20
        Me.cmdNext.Text = "&Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(330, 364)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 397)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(409, 22)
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
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 144)
        Me.lblHelp.TabIndex = 0
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 74)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 168)
        Me.fraHelp.TabIndex = 17
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Help"
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'tabPanel3
        '
        Me.tabPanel3.Controls.Add(Me.cboEMP_REF)
        Me.tabPanel3.Location = New System.Drawing.Point(142, 248)
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel3.Size = New System.Drawing.Size(65, 107)
        Me.tabPanel3.TabIndex = 24
        '
        'cboEMP_REF
        '
        Me.cboEMP_REF.FormattingEnabled = True
        Me.cboEMP_REF.Location = New System.Drawing.Point(71, 46)
        Me.cboEMP_REF.Name = "cboEMP_REF"
        Me.cboEMP_REF.Size = New System.Drawing.Size(271, 21)
        Me.cboEMP_REF.TabIndex = 0
        '
        'tabPanel4
        '
        Me.tabPanel4.Controls.Add(Me.cboCON_REF)
        Me.tabPanel4.Location = New System.Drawing.Point(213, 248)
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel4.Size = New System.Drawing.Size(52, 106)
        Me.tabPanel4.TabIndex = 25
        '
        'cboCON_REF
        '
        Me.cboCON_REF.FormattingEnabled = True
        Me.cboCON_REF.Location = New System.Drawing.Point(71, 46)
        Me.cboCON_REF.Name = "cboCON_REF"
        Me.cboCON_REF.Size = New System.Drawing.Size(271, 21)
        Me.cboCON_REF.TabIndex = 0
        '
        'frmImportValues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 419)
        Me.Controls.Add(Me.tabPanel1)
        Me.Controls.Add(Me.tabPanel3)
        Me.Controls.Add(Me.tabPanel2)
        Me.Controls.Add(Me.tabPanel4)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.fraHelp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportValues"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HESA Wizard"
        Me.tabPanel2.ResumeLayout(False)
        Me.tabPanel1.ResumeLayout(False)
        Me.tabPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.fraHelp.ResumeLayout(False)
        Me.tabPanel3.ResumeLayout(False)
        Me.tabPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents tabPanel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents tabPanel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tabPanel3 As System.Windows.Forms.Panel
    Friend WithEvents tabPanel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents optCONTRACT As System.Windows.Forms.RadioButton
    Friend WithEvents optPERSON As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboEMP_REF As System.Windows.Forms.ComboBox
    Friend WithEvents cboCON_REF As System.Windows.Forms.ComboBox
End Class
