Imports System
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalFloodRun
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog()
        Me.gexMain = New Janus.Windows.GridEX.GridEX()
        Me.Panel1.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.objStatus.SuspendLayout()
        Me.fraHelp.SuspendLayout()
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 30)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(313, 28)
        Me.lblSecondTitle.TabIndex = 2
        Me.lblSecondTitle.Text = "Lesser Title"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.BackColor = System.Drawing.Color.White
        Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(20, 9)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblMainTitle.TabIndex = 1
        Me.lblMainTitle.Text = "Main Title"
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
        Me.Panel1.Size = New System.Drawing.Size(413, 65)
        Me.Panel1.TabIndex = 16
        '
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(343, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(255, 428)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "&Run"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(331, 428)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 461)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(413, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 18
        Me.objStatus.Text = "StatusStrip1"
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 69)
        Me.lblHelp.TabIndex = 0
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 68)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 103)
        Me.fraHelp.TabIndex = 17
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Help"
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'gexMain
        '
        Me.gexMain.Location = New System.Drawing.Point(12, 176)
        Me.gexMain.Name = "gexMain"
        Me.gexMain.Size = New System.Drawing.Size(388, 246)
        Me.gexMain.TabIndex = 0
        '
        'frmGlobalFloodRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 483)
        Me.Controls.Add(Me.gexMain)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.fraHelp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGlobalFloodRun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HESA Wizard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.fraHelp.ResumeLayout(False)
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents gexMain As Janus.Windows.GridEX.GridEX
End Class
