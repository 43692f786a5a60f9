<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserMaintenance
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
        Me.lblUSER_ID = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblGlobalAccess = New System.Windows.Forms.Label()
        Me.cmdSAVE = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.txtUSER_ID = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cboGlobalAccess = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCompany = New System.Windows.Forms.ComboBox()
        Me.gexMain = New Janus.Windows.GridEX.GridEX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdResetForms = New System.Windows.Forms.Button()
        Me.cboUserGroup = New System.Windows.Forms.ComboBox()
        Me.lblUSER_GROUP = New System.Windows.Forms.Label()
        Me.lblACCESS_PERMISSION_SETUP = New System.Windows.Forms.Label()
        Me.lblMENU_ACCESS = New System.Windows.Forms.Label()
        Me.lblHR_ACCESS = New System.Windows.Forms.Label()
        Me.lblDATA_ACCESS = New System.Windows.Forms.Label()
        Me.cboMENU_ACCESS = New System.Windows.Forms.ComboBox()
        Me.cboHR_ACCESS = New System.Windows.Forms.ComboBox()
        Me.cboDATA_ACCESS = New System.Windows.Forms.ComboBox()
        Me.cboACCESS_DRIVER = New System.Windows.Forms.ComboBox()
        Me.lblACCESS_DRIVER = New System.Windows.Forms.Label()
        Me.cmdAccessLevels = New System.Windows.Forms.Button()
        Me.txtEXTERNAL_USER_ID = New System.Windows.Forms.TextBox()
        Me.lblEXTERNAL_USER_ID = New System.Windows.Forms.Label()
        Me.chkCUSTOM_SQL = New System.Windows.Forms.CheckBox()
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUSER_ID
        '
        Me.lblUSER_ID.AutoSize = True
        Me.lblUSER_ID.Location = New System.Drawing.Point(14, 15)
        Me.lblUSER_ID.Name = "lblUSER_ID"
        Me.lblUSER_ID.Size = New System.Drawing.Size(43, 13)
        Me.lblUSER_ID.TabIndex = 0
        Me.lblUSER_ID.Text = "User ID"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(14, 69)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 1
        Me.lblPassword.Text = "Password"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(14, 95)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(34, 13)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Name"
        '
        'lblGlobalAccess
        '
        Me.lblGlobalAccess.AutoSize = True
        Me.lblGlobalAccess.Location = New System.Drawing.Point(14, 121)
        Me.lblGlobalAccess.Name = "lblGlobalAccess"
        Me.lblGlobalAccess.Size = New System.Drawing.Size(40, 13)
        Me.lblGlobalAccess.TabIndex = 3
        Me.lblGlobalAccess.Text = "Access"
        '
        'cmdSAVE
        '
        Me.cmdSAVE.Location = New System.Drawing.Point(240, 519)
        Me.cmdSAVE.Name = "cmdSAVE"
        Me.cmdSAVE.Size = New System.Drawing.Size(70, 23)
        Me.cmdSAVE.TabIndex = 15
        Me.cmdSAVE.Text = "&Save"
        Me.cmdSAVE.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(316, 519)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'txtUSER_ID
        '
        Me.txtUSER_ID.Location = New System.Drawing.Point(160, 12)
        Me.txtUSER_ID.MaxLength = 10
        Me.txtUSER_ID.Name = "txtUSER_ID"
        Me.txtUSER_ID.Size = New System.Drawing.Size(226, 21)
        Me.txtUSER_ID.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(160, 66)
        Me.txtPassword.MaxLength = 15
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(226, 21)
        Me.txtPassword.TabIndex = 2
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(160, 92)
        Me.txtName.MaxLength = 60
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(226, 21)
        Me.txtName.TabIndex = 3
        '
        'cboGlobalAccess
        '
        Me.cboGlobalAccess.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGlobalAccess.FormattingEnabled = True
        Me.cboGlobalAccess.Location = New System.Drawing.Point(160, 118)
        Me.cboGlobalAccess.Name = "cboGlobalAccess"
        Me.cboGlobalAccess.Size = New System.Drawing.Size(226, 21)
        Me.cboGlobalAccess.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 493)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Default Company"
        '
        'cboCompany
        '
        Me.cboCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompany.FormattingEnabled = True
        Me.cboCompany.Location = New System.Drawing.Point(160, 490)
        Me.cboCompany.Name = "cboCompany"
        Me.cboCompany.Size = New System.Drawing.Size(226, 21)
        Me.cboCompany.TabIndex = 12
        '
        'gexMain
        '
        Me.gexMain.Location = New System.Drawing.Point(17, 372)
        Me.gexMain.Name = "gexMain"
        Me.gexMain.Size = New System.Drawing.Size(369, 112)
        Me.gexMain.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 356)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Companies Allowed"
        '
        'cmdResetForms
        '
        Me.cmdResetForms.Location = New System.Drawing.Point(17, 519)
        Me.cmdResetForms.Name = "cmdResetForms"
        Me.cmdResetForms.Size = New System.Drawing.Size(78, 23)
        Me.cmdResetForms.TabIndex = 13
        Me.cmdResetForms.Text = "&Reset Forms"
        Me.cmdResetForms.UseVisualStyleBackColor = True
        '
        'cboUserGroup
        '
        Me.cboUserGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserGroup.FormattingEnabled = True
        Me.cboUserGroup.Location = New System.Drawing.Point(160, 145)
        Me.cboUserGroup.Name = "cboUserGroup"
        Me.cboUserGroup.Size = New System.Drawing.Size(226, 21)
        Me.cboUserGroup.TabIndex = 5
        '
        'lblUSER_GROUP
        '
        Me.lblUSER_GROUP.AutoSize = True
        Me.lblUSER_GROUP.Location = New System.Drawing.Point(14, 148)
        Me.lblUSER_GROUP.Name = "lblUSER_GROUP"
        Me.lblUSER_GROUP.Size = New System.Drawing.Size(61, 13)
        Me.lblUSER_GROUP.TabIndex = 4
        Me.lblUSER_GROUP.Text = "User Group"
        '
        'lblACCESS_PERMISSION_SETUP
        '
        Me.lblACCESS_PERMISSION_SETUP.AutoSize = True
        Me.lblACCESS_PERMISSION_SETUP.Location = New System.Drawing.Point(14, 210)
        Me.lblACCESS_PERMISSION_SETUP.Name = "lblACCESS_PERMISSION_SETUP"
        Me.lblACCESS_PERMISSION_SETUP.Size = New System.Drawing.Size(124, 13)
        Me.lblACCESS_PERMISSION_SETUP.TabIndex = 5
        Me.lblACCESS_PERMISSION_SETUP.Text = "Access Permission Setup"
        '
        'lblMENU_ACCESS
        '
        Me.lblMENU_ACCESS.AutoSize = True
        Me.lblMENU_ACCESS.Location = New System.Drawing.Point(14, 241)
        Me.lblMENU_ACCESS.Name = "lblMENU_ACCESS"
        Me.lblMENU_ACCESS.Size = New System.Drawing.Size(73, 13)
        Me.lblMENU_ACCESS.TabIndex = 6
        Me.lblMENU_ACCESS.Text = "Menu Options"
        '
        'lblHR_ACCESS
        '
        Me.lblHR_ACCESS.AutoSize = True
        Me.lblHR_ACCESS.Location = New System.Drawing.Point(14, 268)
        Me.lblHR_ACCESS.Name = "lblHR_ACCESS"
        Me.lblHR_ACCESS.Size = New System.Drawing.Size(98, 13)
        Me.lblHR_ACCESS.TabIndex = 7
        Me.lblHR_ACCESS.Text = "HR Record Options"
        '
        'lblDATA_ACCESS
        '
        Me.lblDATA_ACCESS.AutoSize = True
        Me.lblDATA_ACCESS.Location = New System.Drawing.Point(14, 295)
        Me.lblDATA_ACCESS.Name = "lblDATA_ACCESS"
        Me.lblDATA_ACCESS.Size = New System.Drawing.Size(60, 13)
        Me.lblDATA_ACCESS.TabIndex = 8
        Me.lblDATA_ACCESS.Text = "Data Items"
        '
        'cboMENU_ACCESS
        '
        Me.cboMENU_ACCESS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMENU_ACCESS.FormattingEnabled = True
        Me.cboMENU_ACCESS.Location = New System.Drawing.Point(160, 238)
        Me.cboMENU_ACCESS.Name = "cboMENU_ACCESS"
        Me.cboMENU_ACCESS.Size = New System.Drawing.Size(226, 21)
        Me.cboMENU_ACCESS.TabIndex = 7
        '
        'cboHR_ACCESS
        '
        Me.cboHR_ACCESS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHR_ACCESS.FormattingEnabled = True
        Me.cboHR_ACCESS.Location = New System.Drawing.Point(160, 265)
        Me.cboHR_ACCESS.Name = "cboHR_ACCESS"
        Me.cboHR_ACCESS.Size = New System.Drawing.Size(226, 21)
        Me.cboHR_ACCESS.TabIndex = 8
        '
        'cboDATA_ACCESS
        '
        Me.cboDATA_ACCESS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDATA_ACCESS.FormattingEnabled = True
        Me.cboDATA_ACCESS.Location = New System.Drawing.Point(160, 292)
        Me.cboDATA_ACCESS.Name = "cboDATA_ACCESS"
        Me.cboDATA_ACCESS.Size = New System.Drawing.Size(226, 21)
        Me.cboDATA_ACCESS.TabIndex = 9
        '
        'cboACCESS_DRIVER
        '
        Me.cboACCESS_DRIVER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboACCESS_DRIVER.FormattingEnabled = True
        Me.cboACCESS_DRIVER.Location = New System.Drawing.Point(160, 319)
        Me.cboACCESS_DRIVER.Name = "cboACCESS_DRIVER"
        Me.cboACCESS_DRIVER.Size = New System.Drawing.Size(226, 21)
        Me.cboACCESS_DRIVER.TabIndex = 10
        '
        'lblACCESS_DRIVER
        '
        Me.lblACCESS_DRIVER.AutoSize = True
        Me.lblACCESS_DRIVER.Location = New System.Drawing.Point(14, 322)
        Me.lblACCESS_DRIVER.Name = "lblACCESS_DRIVER"
        Me.lblACCESS_DRIVER.Size = New System.Drawing.Size(72, 13)
        Me.lblACCESS_DRIVER.TabIndex = 9
        Me.lblACCESS_DRIVER.Text = "Access Driver"
        '
        'cmdAccessLevels
        '
        Me.cmdAccessLevels.Location = New System.Drawing.Point(101, 519)
        Me.cmdAccessLevels.Name = "cmdAccessLevels"
        Me.cmdAccessLevels.Size = New System.Drawing.Size(85, 23)
        Me.cmdAccessLevels.TabIndex = 14
        Me.cmdAccessLevels.Text = "&Access Levels"
        Me.cmdAccessLevels.UseVisualStyleBackColor = True
        '
        'txtEXTERNAL_USER_ID
        '
        Me.txtEXTERNAL_USER_ID.Location = New System.Drawing.Point(160, 39)
        Me.txtEXTERNAL_USER_ID.MaxLength = 50
        Me.txtEXTERNAL_USER_ID.Name = "txtEXTERNAL_USER_ID"
        Me.txtEXTERNAL_USER_ID.Size = New System.Drawing.Size(226, 21)
        Me.txtEXTERNAL_USER_ID.TabIndex = 1
        '
        'lblEXTERNAL_USER_ID
        '
        Me.lblEXTERNAL_USER_ID.AutoSize = True
        Me.lblEXTERNAL_USER_ID.Location = New System.Drawing.Point(14, 42)
        Me.lblEXTERNAL_USER_ID.Name = "lblEXTERNAL_USER_ID"
        Me.lblEXTERNAL_USER_ID.Size = New System.Drawing.Size(97, 13)
        Me.lblEXTERNAL_USER_ID.TabIndex = 17
        Me.lblEXTERNAL_USER_ID.Text = "External Access ID"
        '
        'chkCUSTOM_SQL
        '
        Me.chkCUSTOM_SQL.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCUSTOM_SQL.Location = New System.Drawing.Point(12, 172)
        Me.chkCUSTOM_SQL.Name = "chkCUSTOM_SQL"
        Me.chkCUSTOM_SQL.Size = New System.Drawing.Size(162, 25)
        Me.chkCUSTOM_SQL.TabIndex = 6
        Me.chkCUSTOM_SQL.Text = "Create Custom SQL Queries"
        Me.chkCUSTOM_SQL.UseVisualStyleBackColor = True
        '
        'frmUserMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 558)
        Me.Controls.Add(Me.chkCUSTOM_SQL)
        Me.Controls.Add(Me.txtEXTERNAL_USER_ID)
        Me.Controls.Add(Me.lblEXTERNAL_USER_ID)
        Me.Controls.Add(Me.cmdAccessLevels)
        Me.Controls.Add(Me.cboACCESS_DRIVER)
        Me.Controls.Add(Me.lblACCESS_DRIVER)
        Me.Controls.Add(Me.cboDATA_ACCESS)
        Me.Controls.Add(Me.cboHR_ACCESS)
        Me.Controls.Add(Me.cboMENU_ACCESS)
        Me.Controls.Add(Me.lblDATA_ACCESS)
        Me.Controls.Add(Me.lblHR_ACCESS)
        Me.Controls.Add(Me.lblMENU_ACCESS)
        Me.Controls.Add(Me.lblACCESS_PERMISSION_SETUP)
        Me.Controls.Add(Me.cboUserGroup)
        Me.Controls.Add(Me.lblUSER_GROUP)
        Me.Controls.Add(Me.cmdResetForms)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gexMain)
        Me.Controls.Add(Me.cboCompany)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboGlobalAccess)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUSER_ID)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSAVE)
        Me.Controls.Add(Me.lblGlobalAccess)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.lblUSER_ID)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Maintenance"
        CType(Me.gexMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUSER_ID As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblGlobalAccess As System.Windows.Forms.Label
    Friend WithEvents cmdSAVE As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtUSER_ID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboGlobalAccess As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCompany As System.Windows.Forms.ComboBox
    Friend WithEvents gexMain As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdResetForms As System.Windows.Forms.Button
    Friend WithEvents cboUserGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblUSER_GROUP As System.Windows.Forms.Label
    Friend WithEvents lblACCESS_PERMISSION_SETUP As System.Windows.Forms.Label
    Friend WithEvents lblMENU_ACCESS As System.Windows.Forms.Label
    Friend WithEvents lblHR_ACCESS As System.Windows.Forms.Label
    Friend WithEvents lblDATA_ACCESS As System.Windows.Forms.Label
    Friend WithEvents cboMENU_ACCESS As System.Windows.Forms.ComboBox
    Friend WithEvents cboHR_ACCESS As System.Windows.Forms.ComboBox
    Friend WithEvents cboDATA_ACCESS As System.Windows.Forms.ComboBox
    Friend WithEvents cboACCESS_DRIVER As System.Windows.Forms.ComboBox
    Friend WithEvents lblACCESS_DRIVER As System.Windows.Forms.Label
    Friend WithEvents cmdAccessLevels As System.Windows.Forms.Button
    Friend WithEvents txtEXTERNAL_USER_ID As System.Windows.Forms.TextBox
    Friend WithEvents lblEXTERNAL_USER_ID As System.Windows.Forms.Label
    Friend WithEvents chkCUSTOM_SQL As System.Windows.Forms.CheckBox
End Class
