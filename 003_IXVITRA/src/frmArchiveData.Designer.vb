<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchiveData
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
        Me.tabPanel1 = New System.Windows.Forms.Panel()
        Me.chkCodingManuals = New System.Windows.Forms.CheckBox()
        Me.chkSystem = New System.Windows.Forms.CheckBox()
        Me.lblSecondTitle = New System.Windows.Forms.Label()
        Me.tabPanel2 = New System.Windows.Forms.Panel()
        Me.lblDESCRIPTION = New System.Windows.Forms.Label()
        Me.lblREFERENCE = New System.Windows.Forms.Label()
        Me.txtDESCRIPTION = New System.Windows.Forms.TextBox()
        Me.cmdGenerate = New System.Windows.Forms.Button()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabPanel3 = New System.Windows.Forms.Panel()
        Me.optMove = New System.Windows.Forms.RadioButton()
        Me.optCopy = New System.Windows.Forms.RadioButton()
        Me.tabPanel1.SuspendLayout()
        Me.tabPanel2.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.fraHelp.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.tabPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPanel1
        '
        Me.tabPanel1.Controls.Add(Me.chkCodingManuals)
        Me.tabPanel1.Controls.Add(Me.chkSystem)
        Me.tabPanel1.Location = New System.Drawing.Point(17, 191)
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel1.Size = New System.Drawing.Size(52, 155)
        Me.tabPanel1.TabIndex = 37
        '
        'chkCodingManuals
        '
        Me.chkCodingManuals.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCodingManuals.Location = New System.Drawing.Point(131, 86)
        Me.chkCodingManuals.Name = "chkCodingManuals"
        Me.chkCodingManuals.Size = New System.Drawing.Size(115, 18)
        Me.chkCodingManuals.TabIndex = 1
        Me.chkCodingManuals.Text = "Coding Manuals"
        Me.chkCodingManuals.UseVisualStyleBackColor = True
        '
        'chkSystem
        '
        Me.chkSystem.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSystem.Location = New System.Drawing.Point(131, 47)
        Me.chkSystem.Name = "chkSystem"
        Me.chkSystem.Size = New System.Drawing.Size(115, 18)
        Me.chkSystem.TabIndex = 0
        Me.chkSystem.Text = "System"
        Me.chkSystem.UseVisualStyleBackColor = True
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
        'tabPanel2
        '
        Me.tabPanel2.Controls.Add(Me.lblDESCRIPTION)
        Me.tabPanel2.Controls.Add(Me.lblREFERENCE)
        Me.tabPanel2.Controls.Add(Me.txtDESCRIPTION)
        Me.tabPanel2.Controls.Add(Me.cmdGenerate)
        Me.tabPanel2.Controls.Add(Me.txtReference)
        Me.tabPanel2.Location = New System.Drawing.Point(75, 191)
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel2.Size = New System.Drawing.Size(52, 155)
        Me.tabPanel2.TabIndex = 33
        '
        'lblDESCRIPTION
        '
        Me.lblDESCRIPTION.AutoSize = True
        Me.lblDESCRIPTION.Location = New System.Drawing.Point(51, 88)
        Me.lblDESCRIPTION.Name = "lblDESCRIPTION"
        Me.lblDESCRIPTION.Size = New System.Drawing.Size(108, 13)
        Me.lblDESCRIPTION.TabIndex = 5
        Me.lblDESCRIPTION.Text = "Company Description"
        '
        'lblREFERENCE
        '
        Me.lblREFERENCE.AutoSize = True
        Me.lblREFERENCE.Location = New System.Drawing.Point(51, 61)
        Me.lblREFERENCE.Name = "lblREFERENCE"
        Me.lblREFERENCE.Size = New System.Drawing.Size(57, 13)
        Me.lblREFERENCE.TabIndex = 4
        Me.lblREFERENCE.Text = "Reference"
        '
        'txtDESCRIPTION
        '
        Me.txtDESCRIPTION.Location = New System.Drawing.Point(169, 85)
        Me.txtDESCRIPTION.MaxLength = 40
        Me.txtDESCRIPTION.Name = "txtDESCRIPTION"
        Me.txtDESCRIPTION.Size = New System.Drawing.Size(178, 21)
        Me.txtDESCRIPTION.TabIndex = 3
        '
        'cmdGenerate
        '
        Me.cmdGenerate.Location = New System.Drawing.Point(282, 57)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(27, 21)
        Me.cmdGenerate.TabIndex = 1
        Me.cmdGenerate.Text = "..."
        Me.cmdGenerate.UseVisualStyleBackColor = True
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(169, 58)
        Me.txtReference.MaxLength = 10
        Me.txtReference.Name = "txtReference"
        Me.txtReference.ReadOnly = True
        Me.txtReference.Size = New System.Drawing.Size(109, 21)
        Me.txtReference.TabIndex = 0
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(168, 352)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(70, 25)
        Me.cmdBack.TabIndex = 33
        Me.cmdBack.Text = "< &Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(244, 352)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.TabIndex = 32
        Me.cmdNext.Text = "&Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(325, 352)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 31
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 384)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(407, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 30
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
        Me.fraHelp.Location = New System.Drawing.Point(12, 71)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 114)
        Me.fraHelp.TabIndex = 29
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Help"
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 88)
        Me.lblHelp.TabIndex = 0
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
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
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(337, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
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
        Me.Panel1.Size = New System.Drawing.Size(407, 65)
        Me.Panel1.TabIndex = 28
        '
        'tabPanel3
        '
        Me.tabPanel3.Controls.Add(Me.optMove)
        Me.tabPanel3.Controls.Add(Me.optCopy)
        Me.tabPanel3.Location = New System.Drawing.Point(133, 191)
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel3.Size = New System.Drawing.Size(53, 155)
        Me.tabPanel3.TabIndex = 38
        '
        'optMove
        '
        Me.optMove.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optMove.Location = New System.Drawing.Point(131, 86)
        Me.optMove.Name = "optMove"
        Me.optMove.Size = New System.Drawing.Size(115, 18)
        Me.optMove.TabIndex = 1
        Me.optMove.Text = "Move"
        Me.optMove.UseVisualStyleBackColor = True
        '
        'optCopy
        '
        Me.optCopy.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optCopy.Checked = True
        Me.optCopy.Location = New System.Drawing.Point(131, 47)
        Me.optCopy.Name = "optCopy"
        Me.optCopy.Size = New System.Drawing.Size(115, 18)
        Me.optCopy.TabIndex = 0
        Me.optCopy.TabStop = True
        Me.optCopy.Text = "Copy"
        Me.optCopy.UseVisualStyleBackColor = True
        '
        'frmArchiveData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 406)
        Me.Controls.Add(Me.fraHelp)
        Me.Controls.Add(Me.tabPanel2)
        Me.Controls.Add(Me.tabPanel3)
        Me.Controls.Add(Me.tabPanel1)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchiveData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HESA Wizard"
        Me.tabPanel1.ResumeLayout(False)
        Me.tabPanel2.ResumeLayout(False)
        Me.tabPanel2.PerformLayout()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.fraHelp.ResumeLayout(False)
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabPanel1 As System.Windows.Forms.Panel
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents tabPanel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkCodingManuals As System.Windows.Forms.CheckBox
    Friend WithEvents chkSystem As System.Windows.Forms.CheckBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents tabPanel3 As System.Windows.Forms.Panel
    Friend WithEvents optMove As System.Windows.Forms.RadioButton
    Friend WithEvents optCopy As System.Windows.Forms.RadioButton
    Friend WithEvents cmdGenerate As System.Windows.Forms.Button
    Friend WithEvents txtDESCRIPTION As System.Windows.Forms.TextBox
    Friend WithEvents lblDESCRIPTION As System.Windows.Forms.Label
    Friend WithEvents lblREFERENCE As System.Windows.Forms.Label

End Class
