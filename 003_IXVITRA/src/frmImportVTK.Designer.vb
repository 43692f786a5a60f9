<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportVTK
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
        Me.tabPanel2 = New System.Windows.Forms.Panel
        Me.txtGradeArgs = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGradeToolkit = New System.Windows.Forms.TextBox
        Me.cmdGrade = New System.Windows.Forms.Button
        Me.txtContractArgs = New System.Windows.Forms.TextBox
        Me.lblCONT_ARGS = New System.Windows.Forms.Label
        Me.txtPersonArgs = New System.Windows.Forms.TextBox
        Me.lblPERSON_ARGS = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtContractToolkit = New System.Windows.Forms.TextBox
        Me.txtPersonToolkit = New System.Windows.Forms.TextBox
        Me.cmdContract = New System.Windows.Forms.Button
        Me.cmdPerson = New System.Windows.Forms.Button
        Me.lblSecondTitle = New System.Windows.Forms.Label
        Me.lblMainTitle = New System.Windows.Forms.Label
        Me.picQLX = New System.Windows.Forms.PictureBox
        Me.lblHelp = New System.Windows.Forms.Label
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fraHelp = New System.Windows.Forms.GroupBox
        Me.lblHESA = New System.Windows.Forms.LinkLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog
        Me.tabPanel2.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHelp.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabPanel2
        '
        Me.tabPanel2.Controls.Add(Me.txtGradeArgs)
        Me.tabPanel2.Controls.Add(Me.Label3)
        Me.tabPanel2.Controls.Add(Me.Label4)
        Me.tabPanel2.Controls.Add(Me.txtGradeToolkit)
        Me.tabPanel2.Controls.Add(Me.cmdGrade)
        Me.tabPanel2.Controls.Add(Me.txtContractArgs)
        Me.tabPanel2.Controls.Add(Me.lblCONT_ARGS)
        Me.tabPanel2.Controls.Add(Me.txtPersonArgs)
        Me.tabPanel2.Controls.Add(Me.lblPERSON_ARGS)
        Me.tabPanel2.Controls.Add(Me.Label1)
        Me.tabPanel2.Controls.Add(Me.Label2)
        Me.tabPanel2.Controls.Add(Me.txtContractToolkit)
        Me.tabPanel2.Controls.Add(Me.txtPersonToolkit)
        Me.tabPanel2.Controls.Add(Me.cmdContract)
        Me.tabPanel2.Controls.Add(Me.cmdPerson)
        Me.tabPanel2.Location = New System.Drawing.Point(12, 246)
        Me.tabPanel2.Name = "tabPanel2"
        Me.tabPanel2.Size = New System.Drawing.Size(388, 222)
        Me.tabPanel2.TabIndex = 23
        '
        'txtGradeArgs
        '
        Me.txtGradeArgs.Location = New System.Drawing.Point(62, 181)
        Me.txtGradeArgs.Name = "txtGradeArgs"
        Me.txtGradeArgs.Size = New System.Drawing.Size(148, 21)
        Me.txtGradeArgs.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Arguments"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 157)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Grade"
        '
        'txtGradeToolkit
        '
        Me.txtGradeToolkit.Location = New System.Drawing.Point(62, 154)
        Me.txtGradeToolkit.Name = "txtGradeToolkit"
        Me.txtGradeToolkit.Size = New System.Drawing.Size(291, 21)
        Me.txtGradeToolkit.TabIndex = 46
        '
        'cmdGrade
        '
        Me.cmdGrade.Location = New System.Drawing.Point(359, 153)
        Me.cmdGrade.Name = "cmdGrade"
        Me.cmdGrade.Size = New System.Drawing.Size(27, 21)
        Me.cmdGrade.TabIndex = 47
        Me.cmdGrade.Text = "..."
        Me.cmdGrade.UseVisualStyleBackColor = True
        '
        'txtContractArgs
        '
        Me.txtContractArgs.Location = New System.Drawing.Point(62, 117)
        Me.txtContractArgs.Name = "txtContractArgs"
        Me.txtContractArgs.Size = New System.Drawing.Size(148, 21)
        Me.txtContractArgs.TabIndex = 5
        '
        'lblCONT_ARGS
        '
        Me.lblCONT_ARGS.AutoSize = True
        Me.lblCONT_ARGS.Location = New System.Drawing.Point(2, 120)
        Me.lblCONT_ARGS.Name = "lblCONT_ARGS"
        Me.lblCONT_ARGS.Size = New System.Drawing.Size(59, 13)
        Me.lblCONT_ARGS.TabIndex = 45
        Me.lblCONT_ARGS.Text = "Arguments"
        '
        'txtPersonArgs
        '
        Me.txtPersonArgs.Location = New System.Drawing.Point(62, 52)
        Me.txtPersonArgs.Name = "txtPersonArgs"
        Me.txtPersonArgs.Size = New System.Drawing.Size(148, 21)
        Me.txtPersonArgs.TabIndex = 2
        '
        'lblPERSON_ARGS
        '
        Me.lblPERSON_ARGS.AutoSize = True
        Me.lblPERSON_ARGS.Location = New System.Drawing.Point(2, 55)
        Me.lblPERSON_ARGS.Name = "lblPERSON_ARGS"
        Me.lblPERSON_ARGS.Size = New System.Drawing.Size(59, 13)
        Me.lblPERSON_ARGS.TabIndex = 44
        Me.lblPERSON_ARGS.Text = "Arguments"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Person"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Contract"
        '
        'txtContractToolkit
        '
        Me.txtContractToolkit.Location = New System.Drawing.Point(62, 90)
        Me.txtContractToolkit.Name = "txtContractToolkit"
        Me.txtContractToolkit.Size = New System.Drawing.Size(291, 21)
        Me.txtContractToolkit.TabIndex = 3
        '
        'txtPersonToolkit
        '
        Me.txtPersonToolkit.Location = New System.Drawing.Point(62, 25)
        Me.txtPersonToolkit.Name = "txtPersonToolkit"
        Me.txtPersonToolkit.Size = New System.Drawing.Size(291, 21)
        Me.txtPersonToolkit.TabIndex = 0
        '
        'cmdContract
        '
        Me.cmdContract.Location = New System.Drawing.Point(359, 89)
        Me.cmdContract.Name = "cmdContract"
        Me.cmdContract.Size = New System.Drawing.Size(27, 21)
        Me.cmdContract.TabIndex = 4
        Me.cmdContract.Text = "..."
        Me.cmdContract.UseVisualStyleBackColor = True
        '
        'cmdPerson
        '
        Me.cmdPerson.Location = New System.Drawing.Point(359, 25)
        Me.cmdPerson.Name = "cmdPerson"
        Me.cmdPerson.Size = New System.Drawing.Size(27, 21)
        Me.cmdPerson.TabIndex = 1
        Me.cmdPerson.Text = "..."
        Me.cmdPerson.UseVisualStyleBackColor = True
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.BackColor = System.Drawing.Color.White
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 32)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(311, 31)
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
        'picQLX
        '
        Me.picQLX.Dock = System.Windows.Forms.DockStyle.Right
        Me.picQLX.Location = New System.Drawing.Point(341, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 0
        Me.picQLX.TabStop = False
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(365, 126)
        Me.lblHelp.TabIndex = 0
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(254, 474)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "&Save"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(330, 474)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.lblHESA)
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 74)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 166)
        Me.fraHelp.TabIndex = 17
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Help"
        '
        'lblHESA
        '
        Me.lblHESA.AutoSize = True
        Me.lblHESA.Location = New System.Drawing.Point(134, 147)
        Me.lblHESA.Name = "lblHESA"
        Me.lblHESA.Size = New System.Drawing.Size(120, 13)
        Me.lblHESA.TabIndex = 40
        Me.lblHESA.TabStop = True
        Me.lblHESA.Text = "http://www.hesa.ac.uk"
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
        Me.Panel1.Size = New System.Drawing.Size(411, 65)
        Me.Panel1.TabIndex = 16
        '
        'dlgFiles
        '
        Me.dlgFiles.FileName = "OpenFileDialog1"
        '
        'frmImportVTK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 507)
        Me.Controls.Add(Me.tabPanel2)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraHelp)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportVTK"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HESA Wizard"
        Me.tabPanel2.ResumeLayout(False)
        Me.tabPanel2.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHelp.ResumeLayout(False)
        Me.fraHelp.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabPanel2 As System.Windows.Forms.Panel
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtContractToolkit As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonToolkit As System.Windows.Forms.TextBox
    Friend WithEvents cmdContract As System.Windows.Forms.Button
    Friend WithEvents cmdPerson As System.Windows.Forms.Button
    Friend WithEvents lblHESA As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtContractArgs As System.Windows.Forms.TextBox
    Friend WithEvents lblCONT_ARGS As System.Windows.Forms.Label
    Friend WithEvents txtPersonArgs As System.Windows.Forms.TextBox
    Friend WithEvents lblPERSON_ARGS As System.Windows.Forms.Label
    Friend WithEvents txtGradeArgs As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGradeToolkit As System.Windows.Forms.TextBox
    Friend WithEvents cmdGrade As System.Windows.Forms.Button
End Class
