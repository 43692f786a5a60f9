<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalFlood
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
        Me.tabPanel2 = New System.Windows.Forms.Panel()
        Me.cboQUERY_ID = New Janus.Windows.GridEX.GridEX()
        Me.lblSecondTitle = New System.Windows.Forms.Label()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.tabPanel1 = New System.Windows.Forms.Panel()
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
        Me.cboDataItem = New Janus.Windows.GridEX.GridEX()
        Me.tabPanel4 = New System.Windows.Forms.Panel()
        Me.txtFROM = New System.Windows.Forms.TextBox()
        Me.tabPanel5 = New System.Windows.Forms.Panel()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.tabPanel2.SuspendLayout()
        CType(Me.cboQUERY_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPanel1.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.fraHelp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPanel3.SuspendLayout()
        CType(Me.cboDataItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPanel4.SuspendLayout()
        Me.tabPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPanel2
        '
        Me.tabPanel2.Controls.Add(Me.cboQUERY_ID)
        Me.tabPanel2.Location = New System.Drawing.Point(58, 207)
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel2.Size = New System.Drawing.Size(39, 155)
        Me.tabPanel2.TabIndex = 23
        '
        'cboQUERY_ID
        '
        Me.cboQUERY_ID.ColumnAutoResize = True
        Me.cboQUERY_ID.Location = New System.Drawing.Point(62, 24)
        Me.cboQUERY_ID.Name = "cboQUERY_ID"
        Me.cboQUERY_ID.Size = New System.Drawing.Size(260, 100)
        Me.cboQUERY_ID.TabIndex = 8
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.AutoSize = True
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 37)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(61, 13)
        Me.lblSecondTitle.TabIndex = 2
        Me.lblSecondTitle.Text = "Lesser Title"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.BackColor = System.Drawing.Color.White
        Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(10, 13)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblMainTitle.TabIndex = 1
        Me.lblMainTitle.Text = "Main Title"
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(126, 368)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(81, 26)
        Me.cmdBack.TabIndex = 22
        Me.cmdBack.Text = "< &Back"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'tabPanel1
        '
        Me.tabPanel1.Controls.Add(Me.optCONTRACT)
        Me.tabPanel1.Controls.Add(Me.optPERSON)
        Me.tabPanel1.Location = New System.Drawing.Point(13, 207)
        Me.tabPanel1.Name = "tabPanel1"
        Me.tabPanel1.Size = New System.Drawing.Size(39, 155)
        Me.tabPanel1.TabIndex = 21
        '
        'optCONTRACT
        '
        Me.optCONTRACT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optCONTRACT.Location = New System.Drawing.Point(113, 89)
        Me.optCONTRACT.Name = "optCONTRACT"
        Me.optCONTRACT.Size = New System.Drawing.Size(174, 19)
        Me.optCONTRACT.TabIndex = 1
        Me.optCONTRACT.Text = "Contract (s)"
        Me.optCONTRACT.UseVisualStyleBackColor = True
        '
        'optPERSON
        '
        Me.optPERSON.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.optPERSON.Checked = True
        Me.optPERSON.Location = New System.Drawing.Point(113, 41)
        Me.optPERSON.Name = "optPERSON"
        Me.optPERSON.Size = New System.Drawing.Size(174, 20)
        Me.optPERSON.TabIndex = 0
        Me.optPERSON.TabStop = True
        Me.optPERSON.Text = "Person"
        Me.optPERSON.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 93)
        Me.lblHelp.TabIndex = 0
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(222, 368)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(81, 26)
        Me.cmdNext.TabIndex = 20
        Me.cmdNext.Text = "&Next >"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(318, 368)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 26)
        Me.cmdCancel.TabIndex = 19
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 405)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(409, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 18
        Me.objStatus.Text = "StatusStrip1"
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(121, 17)
        Me.objStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 74)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 127)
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
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'tabPanel3
        '
        Me.tabPanel3.Controls.Add(Me.cboDataItem)
        Me.tabPanel3.Location = New System.Drawing.Point(103, 207)
        Me.tabPanel3.Name = "tabPanel3"
        Me.tabPanel3.Size = New System.Drawing.Size(40, 154)
        Me.tabPanel3.TabIndex = 24
        '
        'cboDataItem
        '
        Me.cboDataItem.Location = New System.Drawing.Point(62, 24)
        Me.cboDataItem.Name = "cboDataItem"
        Me.cboDataItem.Size = New System.Drawing.Size(277, 100)
        Me.cboDataItem.TabIndex = 9
        '
        'tabPanel4
        '
        Me.tabPanel4.Controls.Add(Me.txtFROM)
        Me.tabPanel4.Location = New System.Drawing.Point(149, 207)
        Me.tabPanel4.Name = "tabPanel4"
        Me.tabPanel4.Size = New System.Drawing.Size(36, 153)
        Me.tabPanel4.TabIndex = 25
        '
        'txtFROM
        '
        Me.txtFROM.Location = New System.Drawing.Point(114, 67)
        Me.txtFROM.Name = "txtFROM"
        Me.txtFROM.Size = New System.Drawing.Size(155, 21)
        Me.txtFROM.TabIndex = 0
        '
        'tabPanel5
        '
        Me.tabPanel5.Controls.Add(Me.txtTo)
        Me.tabPanel5.Location = New System.Drawing.Point(191, 207)
        Me.tabPanel5.Name = "tabPanel5"
        Me.tabPanel5.Size = New System.Drawing.Size(43, 153)
        Me.tabPanel5.TabIndex = 26
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(114, 67)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(155, 21)
        Me.txtTo.TabIndex = 0
        '
        'frmGlobalFlood
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 427)
        Me.Controls.Add(Me.tabPanel5)
        Me.Controls.Add(Me.tabPanel4)
        Me.Controls.Add(Me.tabPanel2)
        Me.Controls.Add(Me.tabPanel3)
        Me.Controls.Add(Me.tabPanel1)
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
        Me.Name = "frmGlobalFlood"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Global Flood"
        Me.tabPanel2.ResumeLayout(False)
        CType(Me.cboQUERY_ID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPanel1.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.fraHelp.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPanel3.ResumeLayout(False)
        CType(Me.cboDataItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPanel4.ResumeLayout(False)
        Me.tabPanel4.PerformLayout()
        Me.tabPanel5.ResumeLayout(False)
        Me.tabPanel5.PerformLayout()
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
    Friend WithEvents tabPanel5 As System.Windows.Forms.Panel
    Friend WithEvents optCONTRACT As System.Windows.Forms.RadioButton
    Friend WithEvents optPERSON As System.Windows.Forms.RadioButton
    Friend WithEvents cboQUERY_ID As Janus.Windows.GridEX.GridEX
    Friend WithEvents cboDataItem As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtFROM As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
End Class
