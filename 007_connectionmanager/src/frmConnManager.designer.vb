Partial Class frmConnManager
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer

    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.objStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdPassword = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Process1 = New System.Diagnostics.Process()
        Me.tabDynamicsGP = New System.Windows.Forms.TabPage()
        Me.grpDTTCred = New System.Windows.Forms.GroupBox()
        Me.lblPASSWORD = New System.Windows.Forms.Label()
        Me.lblUSERID = New System.Windows.Forms.Label()
        Me.lblFOLDERPATH = New System.Windows.Forms.Label()
        Me.lblSOFTWARECALL = New System.Windows.Forms.Label()
        Me.txtDTTPASSWORD = New System.Windows.Forms.TextBox()
        Me.txtDTTUSERID = New System.Windows.Forms.TextBox()
        Me.txtFOLDERPATH = New System.Windows.Forms.TextBox()
        Me.txtSOFTWARECALL = New System.Windows.Forms.TextBox()
        Me.grpDYNMENU = New System.Windows.Forms.GroupBox()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdSetSource = New System.Windows.Forms.Button()
        Me.cmdSetUser = New System.Windows.Forms.Button()
        Me.cboAvailableSources = New System.Windows.Forms.ComboBox()
        Me.txtUserId = New System.Windows.Forms.TextBox()
        Me.cmdBuildDynMenu = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDYN_USER = New System.Windows.Forms.Label()
        Me.grpDYN1 = New System.Windows.Forms.GroupBox()
        Me.cboProviderDyn = New System.Windows.Forms.ComboBox()
        Me.lblProviderDyn = New System.Windows.Forms.Label()
        Me.lblFullStringDyn = New System.Windows.Forms.Label()
        Me.txtFullStringDyn = New System.Windows.Forms.TextBox()
        Me.btnToggleFullStringDyn = New System.Windows.Forms.Button()
        Me.lblDYN_PASSWORD_1 = New System.Windows.Forms.Label()
        Me.lblDYN_USER_1 = New System.Windows.Forms.Label()
        Me.lblDYN_DB_1 = New System.Windows.Forms.Label()
        Me.lblDYN_SERVER_1 = New System.Windows.Forms.Label()
        Me.txtDYN_PASSWORD_1 = New System.Windows.Forms.TextBox()
        Me.txtDYN_USER_1 = New System.Windows.Forms.TextBox()
        Me.txtDYN_DB_1 = New System.Windows.Forms.TextBox()
        Me.txtDYN_SERVER_1 = New System.Windows.Forms.TextBox()
        Me.cmdTestDyn1 = New System.Windows.Forms.Button()
        Me.tabAgressoWebService = New System.Windows.Forms.TabPage()
        Me.grpWS = New System.Windows.Forms.GroupBox()
        Me.txtWebClient = New System.Windows.Forms.TextBox()
        Me.lblWebClient = New System.Windows.Forms.Label()
        Me.txtWebRef = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWebPassword = New System.Windows.Forms.TextBox()
        Me.txtWebUser = New System.Windows.Forms.TextBox()
        Me.lblWebPassword = New System.Windows.Forms.Label()
        Me.lblWebUser = New System.Windows.Forms.Label()
        Me.tabModule = New System.Windows.Forms.TabPage()
        Me.grpMod = New System.Windows.Forms.GroupBox()
        Me.lblORG_TYP = New System.Windows.Forms.Label()
        Me.txtORG_TYP = New System.Windows.Forms.TextBox()
        Me.cmdSEKCheck = New System.Windows.Forms.Button()
        Me.lblORG_NAME = New System.Windows.Forms.Label()
        Me.txtORG_SEK = New System.Windows.Forms.TextBox()
        Me.lblORG_ID = New System.Windows.Forms.Label()
        Me.txtORG_ID = New System.Windows.Forms.TextBox()
        Me.lblORG_SEK = New System.Windows.Forms.Label()
        Me.txtORG_NAME = New System.Windows.Forms.TextBox()
        Me.tabDatabase = New System.Windows.Forms.TabPage()
        Me.grpDB = New System.Windows.Forms.GroupBox()
        Me.lblFullString = New System.Windows.Forms.Label()
        Me.txtFullString = New System.Windows.Forms.TextBox()
        Me.btnToggleFullStringMain = New System.Windows.Forms.Button()
        Me.lblProvider = New System.Windows.Forms.Label()
        Me.cboProvider = New System.Windows.Forms.ComboBox()
        Me.cboDRAROVIK_WS_USER = New System.Windows.Forms.ComboBox()
        Me.lblPortalUser = New System.Windows.Forms.Label()
        Me.cmdCREATE = New System.Windows.Forms.Button()
        Me.lblMainPassword = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblDB = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.cboDB_TYPE = New System.Windows.Forms.ComboBox()
        Me.lblDB_TYPE = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtDB = New System.Windows.Forms.TextBox()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.tbcConnectionManager = New System.Windows.Forms.TabControl()
        Me.tabDynamicsNAV = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdNAVDiscover = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNAVServicesURL = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNAVDomain = New System.Windows.Forms.TextBox()
        Me.txtNAVPassword = New System.Windows.Forms.TextBox()
        Me.txtNAVUser = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cboNavProjectsURL = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboNavGLSetupURL = New System.Windows.Forms.ComboBox()
        Me.cboNavCOAURL = New System.Windows.Forms.ComboBox()
        Me.cboNavGenJournalURL = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cboProviderQLS = New System.Windows.Forms.ComboBox()
        Me.lblProviderQLS = New System.Windows.Forms.Label()
        Me.txtFullStringQLS = New System.Windows.Forms.TextBox()
        Me.lblFullStringQLS = New System.Windows.Forms.Label()
        Me.btnToggleFullStringQLS = New System.Windows.Forms.Button()
        Me.lblQLS_PASSWORD = New System.Windows.Forms.Label()
        Me.lblQLS_USER = New System.Windows.Forms.Label()
        Me.lblQLS_DB = New System.Windows.Forms.Label()
        Me.lblQLS_SERVER = New System.Windows.Forms.Label()
        Me.cboQLS_DB_TYPE = New System.Windows.Forms.ComboBox()
        Me.lblQLS_DB_TYPE = New System.Windows.Forms.Label()
        Me.txtQLS_PASSWORD = New System.Windows.Forms.TextBox()
        Me.txtQLS_USER = New System.Windows.Forms.TextBox()
        Me.txtQLS_DB = New System.Windows.Forms.TextBox()
        Me.txtQLS_SERVER = New System.Windows.Forms.TextBox()
        Me.cmdTestQLS = New System.Windows.Forms.Button()
        Me.objStatus.SuspendLayout()
        Me.tabDynamicsGP.SuspendLayout()
        Me.grpDTTCred.SuspendLayout()
        Me.grpDYNMENU.SuspendLayout()
        Me.grpDYN1.SuspendLayout()
        Me.tabAgressoWebService.SuspendLayout()
        Me.grpWS.SuspendLayout()
        Me.tabModule.SuspendLayout()
        Me.grpMod.SuspendLayout()
        Me.tabDatabase.SuspendLayout()
        Me.grpDB.SuspendLayout()
        Me.tbcConnectionManager.SuspendLayout()
        Me.tabDynamicsNAV.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.CausesValidation = False
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(486, 348)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.TabIndex = 34
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Enabled = False
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(408, 348)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(70, 25)
        Me.cmdOK.TabIndex = 33
        Me.cmdOK.Text = "&Save"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 378)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(564, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 40
        Me.objStatus.Text = "StatusStrip1"
        '
        'objStatusLabel
        '
        Me.objStatusLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.objStatusLabel.Name = "objStatusLabel"
        Me.objStatusLabel.Size = New System.Drawing.Size(132, 17)
        Me.objStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'cmdPassword
        '
        Me.cmdPassword.Location = New System.Drawing.Point(4, 348)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(70, 25)
        Me.cmdPassword.TabIndex = 32
        Me.cmdPassword.Text = "Password"
        Me.cmdPassword.UseVisualStyleBackColor = True
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'tabDynamicsGP
        '
        Me.tabDynamicsGP.Controls.Add(Me.grpDTTCred)
        Me.tabDynamicsGP.Controls.Add(Me.grpDYNMENU)
        Me.tabDynamicsGP.Controls.Add(Me.grpDYN1)
        Me.tabDynamicsGP.Location = New System.Drawing.Point(4, 22)
        Me.tabDynamicsGP.Name = "tabDynamicsGP"
        Me.tabDynamicsGP.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDynamicsGP.Size = New System.Drawing.Size(548, 314)
        Me.tabDynamicsGP.TabIndex = 4
        Me.tabDynamicsGP.Text = "Financial DB"
        Me.tabDynamicsGP.UseVisualStyleBackColor = True
        '
        'grpDTTCred
        '
        Me.grpDTTCred.Controls.Add(Me.lblPASSWORD)
        Me.grpDTTCred.Controls.Add(Me.lblUSERID)
        Me.grpDTTCred.Controls.Add(Me.lblFOLDERPATH)
        Me.grpDTTCred.Controls.Add(Me.lblSOFTWARECALL)
        Me.grpDTTCred.Controls.Add(Me.txtDTTPASSWORD)
        Me.grpDTTCred.Controls.Add(Me.txtDTTUSERID)
        Me.grpDTTCred.Controls.Add(Me.txtFOLDERPATH)
        Me.grpDTTCred.Controls.Add(Me.txtSOFTWARECALL)
        Me.grpDTTCred.Location = New System.Drawing.Point(34, 186)
        Me.grpDTTCred.Name = "grpDTTCred"
        Me.grpDTTCred.Size = New System.Drawing.Size(476, 120)
        Me.grpDTTCred.TabIndex = 3
        Me.grpDTTCred.TabStop = False
        Me.grpDTTCred.Text = "DTT Credentials"
        '
        'lblPASSWORD
        '
        Me.lblPASSWORD.AutoSize = True
        Me.lblPASSWORD.Location = New System.Drawing.Point(14, 95)
        Me.lblPASSWORD.Name = "lblPASSWORD"
        Me.lblPASSWORD.Size = New System.Drawing.Size(53, 13)
        Me.lblPASSWORD.TabIndex = 7
        Me.lblPASSWORD.Text = "Password"
        '
        'lblUSERID
        '
        Me.lblUSERID.AutoSize = True
        Me.lblUSERID.Location = New System.Drawing.Point(14, 68)
        Me.lblUSERID.Name = "lblUSERID"
        Me.lblUSERID.Size = New System.Drawing.Size(43, 13)
        Me.lblUSERID.TabIndex = 6
        Me.lblUSERID.Text = "User ID"
        '
        'lblFOLDERPATH
        '
        Me.lblFOLDERPATH.AutoSize = True
        Me.lblFOLDERPATH.Location = New System.Drawing.Point(14, 42)
        Me.lblFOLDERPATH.Name = "lblFOLDERPATH"
        Me.lblFOLDERPATH.Size = New System.Drawing.Size(62, 13)
        Me.lblFOLDERPATH.TabIndex = 5
        Me.lblFOLDERPATH.Text = "Folder Path"
        '
        'lblSOFTWARECALL
        '
        Me.lblSOFTWARECALL.AutoSize = True
        Me.lblSOFTWARECALL.Location = New System.Drawing.Point(14, 19)
        Me.lblSOFTWARECALL.Name = "lblSOFTWARECALL"
        Me.lblSOFTWARECALL.Size = New System.Drawing.Size(71, 13)
        Me.lblSOFTWARECALL.TabIndex = 4
        Me.lblSOFTWARECALL.Text = "Software Call"
        '
        'txtDTTPASSWORD
        '
        Me.txtDTTPASSWORD.Location = New System.Drawing.Point(146, 92)
        Me.txtDTTPASSWORD.Name = "txtDTTPASSWORD"
        Me.txtDTTPASSWORD.Size = New System.Drawing.Size(324, 21)
        Me.txtDTTPASSWORD.TabIndex = 3
        '
        'txtDTTUSERID
        '
        Me.txtDTTUSERID.Location = New System.Drawing.Point(146, 65)
        Me.txtDTTUSERID.Name = "txtDTTUSERID"
        Me.txtDTTUSERID.Size = New System.Drawing.Size(324, 21)
        Me.txtDTTUSERID.TabIndex = 2
        '
        'txtFOLDERPATH
        '
        Me.txtFOLDERPATH.Location = New System.Drawing.Point(146, 39)
        Me.txtFOLDERPATH.Name = "txtFOLDERPATH"
        Me.txtFOLDERPATH.Size = New System.Drawing.Size(324, 21)
        Me.txtFOLDERPATH.TabIndex = 1
        '
        'txtSOFTWARECALL
        '
        Me.txtSOFTWARECALL.Location = New System.Drawing.Point(146, 14)
        Me.txtSOFTWARECALL.Name = "txtSOFTWARECALL"
        Me.txtSOFTWARECALL.Size = New System.Drawing.Size(324, 21)
        Me.txtSOFTWARECALL.TabIndex = 0
        '
        'grpDYNMENU
        '
        Me.grpDYNMENU.Controls.Add(Me.cmdReset)
        Me.grpDYNMENU.Controls.Add(Me.cmdSetSource)
        Me.grpDYNMENU.Controls.Add(Me.cmdSetUser)
        Me.grpDYNMENU.Controls.Add(Me.cboAvailableSources)
        Me.grpDYNMENU.Controls.Add(Me.txtUserId)
        Me.grpDYNMENU.Controls.Add(Me.cmdBuildDynMenu)
        Me.grpDYNMENU.Controls.Add(Me.Label15)
        Me.grpDYNMENU.Controls.Add(Me.lblDYN_USER)
        Me.grpDYNMENU.Enabled = False
        Me.grpDYNMENU.Location = New System.Drawing.Point(523, 272)
        Me.grpDYNMENU.Name = "grpDYNMENU"
        Me.grpDYNMENU.Size = New System.Drawing.Size(19, 10)
        Me.grpDYNMENU.TabIndex = 2
        Me.grpDYNMENU.TabStop = False
        Me.grpDYNMENU.Text = " Menu Generation"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(402, 17)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(70, 25)
        Me.cmdReset.TabIndex = 23
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdSetSource
        '
        Me.cmdSetSource.Enabled = False
        Me.cmdSetSource.Location = New System.Drawing.Point(356, 46)
        Me.cmdSetSource.Name = "cmdSetSource"
        Me.cmdSetSource.Size = New System.Drawing.Size(30, 21)
        Me.cmdSetSource.TabIndex = 25
        Me.cmdSetSource.Text = "..."
        Me.cmdSetSource.UseVisualStyleBackColor = True
        '
        'cmdSetUser
        '
        Me.cmdSetUser.Location = New System.Drawing.Point(356, 20)
        Me.cmdSetUser.Name = "cmdSetUser"
        Me.cmdSetUser.Size = New System.Drawing.Size(30, 21)
        Me.cmdSetUser.TabIndex = 22
        Me.cmdSetUser.Text = "..."
        Me.cmdSetUser.UseVisualStyleBackColor = True
        '
        'cboAvailableSources
        '
        Me.cboAvailableSources.Enabled = False
        Me.cboAvailableSources.FormattingEnabled = True
        Me.cboAvailableSources.Location = New System.Drawing.Point(147, 46)
        Me.cboAvailableSources.Name = "cboAvailableSources"
        Me.cboAvailableSources.Size = New System.Drawing.Size(203, 21)
        Me.cboAvailableSources.TabIndex = 24
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(147, 20)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(203, 21)
        Me.txtUserId.TabIndex = 21
        '
        'cmdBuildDynMenu
        '
        Me.cmdBuildDynMenu.Enabled = False
        Me.cmdBuildDynMenu.Location = New System.Drawing.Point(402, 44)
        Me.cmdBuildDynMenu.Name = "cmdBuildDynMenu"
        Me.cmdBuildDynMenu.Size = New System.Drawing.Size(70, 25)
        Me.cmdBuildDynMenu.TabIndex = 26
        Me.cmdBuildDynMenu.Text = "Build"
        Me.cmdBuildDynMenu.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Parent Folder"
        '
        'lblDYN_USER
        '
        Me.lblDYN_USER.AutoSize = True
        Me.lblDYN_USER.Location = New System.Drawing.Point(15, 23)
        Me.lblDYN_USER.Name = "lblDYN_USER"
        Me.lblDYN_USER.Size = New System.Drawing.Size(29, 13)
        Me.lblDYN_USER.TabIndex = 0
        Me.lblDYN_USER.Text = "User"
        '
        'grpDYN1
        '
        Me.grpDYN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpDYN1.Controls.Add(Me.cboProviderDyn)
        Me.grpDYN1.Controls.Add(Me.lblProviderDyn)
        Me.grpDYN1.Controls.Add(Me.lblFullStringDyn)
        Me.grpDYN1.Controls.Add(Me.txtFullStringDyn)
        Me.grpDYN1.Controls.Add(Me.btnToggleFullStringDyn)
        Me.grpDYN1.Controls.Add(Me.lblDYN_PASSWORD_1)
        Me.grpDYN1.Controls.Add(Me.lblDYN_USER_1)
        Me.grpDYN1.Controls.Add(Me.lblDYN_DB_1)
        Me.grpDYN1.Controls.Add(Me.lblDYN_SERVER_1)
        Me.grpDYN1.Controls.Add(Me.txtDYN_PASSWORD_1)
        Me.grpDYN1.Controls.Add(Me.txtDYN_USER_1)
        Me.grpDYN1.Controls.Add(Me.txtDYN_DB_1)
        Me.grpDYN1.Controls.Add(Me.txtDYN_SERVER_1)
        Me.grpDYN1.Controls.Add(Me.cmdTestDyn1)
        Me.grpDYN1.Location = New System.Drawing.Point(34, 7)
        Me.grpDYN1.Name = "grpDYN1"
        Me.grpDYN1.Size = New System.Drawing.Size(478, 173)
        Me.grpDYN1.TabIndex = 1
        Me.grpDYN1.TabStop = False
        Me.grpDYN1.Text = "Access Credentials"
        '
        'cboProviderDyn
        '
        Me.cboProviderDyn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProviderDyn.FormattingEnabled = True
        Me.cboProviderDyn.Location = New System.Drawing.Point(147, 40)
        Me.cboProviderDyn.Name = "cboProviderDyn"
        Me.cboProviderDyn.Size = New System.Drawing.Size(239, 21)
        Me.cboProviderDyn.TabIndex = 69
        '
        'lblProviderDyn
        '
        Me.lblProviderDyn.AutoSize = True
        Me.lblProviderDyn.Location = New System.Drawing.Point(15, 43)
        Me.lblProviderDyn.Name = "lblProviderDyn"
        Me.lblProviderDyn.Size = New System.Drawing.Size(47, 13)
        Me.lblProviderDyn.TabIndex = 68
        Me.lblProviderDyn.Text = "Provider"
        '
        'lblFullStringDyn
        '
        Me.lblFullStringDyn.AutoSize = True
        Me.lblFullStringDyn.Location = New System.Drawing.Point(18, 21)
        Me.lblFullStringDyn.Name = "lblFullStringDyn"
        Me.lblFullStringDyn.Size = New System.Drawing.Size(141, 13)
        Me.lblFullStringDyn.TabIndex = 66
        Me.lblFullStringDyn.Text = "Database Connection String"
        '
        'txtFullStringDyn
        '
        Me.txtFullStringDyn.Location = New System.Drawing.Point(17, 40)
        Me.txtFullStringDyn.Name = "txtFullStringDyn"
        Me.txtFullStringDyn.Size = New System.Drawing.Size(453, 21)
        Me.txtFullStringDyn.TabIndex = 8
        '
        'btnToggleFullStringDyn
        '
        Me.btnToggleFullStringDyn.Location = New System.Drawing.Point(339, 12)
        Me.btnToggleFullStringDyn.Name = "btnToggleFullStringDyn"
        Me.btnToggleFullStringDyn.Size = New System.Drawing.Size(133, 25)
        Me.btnToggleFullStringDyn.TabIndex = 64
        Me.btnToggleFullStringDyn.Text = "Full Connection String"
        Me.btnToggleFullStringDyn.UseVisualStyleBackColor = True
        '
        'lblDYN_PASSWORD_1
        '
        Me.lblDYN_PASSWORD_1.AutoSize = True
        Me.lblDYN_PASSWORD_1.Location = New System.Drawing.Point(15, 148)
        Me.lblDYN_PASSWORD_1.Name = "lblDYN_PASSWORD_1"
        Me.lblDYN_PASSWORD_1.Size = New System.Drawing.Size(53, 13)
        Me.lblDYN_PASSWORD_1.TabIndex = 59
        Me.lblDYN_PASSWORD_1.Text = "Password"
        '
        'lblDYN_USER_1
        '
        Me.lblDYN_USER_1.AutoSize = True
        Me.lblDYN_USER_1.Location = New System.Drawing.Point(15, 121)
        Me.lblDYN_USER_1.Name = "lblDYN_USER_1"
        Me.lblDYN_USER_1.Size = New System.Drawing.Size(29, 13)
        Me.lblDYN_USER_1.TabIndex = 58
        Me.lblDYN_USER_1.Text = "User"
        '
        'lblDYN_DB_1
        '
        Me.lblDYN_DB_1.AutoSize = True
        Me.lblDYN_DB_1.Location = New System.Drawing.Point(15, 95)
        Me.lblDYN_DB_1.Name = "lblDYN_DB_1"
        Me.lblDYN_DB_1.Size = New System.Drawing.Size(53, 13)
        Me.lblDYN_DB_1.TabIndex = 57
        Me.lblDYN_DB_1.Text = "Database"
        '
        'lblDYN_SERVER_1
        '
        Me.lblDYN_SERVER_1.AutoSize = True
        Me.lblDYN_SERVER_1.Location = New System.Drawing.Point(15, 69)
        Me.lblDYN_SERVER_1.Name = "lblDYN_SERVER_1"
        Me.lblDYN_SERVER_1.Size = New System.Drawing.Size(39, 13)
        Me.lblDYN_SERVER_1.TabIndex = 56
        Me.lblDYN_SERVER_1.Text = "Server"
        '
        'txtDYN_PASSWORD_1
        '
        Me.txtDYN_PASSWORD_1.AcceptsReturn = True
        Me.txtDYN_PASSWORD_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDYN_PASSWORD_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDYN_PASSWORD_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDYN_PASSWORD_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDYN_PASSWORD_1.Location = New System.Drawing.Point(147, 145)
        Me.txtDYN_PASSWORD_1.MaxLength = 250
        Me.txtDYN_PASSWORD_1.Name = "txtDYN_PASSWORD_1"
        Me.txtDYN_PASSWORD_1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDYN_PASSWORD_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDYN_PASSWORD_1.Size = New System.Drawing.Size(239, 21)
        Me.txtDYN_PASSWORD_1.TabIndex = 19
        '
        'txtDYN_USER_1
        '
        Me.txtDYN_USER_1.AcceptsReturn = True
        Me.txtDYN_USER_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDYN_USER_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDYN_USER_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDYN_USER_1.Location = New System.Drawing.Point(147, 119)
        Me.txtDYN_USER_1.MaxLength = 250
        Me.txtDYN_USER_1.Name = "txtDYN_USER_1"
        Me.txtDYN_USER_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDYN_USER_1.Size = New System.Drawing.Size(239, 21)
        Me.txtDYN_USER_1.TabIndex = 18
        '
        'txtDYN_DB_1
        '
        Me.txtDYN_DB_1.AcceptsReturn = True
        Me.txtDYN_DB_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDYN_DB_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDYN_DB_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDYN_DB_1.Location = New System.Drawing.Point(147, 93)
        Me.txtDYN_DB_1.MaxLength = 250
        Me.txtDYN_DB_1.Name = "txtDYN_DB_1"
        Me.txtDYN_DB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDYN_DB_1.Size = New System.Drawing.Size(239, 21)
        Me.txtDYN_DB_1.TabIndex = 17
        '
        'txtDYN_SERVER_1
        '
        Me.txtDYN_SERVER_1.AcceptsReturn = True
        Me.txtDYN_SERVER_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDYN_SERVER_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDYN_SERVER_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDYN_SERVER_1.Location = New System.Drawing.Point(147, 66)
        Me.txtDYN_SERVER_1.MaxLength = 250
        Me.txtDYN_SERVER_1.Name = "txtDYN_SERVER_1"
        Me.txtDYN_SERVER_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDYN_SERVER_1.Size = New System.Drawing.Size(239, 21)
        Me.txtDYN_SERVER_1.TabIndex = 16
        '
        'cmdTestDyn1
        '
        Me.cmdTestDyn1.BackColor = System.Drawing.Color.Transparent
        Me.cmdTestDyn1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestDyn1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestDyn1.Location = New System.Drawing.Point(402, 142)
        Me.cmdTestDyn1.Name = "cmdTestDyn1"
        Me.cmdTestDyn1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestDyn1.Size = New System.Drawing.Size(70, 25)
        Me.cmdTestDyn1.TabIndex = 20
        Me.cmdTestDyn1.Text = "Test"
        Me.cmdTestDyn1.UseVisualStyleBackColor = False
        '
        'tabAgressoWebService
        '
        Me.tabAgressoWebService.Controls.Add(Me.grpWS)
        Me.tabAgressoWebService.Location = New System.Drawing.Point(4, 22)
        Me.tabAgressoWebService.Name = "tabAgressoWebService"
        Me.tabAgressoWebService.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAgressoWebService.Size = New System.Drawing.Size(548, 314)
        Me.tabAgressoWebService.TabIndex = 3
        Me.tabAgressoWebService.Text = "Agresso Web Service"
        Me.tabAgressoWebService.UseVisualStyleBackColor = True
        '
        'grpWS
        '
        Me.grpWS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpWS.Controls.Add(Me.txtWebClient)
        Me.grpWS.Controls.Add(Me.lblWebClient)
        Me.grpWS.Controls.Add(Me.txtWebRef)
        Me.grpWS.Controls.Add(Me.Label1)
        Me.grpWS.Controls.Add(Me.txtWebPassword)
        Me.grpWS.Controls.Add(Me.txtWebUser)
        Me.grpWS.Controls.Add(Me.lblWebPassword)
        Me.grpWS.Controls.Add(Me.lblWebUser)
        Me.grpWS.Location = New System.Drawing.Point(79, 82)
        Me.grpWS.Name = "grpWS"
        Me.grpWS.Size = New System.Drawing.Size(380, 142)
        Me.grpWS.TabIndex = 2
        Me.grpWS.TabStop = False
        Me.grpWS.Text = "Agresso Business World (ABW)"
        '
        'txtWebClient
        '
        Me.txtWebClient.Location = New System.Drawing.Point(120, 108)
        Me.txtWebClient.Name = "txtWebClient"
        Me.txtWebClient.Size = New System.Drawing.Size(239, 21)
        Me.txtWebClient.TabIndex = 15
        '
        'lblWebClient
        '
        Me.lblWebClient.AutoSize = True
        Me.lblWebClient.Location = New System.Drawing.Point(15, 111)
        Me.lblWebClient.Name = "lblWebClient"
        Me.lblWebClient.Size = New System.Drawing.Size(52, 13)
        Me.lblWebClient.TabIndex = 63
        Me.lblWebClient.Text = "Company"
        '
        'txtWebRef
        '
        Me.txtWebRef.Location = New System.Drawing.Point(120, 28)
        Me.txtWebRef.Name = "txtWebRef"
        Me.txtWebRef.Size = New System.Drawing.Size(239, 21)
        Me.txtWebRef.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "URL"
        '
        'txtWebPassword
        '
        Me.txtWebPassword.Location = New System.Drawing.Point(120, 81)
        Me.txtWebPassword.Name = "txtWebPassword"
        Me.txtWebPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebPassword.Size = New System.Drawing.Size(239, 21)
        Me.txtWebPassword.TabIndex = 14
        '
        'txtWebUser
        '
        Me.txtWebUser.Location = New System.Drawing.Point(120, 54)
        Me.txtWebUser.Name = "txtWebUser"
        Me.txtWebUser.Size = New System.Drawing.Size(239, 21)
        Me.txtWebUser.TabIndex = 13
        '
        'lblWebPassword
        '
        Me.lblWebPassword.AutoSize = True
        Me.lblWebPassword.Location = New System.Drawing.Point(15, 84)
        Me.lblWebPassword.Name = "lblWebPassword"
        Me.lblWebPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblWebPassword.TabIndex = 46
        Me.lblWebPassword.Text = "Password"
        '
        'lblWebUser
        '
        Me.lblWebUser.AutoSize = True
        Me.lblWebUser.Location = New System.Drawing.Point(15, 57)
        Me.lblWebUser.Name = "lblWebUser"
        Me.lblWebUser.Size = New System.Drawing.Size(29, 13)
        Me.lblWebUser.TabIndex = 45
        Me.lblWebUser.Text = "User"
        '
        'tabModule
        '
        Me.tabModule.Controls.Add(Me.grpMod)
        Me.tabModule.Location = New System.Drawing.Point(4, 22)
        Me.tabModule.Name = "tabModule"
        Me.tabModule.Padding = New System.Windows.Forms.Padding(3)
        Me.tabModule.Size = New System.Drawing.Size(548, 314)
        Me.tabModule.TabIndex = 2
        Me.tabModule.Text = "Module Availability"
        Me.tabModule.UseVisualStyleBackColor = True
        '
        'grpMod
        '
        Me.grpMod.Controls.Add(Me.lblORG_TYP)
        Me.grpMod.Controls.Add(Me.txtORG_TYP)
        Me.grpMod.Controls.Add(Me.cmdSEKCheck)
        Me.grpMod.Controls.Add(Me.lblORG_NAME)
        Me.grpMod.Controls.Add(Me.txtORG_SEK)
        Me.grpMod.Controls.Add(Me.lblORG_ID)
        Me.grpMod.Controls.Add(Me.txtORG_ID)
        Me.grpMod.Controls.Add(Me.lblORG_SEK)
        Me.grpMod.Controls.Add(Me.txtORG_NAME)
        Me.grpMod.Enabled = False
        Me.grpMod.Location = New System.Drawing.Point(79, 69)
        Me.grpMod.Name = "grpMod"
        Me.grpMod.Size = New System.Drawing.Size(380, 190)
        Me.grpMod.TabIndex = 13
        Me.grpMod.TabStop = False
        Me.grpMod.Text = "Registration Details"
        '
        'lblORG_TYP
        '
        Me.lblORG_TYP.AutoSize = True
        Me.lblORG_TYP.Location = New System.Drawing.Point(15, 109)
        Me.lblORG_TYP.Name = "lblORG_TYP"
        Me.lblORG_TYP.Size = New System.Drawing.Size(91, 13)
        Me.lblORG_TYP.TabIndex = 12
        Me.lblORG_TYP.Tag = "pnlpay"
        Me.lblORG_TYP.Text = "Deployment Type"
        Me.lblORG_TYP.Visible = False
        '
        'txtORG_TYP
        '
        Me.txtORG_TYP.Location = New System.Drawing.Point(120, 106)
        Me.txtORG_TYP.MaxLength = 10
        Me.txtORG_TYP.Name = "txtORG_TYP"
        Me.txtORG_TYP.Size = New System.Drawing.Size(239, 21)
        Me.txtORG_TYP.TabIndex = 11
        Me.txtORG_TYP.Visible = False
        '
        'cmdSEKCheck
        '
        Me.cmdSEKCheck.Location = New System.Drawing.Point(289, 145)
        Me.cmdSEKCheck.Name = "cmdSEKCheck"
        Me.cmdSEKCheck.Size = New System.Drawing.Size(70, 25)
        Me.cmdSEKCheck.TabIndex = 10
        Me.cmdSEKCheck.Text = "Verify"
        Me.cmdSEKCheck.UseVisualStyleBackColor = True
        '
        'lblORG_NAME
        '
        Me.lblORG_NAME.AutoSize = True
        Me.lblORG_NAME.Location = New System.Drawing.Point(15, 31)
        Me.lblORG_NAME.Name = "lblORG_NAME"
        Me.lblORG_NAME.Size = New System.Drawing.Size(34, 13)
        Me.lblORG_NAME.TabIndex = 0
        Me.lblORG_NAME.Tag = "pnlacrec"
        Me.lblORG_NAME.Text = "Name"
        '
        'txtORG_SEK
        '
        Me.txtORG_SEK.Location = New System.Drawing.Point(120, 80)
        Me.txtORG_SEK.Name = "txtORG_SEK"
        Me.txtORG_SEK.Size = New System.Drawing.Size(239, 21)
        Me.txtORG_SEK.TabIndex = 9
        '
        'lblORG_ID
        '
        Me.lblORG_ID.AutoSize = True
        Me.lblORG_ID.Location = New System.Drawing.Point(15, 57)
        Me.lblORG_ID.Name = "lblORG_ID"
        Me.lblORG_ID.Size = New System.Drawing.Size(18, 13)
        Me.lblORG_ID.TabIndex = 1
        Me.lblORG_ID.Tag = "pnlhesa"
        Me.lblORG_ID.Text = "ID"
        '
        'txtORG_ID
        '
        Me.txtORG_ID.Location = New System.Drawing.Point(120, 54)
        Me.txtORG_ID.Name = "txtORG_ID"
        Me.txtORG_ID.Size = New System.Drawing.Size(239, 21)
        Me.txtORG_ID.TabIndex = 8
        '
        'lblORG_SEK
        '
        Me.lblORG_SEK.AutoSize = True
        Me.lblORG_SEK.Location = New System.Drawing.Point(15, 83)
        Me.lblORG_SEK.Name = "lblORG_SEK"
        Me.lblORG_SEK.Size = New System.Drawing.Size(60, 13)
        Me.lblORG_SEK.TabIndex = 2
        Me.lblORG_SEK.Tag = "pnlpay"
        Me.lblORG_SEK.Text = "Enable Key"
        '
        'txtORG_NAME
        '
        Me.txtORG_NAME.Location = New System.Drawing.Point(120, 28)
        Me.txtORG_NAME.Name = "txtORG_NAME"
        Me.txtORG_NAME.Size = New System.Drawing.Size(239, 21)
        Me.txtORG_NAME.TabIndex = 7
        '
        'tabDatabase
        '
        Me.tabDatabase.Controls.Add(Me.grpDB)
        Me.tabDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDatabase.Size = New System.Drawing.Size(548, 314)
        Me.tabDatabase.TabIndex = 1
        Me.tabDatabase.Text = "HR DB"
        Me.tabDatabase.UseVisualStyleBackColor = True
        '
        'grpDB
        '
        Me.grpDB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.grpDB.Controls.Add(Me.lblFullString)
        Me.grpDB.Controls.Add(Me.txtFullString)
        Me.grpDB.Controls.Add(Me.btnToggleFullStringMain)
        Me.grpDB.Controls.Add(Me.lblProvider)
        Me.grpDB.Controls.Add(Me.cboProvider)
        Me.grpDB.Controls.Add(Me.cboDRAROVIK_WS_USER)
        Me.grpDB.Controls.Add(Me.lblPortalUser)
        Me.grpDB.Controls.Add(Me.cmdCREATE)
        Me.grpDB.Controls.Add(Me.lblMainPassword)
        Me.grpDB.Controls.Add(Me.lblUser)
        Me.grpDB.Controls.Add(Me.lblDB)
        Me.grpDB.Controls.Add(Me.lblServer)
        Me.grpDB.Controls.Add(Me.cboDB_TYPE)
        Me.grpDB.Controls.Add(Me.lblDB_TYPE)
        Me.grpDB.Controls.Add(Me.txtPassword)
        Me.grpDB.Controls.Add(Me.txtUser)
        Me.grpDB.Controls.Add(Me.txtDB)
        Me.grpDB.Controls.Add(Me.txtServer)
        Me.grpDB.Controls.Add(Me.cmdTestConnection)
        Me.grpDB.Location = New System.Drawing.Point(29, 26)
        Me.grpDB.Name = "grpDB"
        Me.grpDB.Size = New System.Drawing.Size(477, 272)
        Me.grpDB.TabIndex = 0
        Me.grpDB.TabStop = False
        Me.grpDB.Text = "Access Credentials"
        '
        'lblFullString
        '
        Me.lblFullString.AutoSize = True
        Me.lblFullString.Location = New System.Drawing.Point(21, 24)
        Me.lblFullString.Name = "lblFullString"
        Me.lblFullString.Size = New System.Drawing.Size(141, 13)
        Me.lblFullString.TabIndex = 65
        Me.lblFullString.Text = "Database Connection String"
        '
        'txtFullString
        '
        Me.txtFullString.AcceptsReturn = True
        Me.txtFullString.BackColor = System.Drawing.SystemColors.Window
        Me.txtFullString.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFullString.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFullString.Location = New System.Drawing.Point(18, 49)
        Me.txtFullString.MaxLength = 250
        Me.txtFullString.Name = "txtFullString"
        Me.txtFullString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFullString.Size = New System.Drawing.Size(442, 21)
        Me.txtFullString.TabIndex = 64
        '
        'btnToggleFullStringMain
        '
        Me.btnToggleFullStringMain.Location = New System.Drawing.Point(328, 18)
        Me.btnToggleFullStringMain.Name = "btnToggleFullStringMain"
        Me.btnToggleFullStringMain.Size = New System.Drawing.Size(133, 25)
        Me.btnToggleFullStringMain.TabIndex = 63
        Me.btnToggleFullStringMain.Text = "Full Connection String"
        Me.btnToggleFullStringMain.UseVisualStyleBackColor = True
        '
        'lblProvider
        '
        Me.lblProvider.AutoSize = True
        Me.lblProvider.Location = New System.Drawing.Point(15, 79)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(47, 13)
        Me.lblProvider.TabIndex = 62
        Me.lblProvider.Text = "Provider"
        '
        'cboProvider
        '
        Me.cboProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvider.FormattingEnabled = True
        Me.cboProvider.Location = New System.Drawing.Point(120, 76)
        Me.cboProvider.Name = "cboProvider"
        Me.cboProvider.Size = New System.Drawing.Size(340, 21)
        Me.cboProvider.TabIndex = 61
        '
        'cboDRAROVIK_WS_USER
        '
        Me.cboDRAROVIK_WS_USER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDRAROVIK_WS_USER.FormattingEnabled = True
        Me.cboDRAROVIK_WS_USER.Location = New System.Drawing.Point(120, 211)
        Me.cboDRAROVIK_WS_USER.Name = "cboDRAROVIK_WS_USER"
        Me.cboDRAROVIK_WS_USER.Size = New System.Drawing.Size(340, 21)
        Me.cboDRAROVIK_WS_USER.TabIndex = 5
        '
        'lblPortalUser
        '
        Me.lblPortalUser.AutoSize = True
        Me.lblPortalUser.Location = New System.Drawing.Point(15, 214)
        Me.lblPortalUser.Name = "lblPortalUser"
        Me.lblPortalUser.Size = New System.Drawing.Size(77, 13)
        Me.lblPortalUser.TabIndex = 60
        Me.lblPortalUser.Text = "HR Portal User"
        '
        'cmdCREATE
        '
        Me.cmdCREATE.Enabled = False
        Me.cmdCREATE.Location = New System.Drawing.Point(294, 238)
        Me.cmdCREATE.Name = "cmdCREATE"
        Me.cmdCREATE.Size = New System.Drawing.Size(90, 25)
        Me.cmdCREATE.TabIndex = 6
        Me.cmdCREATE.Text = "Create Tables"
        Me.cmdCREATE.UseVisualStyleBackColor = True
        '
        'lblMainPassword
        '
        Me.lblMainPassword.AutoSize = True
        Me.lblMainPassword.Location = New System.Drawing.Point(15, 187)
        Me.lblMainPassword.Name = "lblMainPassword"
        Me.lblMainPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblMainPassword.TabIndex = 59
        Me.lblMainPassword.Text = "Password"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(15, 160)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(29, 13)
        Me.lblUser.TabIndex = 58
        Me.lblUser.Text = "User"
        '
        'lblDB
        '
        Me.lblDB.AutoSize = True
        Me.lblDB.Location = New System.Drawing.Point(15, 133)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(53, 13)
        Me.lblDB.TabIndex = 57
        Me.lblDB.Text = "Database"
        '
        'lblServer
        '
        Me.lblServer.AutoSize = True
        Me.lblServer.Location = New System.Drawing.Point(15, 106)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(39, 13)
        Me.lblServer.TabIndex = 56
        Me.lblServer.Text = "Server"
        '
        'cboDB_TYPE
        '
        Me.cboDB_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDB_TYPE.FormattingEnabled = True
        Me.cboDB_TYPE.Location = New System.Drawing.Point(120, 49)
        Me.cboDB_TYPE.Name = "cboDB_TYPE"
        Me.cboDB_TYPE.Size = New System.Drawing.Size(239, 21)
        Me.cboDB_TYPE.TabIndex = 0
        '
        'lblDB_TYPE
        '
        Me.lblDB_TYPE.AutoSize = True
        Me.lblDB_TYPE.Location = New System.Drawing.Point(15, 52)
        Me.lblDB_TYPE.Name = "lblDB_TYPE"
        Me.lblDB_TYPE.Size = New System.Drawing.Size(31, 13)
        Me.lblDB_TYPE.TabIndex = 55
        Me.lblDB_TYPE.Text = "Type"
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(120, 184)
        Me.txtPassword.MaxLength = 250
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(340, 21)
        Me.txtPassword.TabIndex = 4
        '
        'txtUser
        '
        Me.txtUser.AcceptsReturn = True
        Me.txtUser.BackColor = System.Drawing.SystemColors.Window
        Me.txtUser.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUser.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUser.Location = New System.Drawing.Point(120, 157)
        Me.txtUser.MaxLength = 250
        Me.txtUser.Name = "txtUser"
        Me.txtUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUser.Size = New System.Drawing.Size(340, 21)
        Me.txtUser.TabIndex = 3
        '
        'txtDB
        '
        Me.txtDB.AcceptsReturn = True
        Me.txtDB.BackColor = System.Drawing.SystemColors.Window
        Me.txtDB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDB.Location = New System.Drawing.Point(120, 130)
        Me.txtDB.MaxLength = 250
        Me.txtDB.Name = "txtDB"
        Me.txtDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDB.Size = New System.Drawing.Size(340, 21)
        Me.txtDB.TabIndex = 2
        '
        'txtServer
        '
        Me.txtServer.AcceptsReturn = True
        Me.txtServer.BackColor = System.Drawing.SystemColors.Window
        Me.txtServer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtServer.Location = New System.Drawing.Point(120, 103)
        Me.txtServer.MaxLength = 250
        Me.txtServer.Name = "txtServer"
        Me.txtServer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtServer.Size = New System.Drawing.Size(340, 21)
        Me.txtServer.TabIndex = 1
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.BackColor = System.Drawing.Color.Transparent
        Me.cmdTestConnection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestConnection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestConnection.Location = New System.Drawing.Point(390, 238)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestConnection.Size = New System.Drawing.Size(70, 25)
        Me.cmdTestConnection.TabIndex = 7
        Me.cmdTestConnection.Text = "Test"
        Me.cmdTestConnection.UseVisualStyleBackColor = False
        '
        'tbcConnectionManager
        '
        Me.tbcConnectionManager.Controls.Add(Me.tabDatabase)
        Me.tbcConnectionManager.Controls.Add(Me.tabModule)
        Me.tbcConnectionManager.Controls.Add(Me.tabAgressoWebService)
        Me.tbcConnectionManager.Controls.Add(Me.tabDynamicsGP)
        Me.tbcConnectionManager.Controls.Add(Me.tabDynamicsNAV)
        Me.tbcConnectionManager.Controls.Add(Me.TabPage1)
        Me.tbcConnectionManager.Location = New System.Drawing.Point(4, 2)
        Me.tbcConnectionManager.Name = "tbcConnectionManager"
        Me.tbcConnectionManager.SelectedIndex = 0
        Me.tbcConnectionManager.Size = New System.Drawing.Size(556, 340)
        Me.tbcConnectionManager.TabIndex = 4
        '
        'tabDynamicsNAV
        '
        Me.tabDynamicsNAV.Controls.Add(Me.GroupBox1)
        Me.tabDynamicsNAV.Controls.Add(Me.GroupBox2)
        Me.tabDynamicsNAV.Location = New System.Drawing.Point(4, 22)
        Me.tabDynamicsNAV.Name = "tabDynamicsNAV"
        Me.tabDynamicsNAV.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDynamicsNAV.Size = New System.Drawing.Size(548, 314)
        Me.tabDynamicsNAV.TabIndex = 5
        Me.tabDynamicsNAV.Text = "Financial Web Service"
        Me.tabDynamicsNAV.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdNAVDiscover)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtNAVServicesURL)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtNAVDomain)
        Me.GroupBox1.Controls.Add(Me.txtNAVPassword)
        Me.GroupBox1.Controls.Add(Me.txtNAVUser)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(478, 126)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nav Service"
        '
        'cmdNAVDiscover
        '
        Me.cmdNAVDiscover.Location = New System.Drawing.Point(397, 94)
        Me.cmdNAVDiscover.Name = "cmdNAVDiscover"
        Me.cmdNAVDiscover.Size = New System.Drawing.Size(75, 25)
        Me.cmdNAVDiscover.TabIndex = 8
        Me.cmdNAVDiscover.Text = "Get Services"
        Me.cmdNAVDiscover.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Services URL"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(42, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Domain"
        '
        'txtNAVServicesURL
        '
        Me.txtNAVServicesURL.Location = New System.Drawing.Point(147, 16)
        Me.txtNAVServicesURL.Name = "txtNAVServicesURL"
        Me.txtNAVServicesURL.Size = New System.Drawing.Size(239, 21)
        Me.txtNAVServicesURL.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Password"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "User"
        '
        'txtNAVDomain
        '
        Me.txtNAVDomain.Location = New System.Drawing.Point(147, 97)
        Me.txtNAVDomain.Name = "txtNAVDomain"
        Me.txtNAVDomain.Size = New System.Drawing.Size(239, 21)
        Me.txtNAVDomain.TabIndex = 7
        '
        'txtNAVPassword
        '
        Me.txtNAVPassword.Location = New System.Drawing.Point(147, 70)
        Me.txtNAVPassword.Name = "txtNAVPassword"
        Me.txtNAVPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNAVPassword.Size = New System.Drawing.Size(239, 21)
        Me.txtNAVPassword.TabIndex = 5
        '
        'txtNAVUser
        '
        Me.txtNAVUser.Location = New System.Drawing.Point(147, 43)
        Me.txtNAVUser.Name = "txtNAVUser"
        Me.txtNAVUser.Size = New System.Drawing.Size(239, 21)
        Me.txtNAVUser.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cboNavProjectsURL)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cboNavGLSetupURL)
        Me.GroupBox2.Controls.Add(Me.cboNavCOAURL)
        Me.GroupBox2.Controls.Add(Me.cboNavGenJournalURL)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(34, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(478, 128)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Web Services"
        '
        'cboNavProjectsURL
        '
        Me.cboNavProjectsURL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNavProjectsURL.FormattingEnabled = True
        Me.cboNavProjectsURL.Location = New System.Drawing.Point(147, 99)
        Me.cboNavProjectsURL.Name = "cboNavProjectsURL"
        Me.cboNavProjectsURL.Size = New System.Drawing.Size(239, 21)
        Me.cboNavProjectsURL.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Projects"
        '
        'cboNavGLSetupURL
        '
        Me.cboNavGLSetupURL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNavGLSetupURL.FormattingEnabled = True
        Me.cboNavGLSetupURL.Location = New System.Drawing.Point(147, 72)
        Me.cboNavGLSetupURL.Name = "cboNavGLSetupURL"
        Me.cboNavGLSetupURL.Size = New System.Drawing.Size(239, 21)
        Me.cboNavGLSetupURL.TabIndex = 14
        '
        'cboNavCOAURL
        '
        Me.cboNavCOAURL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNavCOAURL.FormattingEnabled = True
        Me.cboNavCOAURL.Location = New System.Drawing.Point(147, 43)
        Me.cboNavCOAURL.Name = "cboNavCOAURL"
        Me.cboNavCOAURL.Size = New System.Drawing.Size(239, 21)
        Me.cboNavCOAURL.TabIndex = 12
        '
        'cboNavGenJournalURL
        '
        Me.cboNavGenJournalURL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNavGenJournalURL.FormattingEnabled = True
        Me.cboNavGenJournalURL.Location = New System.Drawing.Point(147, 16)
        Me.cboNavGenJournalURL.Name = "cboNavGenJournalURL"
        Me.cboNavGenJournalURL.Size = New System.Drawing.Size(239, 21)
        Me.cboNavGenJournalURL.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Chart of Accounts"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "General Journal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "General Ledger Setup"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(548, 314)
        Me.TabPage1.TabIndex = 6
        Me.TabPage1.Text = "Other staff DB"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox3.Controls.Add(Me.cboProviderQLS)
        Me.GroupBox3.Controls.Add(Me.lblProviderQLS)
        Me.GroupBox3.Controls.Add(Me.txtFullStringQLS)
        Me.GroupBox3.Controls.Add(Me.lblFullStringQLS)
        Me.GroupBox3.Controls.Add(Me.btnToggleFullStringQLS)
        Me.GroupBox3.Controls.Add(Me.lblQLS_PASSWORD)
        Me.GroupBox3.Controls.Add(Me.lblQLS_USER)
        Me.GroupBox3.Controls.Add(Me.lblQLS_DB)
        Me.GroupBox3.Controls.Add(Me.lblQLS_SERVER)
        Me.GroupBox3.Controls.Add(Me.cboQLS_DB_TYPE)
        Me.GroupBox3.Controls.Add(Me.lblQLS_DB_TYPE)
        Me.GroupBox3.Controls.Add(Me.txtQLS_PASSWORD)
        Me.GroupBox3.Controls.Add(Me.txtQLS_USER)
        Me.GroupBox3.Controls.Add(Me.txtQLS_DB)
        Me.GroupBox3.Controls.Add(Me.txtQLS_SERVER)
        Me.GroupBox3.Controls.Add(Me.cmdTestQLS)
        Me.GroupBox3.Location = New System.Drawing.Point(34, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(478, 210)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Access Credentials"
        '
        'cboProviderQLS
        '
        Me.cboProviderQLS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProviderQLS.FormattingEnabled = True
        Me.cboProviderQLS.Location = New System.Drawing.Point(147, 69)
        Me.cboProviderQLS.Name = "cboProviderQLS"
        Me.cboProviderQLS.Size = New System.Drawing.Size(239, 21)
        Me.cboProviderQLS.TabIndex = 71
        '
        'lblProviderQLS
        '
        Me.lblProviderQLS.AutoSize = True
        Me.lblProviderQLS.Location = New System.Drawing.Point(17, 71)
        Me.lblProviderQLS.Name = "lblProviderQLS"
        Me.lblProviderQLS.Size = New System.Drawing.Size(47, 13)
        Me.lblProviderQLS.TabIndex = 70
        Me.lblProviderQLS.Text = "Provider"
        '
        'txtFullStringQLS
        '
        Me.txtFullStringQLS.AcceptsReturn = True
        Me.txtFullStringQLS.BackColor = System.Drawing.SystemColors.Window
        Me.txtFullStringQLS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFullStringQLS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFullStringQLS.Location = New System.Drawing.Point(18, 43)
        Me.txtFullStringQLS.MaxLength = 250
        Me.txtFullStringQLS.Name = "txtFullStringQLS"
        Me.txtFullStringQLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFullStringQLS.Size = New System.Drawing.Size(454, 21)
        Me.txtFullStringQLS.TabIndex = 68
        '
        'lblFullStringQLS
        '
        Me.lblFullStringQLS.AutoSize = True
        Me.lblFullStringQLS.Location = New System.Drawing.Point(15, 24)
        Me.lblFullStringQLS.Name = "lblFullStringQLS"
        Me.lblFullStringQLS.Size = New System.Drawing.Size(141, 13)
        Me.lblFullStringQLS.TabIndex = 67
        Me.lblFullStringQLS.Text = "Database Connection String"
        '
        'btnToggleFullStringQLS
        '
        Me.btnToggleFullStringQLS.Location = New System.Drawing.Point(339, 12)
        Me.btnToggleFullStringQLS.Name = "btnToggleFullStringQLS"
        Me.btnToggleFullStringQLS.Size = New System.Drawing.Size(133, 25)
        Me.btnToggleFullStringQLS.TabIndex = 64
        Me.btnToggleFullStringQLS.Text = "Full Connection String"
        Me.btnToggleFullStringQLS.UseVisualStyleBackColor = True
        '
        'lblQLS_PASSWORD
        '
        Me.lblQLS_PASSWORD.AutoSize = True
        Me.lblQLS_PASSWORD.Location = New System.Drawing.Point(15, 179)
        Me.lblQLS_PASSWORD.Name = "lblQLS_PASSWORD"
        Me.lblQLS_PASSWORD.Size = New System.Drawing.Size(53, 13)
        Me.lblQLS_PASSWORD.TabIndex = 59
        Me.lblQLS_PASSWORD.Text = "Password"
        '
        'lblQLS_USER
        '
        Me.lblQLS_USER.AutoSize = True
        Me.lblQLS_USER.Location = New System.Drawing.Point(15, 152)
        Me.lblQLS_USER.Name = "lblQLS_USER"
        Me.lblQLS_USER.Size = New System.Drawing.Size(29, 13)
        Me.lblQLS_USER.TabIndex = 58
        Me.lblQLS_USER.Text = "User"
        '
        'lblQLS_DB
        '
        Me.lblQLS_DB.AutoSize = True
        Me.lblQLS_DB.Location = New System.Drawing.Point(15, 125)
        Me.lblQLS_DB.Name = "lblQLS_DB"
        Me.lblQLS_DB.Size = New System.Drawing.Size(53, 13)
        Me.lblQLS_DB.TabIndex = 57
        Me.lblQLS_DB.Text = "Database"
        '
        'lblQLS_SERVER
        '
        Me.lblQLS_SERVER.AutoSize = True
        Me.lblQLS_SERVER.Location = New System.Drawing.Point(15, 98)
        Me.lblQLS_SERVER.Name = "lblQLS_SERVER"
        Me.lblQLS_SERVER.Size = New System.Drawing.Size(39, 13)
        Me.lblQLS_SERVER.TabIndex = 56
        Me.lblQLS_SERVER.Text = "Server"
        '
        'cboQLS_DB_TYPE
        '
        Me.cboQLS_DB_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQLS_DB_TYPE.FormattingEnabled = True
        Me.cboQLS_DB_TYPE.Location = New System.Drawing.Point(147, 43)
        Me.cboQLS_DB_TYPE.Name = "cboQLS_DB_TYPE"
        Me.cboQLS_DB_TYPE.Size = New System.Drawing.Size(239, 21)
        Me.cboQLS_DB_TYPE.TabIndex = 0
        '
        'lblQLS_DB_TYPE
        '
        Me.lblQLS_DB_TYPE.AutoSize = True
        Me.lblQLS_DB_TYPE.Location = New System.Drawing.Point(15, 46)
        Me.lblQLS_DB_TYPE.Name = "lblQLS_DB_TYPE"
        Me.lblQLS_DB_TYPE.Size = New System.Drawing.Size(31, 13)
        Me.lblQLS_DB_TYPE.TabIndex = 55
        Me.lblQLS_DB_TYPE.Text = "Type"
        '
        'txtQLS_PASSWORD
        '
        Me.txtQLS_PASSWORD.AcceptsReturn = True
        Me.txtQLS_PASSWORD.BackColor = System.Drawing.SystemColors.Window
        Me.txtQLS_PASSWORD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQLS_PASSWORD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQLS_PASSWORD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtQLS_PASSWORD.Location = New System.Drawing.Point(147, 176)
        Me.txtQLS_PASSWORD.MaxLength = 250
        Me.txtQLS_PASSWORD.Name = "txtQLS_PASSWORD"
        Me.txtQLS_PASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtQLS_PASSWORD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQLS_PASSWORD.Size = New System.Drawing.Size(239, 21)
        Me.txtQLS_PASSWORD.TabIndex = 4
        '
        'txtQLS_USER
        '
        Me.txtQLS_USER.AcceptsReturn = True
        Me.txtQLS_USER.BackColor = System.Drawing.SystemColors.Window
        Me.txtQLS_USER.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQLS_USER.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQLS_USER.Location = New System.Drawing.Point(147, 149)
        Me.txtQLS_USER.MaxLength = 250
        Me.txtQLS_USER.Name = "txtQLS_USER"
        Me.txtQLS_USER.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQLS_USER.Size = New System.Drawing.Size(239, 21)
        Me.txtQLS_USER.TabIndex = 3
        '
        'txtQLS_DB
        '
        Me.txtQLS_DB.AcceptsReturn = True
        Me.txtQLS_DB.BackColor = System.Drawing.SystemColors.Window
        Me.txtQLS_DB.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQLS_DB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQLS_DB.Location = New System.Drawing.Point(147, 122)
        Me.txtQLS_DB.MaxLength = 250
        Me.txtQLS_DB.Name = "txtQLS_DB"
        Me.txtQLS_DB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQLS_DB.Size = New System.Drawing.Size(239, 21)
        Me.txtQLS_DB.TabIndex = 2
        '
        'txtQLS_SERVER
        '
        Me.txtQLS_SERVER.AcceptsReturn = True
        Me.txtQLS_SERVER.BackColor = System.Drawing.SystemColors.Window
        Me.txtQLS_SERVER.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQLS_SERVER.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQLS_SERVER.Location = New System.Drawing.Point(147, 95)
        Me.txtQLS_SERVER.MaxLength = 250
        Me.txtQLS_SERVER.Name = "txtQLS_SERVER"
        Me.txtQLS_SERVER.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQLS_SERVER.Size = New System.Drawing.Size(239, 21)
        Me.txtQLS_SERVER.TabIndex = 1
        '
        'cmdTestQLS
        '
        Me.cmdTestQLS.BackColor = System.Drawing.Color.Transparent
        Me.cmdTestQLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestQLS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestQLS.Location = New System.Drawing.Point(402, 173)
        Me.cmdTestQLS.Name = "cmdTestQLS"
        Me.cmdTestQLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestQLS.Size = New System.Drawing.Size(70, 25)
        Me.cmdTestQLS.TabIndex = 5
        Me.cmdTestQLS.Text = "Test"
        Me.cmdTestQLS.UseVisualStyleBackColor = False
        '
        'frmConnManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 400)
        Me.Controls.Add(Me.cmdPassword)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.tbcConnectionManager)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Environment Manager"
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.tabDynamicsGP.ResumeLayout(False)
        Me.grpDTTCred.ResumeLayout(False)
        Me.grpDTTCred.PerformLayout()
        Me.grpDYNMENU.ResumeLayout(False)
        Me.grpDYNMENU.PerformLayout()
        Me.grpDYN1.ResumeLayout(False)
        Me.grpDYN1.PerformLayout()
        Me.tabAgressoWebService.ResumeLayout(False)
        Me.grpWS.ResumeLayout(False)
        Me.grpWS.PerformLayout()
        Me.tabModule.ResumeLayout(False)
        Me.grpMod.ResumeLayout(False)
        Me.grpMod.PerformLayout()
        Me.tabDatabase.ResumeLayout(False)
        Me.grpDB.ResumeLayout(False)
        Me.grpDB.PerformLayout()
        Me.tbcConnectionManager.ResumeLayout(False)
        Me.tabDynamicsNAV.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
