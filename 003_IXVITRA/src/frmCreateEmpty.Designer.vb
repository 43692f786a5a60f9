<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateEmpty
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
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.tabPanel2 = New System.Windows.Forms.Panel()
        Me.cmdTemplateLookup = New System.Windows.Forms.Button()
        Me.txtQUERY_ID = New System.Windows.Forms.TextBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
        Me.tabPanel4 = New System.Windows.Forms.Panel()
        Me.ddlEMP_ID = New System.Windows.Forms.ComboBox()
        Me.tabPanel5 = New System.Windows.Forms.Panel()
        Me.ddlCONTRACT_ID = New System.Windows.Forms.ComboBox()
        Me.tabPanel1 = New System.Windows.Forms.Panel()
        Me.optSQL = New System.Windows.Forms.RadioButton()
        Me.optBrowser = New System.Windows.Forms.RadioButton()
        Me.tabPanel3 = New System.Windows.Forms.Panel()
        Me.cmdSQL = New System.Windows.Forms.Button()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.tabPanel2.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.fraHelp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPanel4.SuspendLayout()
        Me.tabPanel5.SuspendLayout()
        Me.tabPanel1.SuspendLayout()
        Me.tabPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 30)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(309, 35)
        Me.lblSecondTitle.TabIndex = 2
        Me.lblSecondTitle.Text = "Lesser Title"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.BackColor = System.Drawing.Color.White
        Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(20, 10)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblMainTitle.TabIndex = 1
        Me.lblMainTitle.Text = "Main Title"
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(168, 344)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(70, 25)
        Me.cmdBack.TabIndex = 22
        Me.cmdBack.Text = "< &Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'tabPanel2
        '
        Me.tabPanel2.Controls.Add(Me.cmdTemplateLookup)
        Me.tabPanel2.Controls.Add(Me.txtQUERY_ID)
        Me.tabPanel2.Location = New System.Drawing.Point(75, 174)
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel2.Size = New System.Drawing.Size(52, 155)
        Me.tabPanel2.TabIndex = 21
        '
        'cmdTemplateLookup
        '
        Me.cmdTemplateLookup.Location = New System.Drawing.Point(279, 66)
        Me.cmdTemplateLookup.Name = "cmdTemplateLookup"
        Me.cmdTemplateLookup.Size = New System.Drawing.Size(27, 21)
        Me.cmdTemplateLookup.TabIndex = 12
        Me.cmdTemplateLookup.Text = "..."
        Me.cmdTemplateLookup.UseVisualStyleBackColor = True
        '
        'txtQUERY_ID
        '
        Me.txtQUERY_ID.BackColor = System.Drawing.Color.White
        Me.txtQUERY_ID.Enabled = False
        Me.txtQUERY_ID.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtQUERY_ID.Location = New System.Drawing.Point(63, 67)
        Me.txtQUERY_ID.MaxLength = 40
        Me.txtQUERY_ID.Name = "txtQUERY_ID"
        Me.txtQUERY_ID.ReadOnly = True
        Me.txtQUERY_ID.Size = New System.Drawing.Size(208, 21)
        Me.txtQUERY_ID.TabIndex = 11
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 70)
        Me.lblHelp.TabIndex = 0
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(244, 344)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.TabIndex = 20
        Me.cmdNext.Text = "&Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(330, 344)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 378)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(410, 22)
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
        Me.fraHelp.Size = New System.Drawing.Size(388, 94)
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
        Me.Panel1.Size = New System.Drawing.Size(410, 65)
        Me.Panel1.TabIndex = 16
        '
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(340, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'tabPanel4
        '
        Me.tabPanel4.Controls.Add(Me.ddlEMP_ID)
        Me.tabPanel4.Location = New System.Drawing.Point(192, 174)
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel4.Size = New System.Drawing.Size(53, 154)
        Me.tabPanel4.TabIndex = 24
        '
        'ddlEMP_ID
        '
        Me.ddlEMP_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlEMP_ID.FormattingEnabled = True
        Me.ddlEMP_ID.Location = New System.Drawing.Point(73, 58)
        Me.ddlEMP_ID.Name = "ddlEMP_ID"
        Me.ddlEMP_ID.Size = New System.Drawing.Size(254, 21)
        Me.ddlEMP_ID.TabIndex = 0
        '
        'tabPanel5
        '
        Me.tabPanel5.Controls.Add(Me.ddlCONTRACT_ID)
        Me.tabPanel5.Location = New System.Drawing.Point(251, 174)
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPanel5.Size = New System.Drawing.Size(63, 154)
        Me.tabPanel5.TabIndex = 25
        '
        'ddlCONTRACT_ID
        '
        Me.ddlCONTRACT_ID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCONTRACT_ID.FormattingEnabled = True
        Me.ddlCONTRACT_ID.Location = New System.Drawing.Point(73, 58)
        Me.ddlCONTRACT_ID.Name = "ddlCONTRACT_ID"
        Me.ddlCONTRACT_ID.Size = New System.Drawing.Size(254, 21)
        Me.ddlCONTRACT_ID.TabIndex = 0
        '
        'tabPanel1
        '
        Me.tabPanel1.Controls.Add(Me.optSQL)
        Me.tabPanel1.Controls.Add(Me.optBrowser)
        Me.tabPanel1.Location = New System.Drawing.Point(17, 174)
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel1.Size = New System.Drawing.Size(52, 155)
        Me.tabPanel1.TabIndex = 26
        '
        'optSQL
        '
        Me.optSQL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optSQL.Location = New System.Drawing.Point(116, 75)
        Me.optSQL.Name = "optSQL"
        Me.optSQL.Size = New System.Drawing.Size(128, 20)
        Me.optSQL.TabIndex = 1
        Me.optSQL.Text = "SQL Statement"
        Me.optSQL.UseVisualStyleBackColor = True
        '
        'optBrowser
        '
        Me.optBrowser.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optBrowser.Checked = True
        Me.optBrowser.Location = New System.Drawing.Point(116, 54)
        Me.optBrowser.Name = "optBrowser"
        Me.optBrowser.Size = New System.Drawing.Size(128, 15)
        Me.optBrowser.TabIndex = 0
        Me.optBrowser.TabStop = True
        Me.optBrowser.Text = "Browser"
        Me.optBrowser.UseVisualStyleBackColor = True
        '
        'tabPanel3
        '
        Me.tabPanel3.Controls.Add(Me.cmdSQL)
        Me.tabPanel3.Controls.Add(Me.txtSQL)
        Me.tabPanel3.Location = New System.Drawing.Point(133, 174)
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel3.Size = New System.Drawing.Size(53, 154)
        Me.tabPanel3.TabIndex = 27
        '
        'cmdSQL
        '
        Me.cmdSQL.Location = New System.Drawing.Point(256, 67)
        Me.cmdSQL.Name = "cmdSQL"
        Me.cmdSQL.Size = New System.Drawing.Size(27, 21)
        Me.cmdSQL.TabIndex = 111
        Me.cmdSQL.Text = "..."
        Me.cmdSQL.UseVisualStyleBackColor = True
        '
        'txtSQL
        '
        Me.txtSQL.BackColor = System.Drawing.Color.White
        Me.txtSQL.Location = New System.Drawing.Point(105, 67)
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ReadOnly = True
        Me.txtSQL.Size = New System.Drawing.Size(145, 21)
        Me.txtSQL.TabIndex = 110
        '
        'frmCreateEmpty
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 400)
        Me.Controls.Add(Me.tabPanel2)
        Me.Controls.Add(Me.tabPanel3)
        Me.Controls.Add(Me.tabPanel1)
        Me.Controls.Add(Me.tabPanel5)
        Me.Controls.Add(Me.tabPanel4)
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
        Me.Name = "frmCreateEmpty"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HESA Wizard"
        Me.tabPanel2.ResumeLayout(False)
        Me.tabPanel2.PerformLayout()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.fraHelp.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPanel4.ResumeLayout(False)
        Me.tabPanel5.ResumeLayout(False)
        Me.tabPanel1.ResumeLayout(False)
        Me.tabPanel3.ResumeLayout(False)
        Me.tabPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents tabPanel2 As System.Windows.Forms.Panel
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tabPanel4 As System.Windows.Forms.Panel
    Friend WithEvents tabPanel5 As System.Windows.Forms.Panel
    Friend WithEvents ddlEMP_ID As System.Windows.Forms.ComboBox
    Friend WithEvents ddlCONTRACT_ID As System.Windows.Forms.ComboBox
    Friend WithEvents tabPanel1 As System.Windows.Forms.Panel
    Friend WithEvents optSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optBrowser As System.Windows.Forms.RadioButton
    Friend WithEvents tabPanel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdSQL As System.Windows.Forms.Button
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents cmdTemplateLookup As System.Windows.Forms.Button
    Friend WithEvents txtQUERY_ID As System.Windows.Forms.TextBox
End Class
