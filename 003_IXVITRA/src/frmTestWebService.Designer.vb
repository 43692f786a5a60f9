<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestWebService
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
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picContactWS = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picTemplates = New System.Windows.Forms.PictureBox()
        Me.picTesting = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.lblSecondTitle = New System.Windows.Forms.Label()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.txtClient = New System.Windows.Forms.TextBox()
        Me.txtUserId = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWebRef = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.picContactWS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTemplates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTesting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHelp.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(254, 369)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(70, 25)
        Me.cmdTest.TabIndex = 4
        Me.cmdTest.Text = "&Test"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.picContactWS)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.picTemplates)
        Me.Panel1.Controls.Add(Me.picTesting)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Location = New System.Drawing.Point(12, 207)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(388, 147)
        Me.Panel1.TabIndex = 5
        '
        'picContactWS
        '
        Me.picContactWS.Location = New System.Drawing.Point(352, 18)
        Me.picContactWS.Name = "picContactWS"
        Me.picContactWS.Size = New System.Drawing.Size(25, 25)
        Me.picContactWS.TabIndex = 23
        Me.picContactWS.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(134, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Contacting Web Service..."
        '
        'picTemplates
        '
        Me.picTemplates.Location = New System.Drawing.Point(352, 106)
        Me.picTemplates.Name = "picTemplates"
        Me.picTemplates.Size = New System.Drawing.Size(25, 25)
        Me.picTemplates.TabIndex = 21
        Me.picTemplates.TabStop = False
        '
        'picTesting
        '
        Me.picTesting.Location = New System.Drawing.Point(352, 62)
        Me.picTesting.Name = "picTesting"
        Me.picTesting.Size = New System.Drawing.Size(25, 25)
        Me.picTesting.TabIndex = 20
        Me.picTesting.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Templates Found..."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Testing Web Service..."
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.BackColor = System.Drawing.Color.White
        Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(20, 13)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(105, 13)
        Me.lblMainTitle.TabIndex = 1
        Me.lblMainTitle.Text = "Test Web Service"
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 34)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(314, 28)
        Me.lblSecondTitle.TabIndex = 2
        Me.lblSecondTitle.Text = "This wizard will perform a test on the web service credentials below."
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 93)
        Me.lblHelp.TabIndex = 0
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(330, 369)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.txtClient)
        Me.fraHelp.Controls.Add(Me.txtUserId)
        Me.fraHelp.Controls.Add(Me.Label7)
        Me.fraHelp.Controls.Add(Me.Label2)
        Me.fraHelp.Controls.Add(Me.txtWebRef)
        Me.fraHelp.Controls.Add(Me.Label1)
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 74)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 127)
        Me.fraHelp.TabIndex = 16
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Web Service Credentials"
        '
        'txtClient
        '
        Me.txtClient.Location = New System.Drawing.Point(110, 81)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.ReadOnly = True
        Me.txtClient.Size = New System.Drawing.Size(267, 21)
        Me.txtClient.TabIndex = 19
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(110, 54)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.ReadOnly = True
        Me.txtUserId.Size = New System.Drawing.Size(267, 21)
        Me.txtUserId.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Client"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "User Id"
        '
        'txtWebRef
        '
        Me.txtWebRef.Location = New System.Drawing.Point(110, 27)
        Me.txtWebRef.Name = "txtWebRef"
        Me.txtWebRef.ReadOnly = True
        Me.txtWebRef.Size = New System.Drawing.Size(267, 21)
        Me.txtWebRef.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Web Service URL"
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 399)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(414, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 17
        Me.objStatus.Text = "StatusStrip1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.lblSecondTitle)
        Me.Panel2.Controls.Add(Me.lblMainTitle)
        Me.Panel2.Controls.Add(Me.picQLX)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(414, 65)
        Me.Panel2.TabIndex = 15
        '
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(344, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
        '
        'frmTestWebService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(414, 421)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraHelp)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdTest)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTestWebService"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HR Function Wizard"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picContactWS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTemplates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTesting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHelp.ResumeLayout(False)
        Me.fraHelp.PerformLayout()
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdTest As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblMainTitle As Label
    Friend WithEvents lblSecondTitle As Label
    Friend WithEvents lblHelp As Label
    Friend WithEvents picQLX As PictureBox
    Friend WithEvents objStatusLabel As ToolStripStatusLabel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents fraHelp As GroupBox
    Friend WithEvents objStatus As StatusStrip
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtWebRef As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtClient As TextBox
    Friend WithEvents txtUserId As TextBox
    Friend WithEvents picTesting As PictureBox
    Friend WithEvents picTemplates As PictureBox
    Friend WithEvents picContactWS As PictureBox
    Friend WithEvents Label3 As Label
End Class
