<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdministrator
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
        Me.lblSecondTitle = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.chkPCUSERS = New System.Windows.Forms.CheckBox
        Me.lblPCFORCE = New System.Windows.Forms.Label
        Me.cboPCCOMP = New System.Windows.Forms.ComboBox
        Me.txtPCDAYS = New System.Windows.Forms.TextBox
        Me.txtPCUSES = New System.Windows.Forms.TextBox
        Me.lblPCUSERS = New System.Windows.Forms.Label
        Me.lblPCCOMP = New System.Windows.Forms.Label
        Me.lblPCDAYS = New System.Windows.Forms.Label
        Me.lblPCUSES = New System.Windows.Forms.Label
        Me.chkPCFORCE = New System.Windows.Forms.CheckBox
        Me.lblMainTitle = New System.Windows.Forms.Label
        Me.picQLX = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.gexCompanies = New Janus.Windows.GridEX.GridEX
        Me.cmdNewCompany = New System.Windows.Forms.Button
        Me.cmdDeleteCompany = New System.Windows.Forms.Button
        Me.cmdEditCompany = New System.Windows.Forms.Button
        Me.gexUsers = New Janus.Windows.GridEX.GridEX
        Me.cmdNewUser = New System.Windows.Forms.Button
        Me.cmdDeleteUser = New System.Windows.Forms.Button
        Me.cmdEditUser = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtLDAPSERVER = New System.Windows.Forms.TextBox
        Me.chkSSL = New System.Windows.Forms.CheckBox
        Me.chkSSO = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabCompanies = New System.Windows.Forms.TabPage
        Me.tabUsers = New System.Windows.Forms.TabPage
        Me.tabAuthentication = New System.Windows.Forms.TabPage
        Me.tabPasswords = New System.Windows.Forms.TabPage
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.gexCompanies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gexUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabCompanies.SuspendLayout()
        Me.tabUsers.SuspendLayout()
        Me.tabAuthentication.SuspendLayout()
        Me.tabPasswords.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 30)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(309, 35)
        Me.lblSecondTitle.TabIndex = 2
        Me.lblSecondTitle.Text = "Lesser Title"
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(292, 365)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'chkPCUSERS
        '
        Me.chkPCUSERS.AutoSize = True
        Me.chkPCUSERS.Enabled = False
        Me.chkPCUSERS.Location = New System.Drawing.Point(207, 122)
        Me.chkPCUSERS.Name = "chkPCUSERS"
        Me.chkPCUSERS.Size = New System.Drawing.Size(32, 17)
        Me.chkPCUSERS.TabIndex = 10
        Me.chkPCUSERS.Text = "9"
        Me.chkPCUSERS.UseVisualStyleBackColor = True
        Me.chkPCUSERS.Visible = False
        '
        'lblPCFORCE
        '
        Me.lblPCFORCE.AutoSize = True
        Me.lblPCFORCE.Location = New System.Drawing.Point(17, 17)
        Me.lblPCFORCE.Name = "lblPCFORCE"
        Me.lblPCFORCE.Size = New System.Drawing.Size(141, 13)
        Me.lblPCFORCE.TabIndex = 0
        Me.lblPCFORCE.Text = "Force Change of Passwords"
        '
        'cboPCCOMP
        '
        Me.cboPCCOMP.Enabled = False
        Me.cboPCCOMP.FormattingEnabled = True
        Me.cboPCCOMP.Location = New System.Drawing.Point(180, 95)
        Me.cboPCCOMP.Name = "cboPCCOMP"
        Me.cboPCCOMP.Size = New System.Drawing.Size(150, 21)
        Me.cboPCCOMP.TabIndex = 9
        '
        'txtPCDAYS
        '
        Me.txtPCDAYS.Enabled = False
        Me.txtPCDAYS.Location = New System.Drawing.Point(180, 68)
        Me.txtPCDAYS.MaxLength = 3
        Me.txtPCDAYS.Name = "txtPCDAYS"
        Me.txtPCDAYS.Size = New System.Drawing.Size(48, 21)
        Me.txtPCDAYS.TabIndex = 5
        '
        'txtPCUSES
        '
        Me.txtPCUSES.Enabled = False
        Me.txtPCUSES.Location = New System.Drawing.Point(180, 41)
        Me.txtPCUSES.MaxLength = 3
        Me.txtPCUSES.Name = "txtPCUSES"
        Me.txtPCUSES.Size = New System.Drawing.Size(47, 21)
        Me.txtPCUSES.TabIndex = 3
        '
        'lblPCUSERS
        '
        Me.lblPCUSERS.AutoSize = True
        Me.lblPCUSERS.Location = New System.Drawing.Point(17, 122)
        Me.lblPCUSERS.Name = "lblPCUSERS"
        Me.lblPCUSERS.Size = New System.Drawing.Size(13, 13)
        Me.lblPCUSERS.TabIndex = 4
        Me.lblPCUSERS.Text = "8"
        Me.lblPCUSERS.Visible = False
        '
        'lblPCCOMP
        '
        Me.lblPCCOMP.AutoSize = True
        Me.lblPCCOMP.Location = New System.Drawing.Point(17, 98)
        Me.lblPCCOMP.Name = "lblPCCOMP"
        Me.lblPCCOMP.Size = New System.Drawing.Size(109, 13)
        Me.lblPCCOMP.TabIndex = 6
        Me.lblPCCOMP.Text = "Password Complexity"
        '
        'lblPCDAYS
        '
        Me.lblPCDAYS.AutoSize = True
        Me.lblPCDAYS.Location = New System.Drawing.Point(17, 71)
        Me.lblPCDAYS.Name = "lblPCDAYS"
        Me.lblPCDAYS.Size = New System.Drawing.Size(75, 13)
        Me.lblPCDAYS.TabIndex = 4
        Me.lblPCDAYS.Text = "Max Use Days"
        '
        'lblPCUSES
        '
        Me.lblPCUSES.AutoSize = True
        Me.lblPCUSES.Location = New System.Drawing.Point(17, 44)
        Me.lblPCUSES.Name = "lblPCUSES"
        Me.lblPCUSES.Size = New System.Drawing.Size(106, 13)
        Me.lblPCUSES.TabIndex = 2
        Me.lblPCUSES.Text = "Max Number of Uses"
        '
        'chkPCFORCE
        '
        Me.chkPCFORCE.AutoSize = True
        Me.chkPCFORCE.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPCFORCE.Location = New System.Drawing.Point(180, 17)
        Me.chkPCFORCE.Name = "chkPCFORCE"
        Me.chkPCFORCE.Size = New System.Drawing.Size(15, 14)
        Me.chkPCFORCE.TabIndex = 1
        Me.chkPCFORCE.UseVisualStyleBackColor = True
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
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
        Me.picQLX.Location = New System.Drawing.Point(378, 0)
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
        Me.Panel1.Size = New System.Drawing.Size(448, 65)
        Me.Panel1.TabIndex = 28
        '
        'gexCompanies
        '
        Me.gexCompanies.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.gexCompanies.Location = New System.Drawing.Point(17, 17)
        Me.gexCompanies.Name = "gexCompanies"
        Me.gexCompanies.Size = New System.Drawing.Size(382, 199)
        Me.gexCompanies.TabIndex = 0
        Me.gexCompanies.TabStop = False
        '
        'cmdNewCompany
        '
        Me.cmdNewCompany.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewCompany.Location = New System.Drawing.Point(17, 222)
        Me.cmdNewCompany.Name = "cmdNewCompany"
        Me.cmdNewCompany.Size = New System.Drawing.Size(70, 25)
        Me.cmdNewCompany.TabIndex = 1
        Me.cmdNewCompany.Text = "New"
        Me.cmdNewCompany.UseVisualStyleBackColor = True
        '
        'cmdDeleteCompany
        '
        Me.cmdDeleteCompany.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteCompany.Location = New System.Drawing.Point(169, 222)
        Me.cmdDeleteCompany.Name = "cmdDeleteCompany"
        Me.cmdDeleteCompany.Size = New System.Drawing.Size(70, 25)
        Me.cmdDeleteCompany.TabIndex = 3
        Me.cmdDeleteCompany.Text = "Delete"
        Me.cmdDeleteCompany.UseVisualStyleBackColor = True
        '
        'cmdEditCompany
        '
        Me.cmdEditCompany.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditCompany.Location = New System.Drawing.Point(93, 222)
        Me.cmdEditCompany.Name = "cmdEditCompany"
        Me.cmdEditCompany.Size = New System.Drawing.Size(70, 25)
        Me.cmdEditCompany.TabIndex = 2
        Me.cmdEditCompany.Text = "Edit"
        Me.cmdEditCompany.UseVisualStyleBackColor = True
        '
        'gexUsers
        '
        Me.gexUsers.Location = New System.Drawing.Point(17, 17)
        Me.gexUsers.Name = "gexUsers"
        Me.gexUsers.Size = New System.Drawing.Size(382, 199)
        Me.gexUsers.TabIndex = 0
        Me.gexUsers.TabStop = False
        '
        'cmdNewUser
        '
        Me.cmdNewUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewUser.Location = New System.Drawing.Point(17, 222)
        Me.cmdNewUser.Name = "cmdNewUser"
        Me.cmdNewUser.Size = New System.Drawing.Size(70, 25)
        Me.cmdNewUser.TabIndex = 1
        Me.cmdNewUser.Text = "New"
        Me.cmdNewUser.UseVisualStyleBackColor = True
        '
        'cmdDeleteUser
        '
        Me.cmdDeleteUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteUser.Location = New System.Drawing.Point(169, 222)
        Me.cmdDeleteUser.Name = "cmdDeleteUser"
        Me.cmdDeleteUser.Size = New System.Drawing.Size(70, 25)
        Me.cmdDeleteUser.TabIndex = 3
        Me.cmdDeleteUser.Text = "Delete"
        Me.cmdDeleteUser.UseVisualStyleBackColor = True
        '
        'cmdEditUser
        '
        Me.cmdEditUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditUser.Location = New System.Drawing.Point(93, 222)
        Me.cmdEditUser.Name = "cmdEditUser"
        Me.cmdEditUser.Size = New System.Drawing.Size(70, 25)
        Me.cmdEditUser.TabIndex = 2
        Me.cmdEditUser.Text = "Edit"
        Me.cmdEditUser.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(368, 365)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'txtLDAPSERVER
        '
        Me.txtLDAPSERVER.Location = New System.Drawing.Point(182, 14)
        Me.txtLDAPSERVER.Name = "txtLDAPSERVER"
        Me.txtLDAPSERVER.Size = New System.Drawing.Size(159, 21)
        Me.txtLDAPSERVER.TabIndex = 1
        '
        'chkSSL
        '
        Me.chkSSL.AutoSize = True
        Me.chkSSL.Location = New System.Drawing.Point(182, 58)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.Size = New System.Drawing.Size(144, 17)
        Me.chkSSL.TabIndex = 2
        Me.chkSSL.Text = "Secure Connection (SSL)"
        Me.chkSSL.UseVisualStyleBackColor = True
        '
        'chkSSO
        '
        Me.chkSSO.AutoSize = True
        Me.chkSSO.Location = New System.Drawing.Point(182, 92)
        Me.chkSSO.Name = "chkSSO"
        Me.chkSSO.Size = New System.Drawing.Size(95, 17)
        Me.chkSSO.TabIndex = 3
        Me.chkSSO.Text = "Single Sign-On"
        Me.chkSSO.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "LDAP Server"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabCompanies)
        Me.TabControl1.Controls.Add(Me.tabUsers)
        Me.TabControl1.Controls.Add(Me.tabAuthentication)
        Me.TabControl1.Controls.Add(Me.tabPasswords)
        Me.TabControl1.Location = New System.Drawing.Point(12, 80)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(426, 279)
        Me.TabControl1.TabIndex = 30
        '
        'tabCompanies
        '
        Me.tabCompanies.Controls.Add(Me.gexCompanies)
        Me.tabCompanies.Controls.Add(Me.cmdDeleteCompany)
        Me.tabCompanies.Controls.Add(Me.cmdNewCompany)
        Me.tabCompanies.Controls.Add(Me.cmdEditCompany)
        Me.tabCompanies.Location = New System.Drawing.Point(4, 22)
        Me.tabCompanies.Name = "tabCompanies"
        Me.tabCompanies.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCompanies.Size = New System.Drawing.Size(418, 253)
        Me.tabCompanies.TabIndex = 0
        Me.tabCompanies.Text = "Companies"
        Me.tabCompanies.UseVisualStyleBackColor = True
        '
        'tabUsers
        '
        Me.tabUsers.Controls.Add(Me.gexUsers)
        Me.tabUsers.Controls.Add(Me.cmdNewUser)
        Me.tabUsers.Controls.Add(Me.cmdEditUser)
        Me.tabUsers.Controls.Add(Me.cmdDeleteUser)
        Me.tabUsers.Location = New System.Drawing.Point(4, 22)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUsers.Size = New System.Drawing.Size(418, 253)
        Me.tabUsers.TabIndex = 1
        Me.tabUsers.Text = "Users"
        Me.tabUsers.UseVisualStyleBackColor = True
        '
        'tabAuthentication
        '
        Me.tabAuthentication.Controls.Add(Me.txtLDAPSERVER)
        Me.tabAuthentication.Controls.Add(Me.Label1)
        Me.tabAuthentication.Controls.Add(Me.chkSSL)
        Me.tabAuthentication.Controls.Add(Me.chkSSO)
        Me.tabAuthentication.Location = New System.Drawing.Point(4, 22)
        Me.tabAuthentication.Name = "tabAuthentication"
        Me.tabAuthentication.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAuthentication.Size = New System.Drawing.Size(418, 253)
        Me.tabAuthentication.TabIndex = 3
        Me.tabAuthentication.Text = "Authentication"
        Me.tabAuthentication.UseVisualStyleBackColor = True
        '
        'tabPasswords
        '
        Me.tabPasswords.Controls.Add(Me.lblPCFORCE)
        Me.tabPasswords.Controls.Add(Me.chkPCUSERS)
        Me.tabPasswords.Controls.Add(Me.chkPCFORCE)
        Me.tabPasswords.Controls.Add(Me.lblPCUSES)
        Me.tabPasswords.Controls.Add(Me.cboPCCOMP)
        Me.tabPasswords.Controls.Add(Me.lblPCDAYS)
        Me.tabPasswords.Controls.Add(Me.txtPCDAYS)
        Me.tabPasswords.Controls.Add(Me.lblPCCOMP)
        Me.tabPasswords.Controls.Add(Me.txtPCUSES)
        Me.tabPasswords.Controls.Add(Me.lblPCUSERS)
        Me.tabPasswords.Location = New System.Drawing.Point(4, 22)
        Me.tabPasswords.Name = "tabPasswords"
        Me.tabPasswords.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPasswords.Size = New System.Drawing.Size(418, 253)
        Me.tabPasswords.TabIndex = 2
        Me.tabPasswords.Text = "Passwords"
        Me.tabPasswords.UseVisualStyleBackColor = True
        '
        'frmAdministrator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 400)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdministrator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrator Functions"
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.gexCompanies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gexUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabCompanies.ResumeLayout(False)
        Me.tabUsers.ResumeLayout(False)
        Me.tabAuthentication.ResumeLayout(False)
        Me.tabAuthentication.PerformLayout()
        Me.tabPasswords.ResumeLayout(False)
        Me.tabPasswords.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gexCompanies As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdNewCompany As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteCompany As System.Windows.Forms.Button
    Friend WithEvents cmdEditCompany As System.Windows.Forms.Button
    Friend WithEvents gexUsers As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmdNewUser As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteUser As System.Windows.Forms.Button
    Friend WithEvents cmdEditUser As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents chkPCFORCE As System.Windows.Forms.CheckBox
    Friend WithEvents lblPCUSERS As System.Windows.Forms.Label
    Friend WithEvents lblPCCOMP As System.Windows.Forms.Label
    Friend WithEvents lblPCDAYS As System.Windows.Forms.Label
    Friend WithEvents lblPCUSES As System.Windows.Forms.Label
    Friend WithEvents txtPCDAYS As System.Windows.Forms.TextBox
    Friend WithEvents txtPCUSES As System.Windows.Forms.TextBox
    Friend WithEvents lblPCFORCE As System.Windows.Forms.Label
    Friend WithEvents cboPCCOMP As System.Windows.Forms.ComboBox
    Friend WithEvents chkPCUSERS As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents chkSSO As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLDAPSERVER As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabCompanies As System.Windows.Forms.TabPage
    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents tabAuthentication As System.Windows.Forms.TabPage
    Friend WithEvents tabPasswords As System.Windows.Forms.TabPage
End Class
