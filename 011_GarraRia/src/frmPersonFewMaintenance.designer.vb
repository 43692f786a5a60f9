Partial Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tbStaffDetails = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblHrGender = New System.Windows.Forms.Label
        Me.lblEthnHr = New System.Windows.Forms.Label
        Me.cmbDisability = New System.Windows.Forms.ComboBox
        Me.cmbEthnicity = New System.Windows.Forms.ComboBox
        Me.cmbGender = New System.Windows.Forms.ComboBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtEthinicity = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtGender = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDob = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtCampusId = New System.Windows.Forms.TextBox
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tbJobRole = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkMostSeniorLeader = New System.Windows.Forms.CheckBox
        Me.lblMapId = New System.Windows.Forms.Label
        Me.grpRole5 = New System.Windows.Forms.GroupBox
        Me.lblMapId5 = New System.Windows.Forms.Label
        Me.BtnDelRole5 = New System.Windows.Forms.Button
        Me.cmbRole5 = New System.Windows.Forms.ComboBox
        Me.cmbSubRole5 = New System.Windows.Forms.ComboBox
        Me.lblRole5 = New System.Windows.Forms.Label
        Me.lblSubRole5 = New System.Windows.Forms.Label
        Me.grpRole4 = New System.Windows.Forms.GroupBox
        Me.lblMapId4 = New System.Windows.Forms.Label
        Me.BtnDelRole4 = New System.Windows.Forms.Button
        Me.cmbRole4 = New System.Windows.Forms.ComboBox
        Me.cmbSubRole4 = New System.Windows.Forms.ComboBox
        Me.lblRole4 = New System.Windows.Forms.Label
        Me.lblSubRole4 = New System.Windows.Forms.Label
        Me.grpRole3 = New System.Windows.Forms.GroupBox
        Me.lblMapId3 = New System.Windows.Forms.Label
        Me.BtnDelRole3 = New System.Windows.Forms.Button
        Me.cmbRole3 = New System.Windows.Forms.ComboBox
        Me.cmbSubRole3 = New System.Windows.Forms.ComboBox
        Me.lblRole3 = New System.Windows.Forms.Label
        Me.lblSubRole3 = New System.Windows.Forms.Label
        Me.grpRole2 = New System.Windows.Forms.GroupBox
        Me.lblMapId2 = New System.Windows.Forms.Label
        Me.BtnDelRole2 = New System.Windows.Forms.Button
        Me.cmbRole2 = New System.Windows.Forms.ComboBox
        Me.cmbSubRole2 = New System.Windows.Forms.ComboBox
        Me.lblRole2 = New System.Windows.Forms.Label
        Me.lblSubRole2 = New System.Windows.Forms.Label
        Me.btnAddRole = New System.Windows.Forms.Button
        Me.cmbSubRole = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbMainRole = New System.Windows.Forms.ComboBox
        Me.cmbRole = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtFte = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.tbTeacherData = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnDeleteDfe = New System.Windows.Forms.Button
        Me.lstEmpDfe = New System.Windows.Forms.ListBox
        Me.btnAddDfeToList = New System.Windows.Forms.Button
        Me.cmbDfEProgramme = New System.Windows.Forms.ComboBox
        Me.lblDfe = New System.Windows.Forms.Label
        Me.cmbCurrentExp = New System.Windows.Forms.ComboBox
        Me.cmbExpDuration = New System.Windows.Forms.ComboBox
        Me.cmbProfTeachStatus = New System.Windows.Forms.ComboBox
        Me.cmbTeachQualFund = New System.Windows.Forms.ComboBox
        Me.cmbTeachQualStudied = New System.Windows.Forms.ComboBox
        Me.cmbHighTeachQual = New System.Windows.Forms.ComboBox
        Me.cmbHighQualMaths = New System.Windows.Forms.ComboBox
        Me.cmbHighQualEnglish = New System.Windows.Forms.ComboBox
        Me.cmbHighQualTaught = New System.Windows.Forms.ComboBox
        Me.cmbMainSubTaught = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.tbContract = New System.Windows.Forms.TabPage
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtWeeksAYearContractedToWork = New System.Windows.Forms.TextBox
        Me.lblWeeksAYearContractedToWork = New System.Windows.Forms.Label
        Me.MnCalEndDate = New System.Windows.Forms.MonthCalendar
        Me.MnCalStartDate = New System.Windows.Forms.MonthCalendar
        Me.btnEndDate = New System.Windows.Forms.Button
        Me.btnStartDate = New System.Windows.Forms.Button
        Me.txtEndDate = New System.Windows.Forms.TextBox
        Me.txtStartDate = New System.Windows.Forms.TextBox
        Me.chkPayrise = New System.Windows.Forms.CheckBox
        Me.cmbNumContracts = New System.Windows.Forms.ComboBox
        Me.cmbReasonLeave = New System.Windows.Forms.ComboBox
        Me.cmbFEDuration = New System.Windows.Forms.ComboBox
        Me.cmbContractType = New System.Windows.Forms.ComboBox
        Me.txtAnnualSal = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.cmbPositionDuration = New System.Windows.Forms.ComboBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtWeeklyConHours = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.txtHourlyRate = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblSucessStatus = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.chkExcludeSubmission = New System.Windows.Forms.CheckBox
        Me.lblUpdatedOn = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.tbStaffDetails.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tbJobRole.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpRole5.SuspendLayout()
        Me.grpRole4.SuspendLayout()
        Me.grpRole3.SuspendLayout()
        Me.grpRole2.SuspendLayout()
        Me.tbTeacherData.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tbContract.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tbStaffDetails)
        Me.TabControl1.Controls.Add(Me.tbJobRole)
        Me.TabControl1.Controls.Add(Me.tbTeacherData)
        Me.TabControl1.Controls.Add(Me.tbContract)
        Me.TabControl1.Location = New System.Drawing.Point(11, 10)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(882, 445)
        Me.TabControl1.TabIndex = 0
        '
        'tbStaffDetails
        '
        Me.tbStaffDetails.Controls.Add(Me.Panel1)
        Me.tbStaffDetails.Location = New System.Drawing.Point(4, 25)
        Me.tbStaffDetails.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbStaffDetails.Name = "tbStaffDetails"
        Me.tbStaffDetails.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbStaffDetails.Size = New System.Drawing.Size(874, 416)
        Me.tbStaffDetails.TabIndex = 1
        Me.tbStaffDetails.Text = "Staff Details"
        Me.tbStaffDetails.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblHrGender)
        Me.Panel1.Controls.Add(Me.lblEthnHr)
        Me.Panel1.Controls.Add(Me.cmbDisability)
        Me.Panel1.Controls.Add(Me.cmbEthnicity)
        Me.Panel1.Controls.Add(Me.cmbGender)
        Me.Panel1.Controls.Add(Me.txtFirstName)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtEthinicity)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtGender)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtDob)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtCampusId)
        Me.Panel1.Controls.Add(Me.txtLastName)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Location = New System.Drawing.Point(48, 6)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(697, 283)
        Me.Panel1.TabIndex = 22
        '
        'lblHrGender
        '
        Me.lblHrGender.AutoSize = True
        Me.lblHrGender.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHrGender.Location = New System.Drawing.Point(383, 135)
        Me.lblHrGender.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHrGender.Name = "lblHrGender"
        Me.lblHrGender.Size = New System.Drawing.Size(84, 13)
        Me.lblHrGender.TabIndex = 30
        Me.lblHrGender.Text = "Gender from HR"
        '
        'lblEthnHr
        '
        Me.lblEthnHr.AutoSize = True
        Me.lblEthnHr.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEthnHr.Location = New System.Drawing.Point(383, 170)
        Me.lblEthnHr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEthnHr.Name = "lblEthnHr"
        Me.lblEthnHr.Size = New System.Drawing.Size(90, 13)
        Me.lblEthnHr.TabIndex = 29
        Me.lblEthnHr.Text = "Ethnicity from HR"
        '
        'cmbDisability
        '
        Me.cmbDisability.FormattingEnabled = True
        Me.cmbDisability.Location = New System.Drawing.Point(182, 197)
        Me.cmbDisability.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDisability.Name = "cmbDisability"
        Me.cmbDisability.Size = New System.Drawing.Size(172, 24)
        Me.cmbDisability.TabIndex = 28
        '
        'cmbEthnicity
        '
        Me.cmbEthnicity.FormattingEnabled = True
        Me.cmbEthnicity.Location = New System.Drawing.Point(182, 167)
        Me.cmbEthnicity.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbEthnicity.Name = "cmbEthnicity"
        Me.cmbEthnicity.Size = New System.Drawing.Size(172, 24)
        Me.cmbEthnicity.TabIndex = 27
        '
        'cmbGender
        '
        Me.cmbGender.FormattingEnabled = True
        Me.cmbGender.Location = New System.Drawing.Point(182, 135)
        Me.cmbGender.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbGender.Name = "cmbGender"
        Me.cmbGender.Size = New System.Drawing.Size(172, 24)
        Me.cmbGender.TabIndex = 26
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(182, 42)
        Me.txtFirstName.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtFirstName.MaxLength = 25
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.ReadOnly = True
        Me.txtFirstName.Size = New System.Drawing.Size(172, 20)
        Me.txtFirstName.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(34, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "First Name"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(34, 199)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Disability"
        '
        'txtEthinicity
        '
        Me.txtEthinicity.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEthinicity.Location = New System.Drawing.Point(504, 168)
        Me.txtEthinicity.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEthinicity.MaxLength = 10
        Me.txtEthinicity.Name = "txtEthinicity"
        Me.txtEthinicity.ReadOnly = True
        Me.txtEthinicity.Size = New System.Drawing.Size(132, 20)
        Me.txtEthinicity.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(34, 170)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Ethnicity"
        '
        'txtGender
        '
        Me.txtGender.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGender.Location = New System.Drawing.Point(501, 133)
        Me.txtGender.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGender.MaxLength = 10
        Me.txtGender.Name = "txtGender"
        Me.txtGender.ReadOnly = True
        Me.txtGender.Size = New System.Drawing.Size(132, 20)
        Me.txtGender.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(34, 139)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(42, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Gender"
        '
        'txtDob
        '
        Me.txtDob.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDob.Location = New System.Drawing.Point(182, 102)
        Me.txtDob.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDob.MaxLength = 50
        Me.txtDob.Name = "txtDob"
        Me.txtDob.ReadOnly = True
        Me.txtDob.Size = New System.Drawing.Size(172, 20)
        Me.txtDob.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(34, 14)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Campus Identifier"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(34, 109)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Date of Birth"
        '
        'txtCampusId
        '
        Me.txtCampusId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampusId.Location = New System.Drawing.Point(182, 12)
        Me.txtCampusId.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCampusId.MaxLength = 8
        Me.txtCampusId.Name = "txtCampusId"
        Me.txtCampusId.Size = New System.Drawing.Size(172, 20)
        Me.txtCampusId.TabIndex = 1
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(182, 73)
        Me.txtLastName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLastName.MaxLength = 500
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.ReadOnly = True
        Me.txtLastName.Size = New System.Drawing.Size(172, 20)
        Me.txtLastName.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(34, 75)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Last Name"
        '
        'tbJobRole
        '
        Me.tbJobRole.Controls.Add(Me.Panel2)
        Me.tbJobRole.Location = New System.Drawing.Point(4, 25)
        Me.tbJobRole.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbJobRole.Name = "tbJobRole"
        Me.tbJobRole.Size = New System.Drawing.Size(874, 416)
        Me.tbJobRole.TabIndex = 2
        Me.tbJobRole.Text = "Job Role"
        Me.tbJobRole.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkMostSeniorLeader)
        Me.Panel2.Controls.Add(Me.lblMapId)
        Me.Panel2.Controls.Add(Me.grpRole5)
        Me.Panel2.Controls.Add(Me.grpRole4)
        Me.Panel2.Controls.Add(Me.grpRole3)
        Me.Panel2.Controls.Add(Me.grpRole2)
        Me.Panel2.Controls.Add(Me.btnAddRole)
        Me.Panel2.Controls.Add(Me.cmbSubRole)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cmbMainRole)
        Me.Panel2.Controls.Add(Me.cmbRole)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.txtFte)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.Label31)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Location = New System.Drawing.Point(48, 10)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(798, 342)
        Me.Panel2.TabIndex = 22
        '
        'chkMostSeniorLeader
        '
        Me.chkMostSeniorLeader.AutoSize = True
        Me.chkMostSeniorLeader.Location = New System.Drawing.Point(268, 278)
        Me.chkMostSeniorLeader.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkMostSeniorLeader.Name = "chkMostSeniorLeader"
        Me.chkMostSeniorLeader.Size = New System.Drawing.Size(15, 14)
        Me.chkMostSeniorLeader.TabIndex = 40
        Me.chkMostSeniorLeader.UseVisualStyleBackColor = True
        '
        'lblMapId
        '
        Me.lblMapId.AutoSize = True
        Me.lblMapId.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapId.Location = New System.Drawing.Point(87, 10)
        Me.lblMapId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMapId.Name = "lblMapId"
        Me.lblMapId.Size = New System.Drawing.Size(0, 13)
        Me.lblMapId.TabIndex = 39
        Me.lblMapId.Visible = False
        '
        'grpRole5
        '
        Me.grpRole5.Controls.Add(Me.lblMapId5)
        Me.grpRole5.Controls.Add(Me.BtnDelRole5)
        Me.grpRole5.Controls.Add(Me.cmbRole5)
        Me.grpRole5.Controls.Add(Me.cmbSubRole5)
        Me.grpRole5.Controls.Add(Me.lblRole5)
        Me.grpRole5.Controls.Add(Me.lblSubRole5)
        Me.grpRole5.Location = New System.Drawing.Point(28, 184)
        Me.grpRole5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole5.Name = "grpRole5"
        Me.grpRole5.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole5.Size = New System.Drawing.Size(659, 50)
        Me.grpRole5.TabIndex = 38
        Me.grpRole5.TabStop = False
        Me.grpRole5.Visible = False
        '
        'lblMapId5
        '
        Me.lblMapId5.AutoSize = True
        Me.lblMapId5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapId5.Location = New System.Drawing.Point(284, 18)
        Me.lblMapId5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMapId5.Name = "lblMapId5"
        Me.lblMapId5.Size = New System.Drawing.Size(0, 13)
        Me.lblMapId5.TabIndex = 40
        Me.lblMapId5.Visible = False
        '
        'BtnDelRole5
        '
        Me.BtnDelRole5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelRole5.Location = New System.Drawing.Point(575, 18)
        Me.BtnDelRole5.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDelRole5.Name = "BtnDelRole5"
        Me.BtnDelRole5.Size = New System.Drawing.Size(78, 24)
        Me.BtnDelRole5.TabIndex = 32
        Me.BtnDelRole5.Text = "Remove"
        Me.BtnDelRole5.UseVisualStyleBackColor = True
        '
        'cmbRole5
        '
        Me.cmbRole5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRole5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRole5.FormattingEnabled = True
        Me.cmbRole5.Location = New System.Drawing.Point(79, 20)
        Me.cmbRole5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbRole5.Name = "cmbRole5"
        Me.cmbRole5.Size = New System.Drawing.Size(187, 21)
        Me.cmbRole5.TabIndex = 33
        '
        'cmbSubRole5
        '
        Me.cmbSubRole5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubRole5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubRole5.FormattingEnabled = True
        Me.cmbSubRole5.Location = New System.Drawing.Point(361, 20)
        Me.cmbSubRole5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSubRole5.Name = "cmbSubRole5"
        Me.cmbSubRole5.Size = New System.Drawing.Size(187, 21)
        Me.cmbSubRole5.TabIndex = 35
        '
        'lblRole5
        '
        Me.lblRole5.AutoSize = True
        Me.lblRole5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRole5.Location = New System.Drawing.Point(12, 20)
        Me.lblRole5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRole5.Name = "lblRole5"
        Me.lblRole5.Size = New System.Drawing.Size(28, 13)
        Me.lblRole5.TabIndex = 32
        Me.lblRole5.Text = "Role"
        '
        'lblSubRole5
        '
        Me.lblSubRole5.AutoSize = True
        Me.lblSubRole5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubRole5.Location = New System.Drawing.Point(294, 20)
        Me.lblSubRole5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubRole5.Name = "lblSubRole5"
        Me.lblSubRole5.Size = New System.Drawing.Size(49, 13)
        Me.lblSubRole5.TabIndex = 34
        Me.lblSubRole5.Text = "Sub Role"
        '
        'grpRole4
        '
        Me.grpRole4.Controls.Add(Me.lblMapId4)
        Me.grpRole4.Controls.Add(Me.BtnDelRole4)
        Me.grpRole4.Controls.Add(Me.cmbRole4)
        Me.grpRole4.Controls.Add(Me.cmbSubRole4)
        Me.grpRole4.Controls.Add(Me.lblRole4)
        Me.grpRole4.Controls.Add(Me.lblSubRole4)
        Me.grpRole4.Location = New System.Drawing.Point(28, 137)
        Me.grpRole4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole4.Name = "grpRole4"
        Me.grpRole4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole4.Size = New System.Drawing.Size(660, 48)
        Me.grpRole4.TabIndex = 37
        Me.grpRole4.TabStop = False
        Me.grpRole4.Visible = False
        '
        'lblMapId4
        '
        Me.lblMapId4.AutoSize = True
        Me.lblMapId4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapId4.Location = New System.Drawing.Point(287, 17)
        Me.lblMapId4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMapId4.Name = "lblMapId4"
        Me.lblMapId4.Size = New System.Drawing.Size(0, 13)
        Me.lblMapId4.TabIndex = 40
        Me.lblMapId4.Visible = False
        '
        'BtnDelRole4
        '
        Me.BtnDelRole4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelRole4.Location = New System.Drawing.Point(576, 18)
        Me.BtnDelRole4.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDelRole4.Name = "BtnDelRole4"
        Me.BtnDelRole4.Size = New System.Drawing.Size(78, 24)
        Me.BtnDelRole4.TabIndex = 38
        Me.BtnDelRole4.Text = "Remove"
        Me.BtnDelRole4.UseVisualStyleBackColor = True
        '
        'cmbRole4
        '
        Me.cmbRole4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRole4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRole4.FormattingEnabled = True
        Me.cmbRole4.Location = New System.Drawing.Point(79, 20)
        Me.cmbRole4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbRole4.Name = "cmbRole4"
        Me.cmbRole4.Size = New System.Drawing.Size(187, 21)
        Me.cmbRole4.TabIndex = 33
        '
        'cmbSubRole4
        '
        Me.cmbSubRole4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubRole4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubRole4.FormattingEnabled = True
        Me.cmbSubRole4.Location = New System.Drawing.Point(361, 20)
        Me.cmbSubRole4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSubRole4.Name = "cmbSubRole4"
        Me.cmbSubRole4.Size = New System.Drawing.Size(187, 21)
        Me.cmbSubRole4.TabIndex = 35
        '
        'lblRole4
        '
        Me.lblRole4.AutoSize = True
        Me.lblRole4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRole4.Location = New System.Drawing.Point(12, 20)
        Me.lblRole4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRole4.Name = "lblRole4"
        Me.lblRole4.Size = New System.Drawing.Size(28, 13)
        Me.lblRole4.TabIndex = 32
        Me.lblRole4.Text = "Role"
        '
        'lblSubRole4
        '
        Me.lblSubRole4.AutoSize = True
        Me.lblSubRole4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubRole4.Location = New System.Drawing.Point(294, 20)
        Me.lblSubRole4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubRole4.Name = "lblSubRole4"
        Me.lblSubRole4.Size = New System.Drawing.Size(49, 13)
        Me.lblSubRole4.TabIndex = 34
        Me.lblSubRole4.Text = "Sub Role"
        '
        'grpRole3
        '
        Me.grpRole3.Controls.Add(Me.lblMapId3)
        Me.grpRole3.Controls.Add(Me.BtnDelRole3)
        Me.grpRole3.Controls.Add(Me.cmbRole3)
        Me.grpRole3.Controls.Add(Me.cmbSubRole3)
        Me.grpRole3.Controls.Add(Me.lblRole3)
        Me.grpRole3.Controls.Add(Me.lblSubRole3)
        Me.grpRole3.Location = New System.Drawing.Point(28, 86)
        Me.grpRole3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole3.Name = "grpRole3"
        Me.grpRole3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole3.Size = New System.Drawing.Size(660, 50)
        Me.grpRole3.TabIndex = 37
        Me.grpRole3.TabStop = False
        Me.grpRole3.Visible = False
        '
        'lblMapId3
        '
        Me.lblMapId3.AutoSize = True
        Me.lblMapId3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapId3.Location = New System.Drawing.Point(284, 18)
        Me.lblMapId3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMapId3.Name = "lblMapId3"
        Me.lblMapId3.Size = New System.Drawing.Size(0, 13)
        Me.lblMapId3.TabIndex = 40
        Me.lblMapId3.Visible = False
        '
        'BtnDelRole3
        '
        Me.BtnDelRole3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelRole3.Location = New System.Drawing.Point(576, 18)
        Me.BtnDelRole3.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDelRole3.Name = "BtnDelRole3"
        Me.BtnDelRole3.Size = New System.Drawing.Size(78, 24)
        Me.BtnDelRole3.TabIndex = 37
        Me.BtnDelRole3.Text = "Remove"
        Me.BtnDelRole3.UseVisualStyleBackColor = True
        '
        'cmbRole3
        '
        Me.cmbRole3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRole3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRole3.FormattingEnabled = True
        Me.cmbRole3.Location = New System.Drawing.Point(79, 20)
        Me.cmbRole3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbRole3.Name = "cmbRole3"
        Me.cmbRole3.Size = New System.Drawing.Size(187, 21)
        Me.cmbRole3.TabIndex = 33
        '
        'cmbSubRole3
        '
        Me.cmbSubRole3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubRole3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubRole3.FormattingEnabled = True
        Me.cmbSubRole3.Location = New System.Drawing.Point(361, 20)
        Me.cmbSubRole3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSubRole3.Name = "cmbSubRole3"
        Me.cmbSubRole3.Size = New System.Drawing.Size(187, 21)
        Me.cmbSubRole3.TabIndex = 35
        '
        'lblRole3
        '
        Me.lblRole3.AutoSize = True
        Me.lblRole3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRole3.Location = New System.Drawing.Point(12, 20)
        Me.lblRole3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRole3.Name = "lblRole3"
        Me.lblRole3.Size = New System.Drawing.Size(28, 13)
        Me.lblRole3.TabIndex = 32
        Me.lblRole3.Text = "Role"
        '
        'lblSubRole3
        '
        Me.lblSubRole3.AutoSize = True
        Me.lblSubRole3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubRole3.Location = New System.Drawing.Point(294, 20)
        Me.lblSubRole3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubRole3.Name = "lblSubRole3"
        Me.lblSubRole3.Size = New System.Drawing.Size(49, 13)
        Me.lblSubRole3.TabIndex = 34
        Me.lblSubRole3.Text = "Sub Role"
        '
        'grpRole2
        '
        Me.grpRole2.Controls.Add(Me.lblMapId2)
        Me.grpRole2.Controls.Add(Me.BtnDelRole2)
        Me.grpRole2.Controls.Add(Me.cmbRole2)
        Me.grpRole2.Controls.Add(Me.cmbSubRole2)
        Me.grpRole2.Controls.Add(Me.lblRole2)
        Me.grpRole2.Controls.Add(Me.lblSubRole2)
        Me.grpRole2.Location = New System.Drawing.Point(28, 36)
        Me.grpRole2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole2.Name = "grpRole2"
        Me.grpRole2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.grpRole2.Size = New System.Drawing.Size(660, 50)
        Me.grpRole2.TabIndex = 36
        Me.grpRole2.TabStop = False
        Me.grpRole2.Visible = False
        '
        'lblMapId2
        '
        Me.lblMapId2.AutoSize = True
        Me.lblMapId2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMapId2.Location = New System.Drawing.Point(284, 22)
        Me.lblMapId2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMapId2.Name = "lblMapId2"
        Me.lblMapId2.Size = New System.Drawing.Size(0, 13)
        Me.lblMapId2.TabIndex = 40
        Me.lblMapId2.Visible = False
        '
        'BtnDelRole2
        '
        Me.BtnDelRole2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelRole2.Location = New System.Drawing.Point(576, 18)
        Me.BtnDelRole2.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDelRole2.Name = "BtnDelRole2"
        Me.BtnDelRole2.Size = New System.Drawing.Size(78, 24)
        Me.BtnDelRole2.TabIndex = 36
        Me.BtnDelRole2.Text = "Remove"
        Me.BtnDelRole2.UseVisualStyleBackColor = True
        '
        'cmbRole2
        '
        Me.cmbRole2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRole2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRole2.FormattingEnabled = True
        Me.cmbRole2.Location = New System.Drawing.Point(79, 20)
        Me.cmbRole2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbRole2.Name = "cmbRole2"
        Me.cmbRole2.Size = New System.Drawing.Size(187, 21)
        Me.cmbRole2.TabIndex = 33
        '
        'cmbSubRole2
        '
        Me.cmbSubRole2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubRole2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubRole2.FormattingEnabled = True
        Me.cmbSubRole2.Location = New System.Drawing.Point(361, 20)
        Me.cmbSubRole2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSubRole2.Name = "cmbSubRole2"
        Me.cmbSubRole2.Size = New System.Drawing.Size(187, 21)
        Me.cmbSubRole2.TabIndex = 35
        '
        'lblRole2
        '
        Me.lblRole2.AutoSize = True
        Me.lblRole2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRole2.Location = New System.Drawing.Point(12, 20)
        Me.lblRole2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRole2.Name = "lblRole2"
        Me.lblRole2.Size = New System.Drawing.Size(28, 13)
        Me.lblRole2.TabIndex = 32
        Me.lblRole2.Text = "Role"
        '
        'lblSubRole2
        '
        Me.lblSubRole2.AutoSize = True
        Me.lblSubRole2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubRole2.Location = New System.Drawing.Point(294, 20)
        Me.lblSubRole2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSubRole2.Name = "lblSubRole2"
        Me.lblSubRole2.Size = New System.Drawing.Size(49, 13)
        Me.lblSubRole2.TabIndex = 34
        Me.lblSubRole2.Text = "Sub Role"
        '
        'btnAddRole
        '
        Me.btnAddRole.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRole.Location = New System.Drawing.Point(604, 10)
        Me.btnAddRole.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddRole.Name = "btnAddRole"
        Me.btnAddRole.Size = New System.Drawing.Size(78, 24)
        Me.btnAddRole.TabIndex = 31
        Me.btnAddRole.Text = "Add"
        Me.btnAddRole.UseVisualStyleBackColor = True
        '
        'cmbSubRole
        '
        Me.cmbSubRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubRole.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSubRole.FormattingEnabled = True
        Me.cmbSubRole.Location = New System.Drawing.Point(387, 10)
        Me.cmbSubRole.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbSubRole.Name = "cmbSubRole"
        Me.cmbSubRole.Size = New System.Drawing.Size(187, 21)
        Me.cmbSubRole.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(320, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Sub Role"
        '
        'cmbMainRole
        '
        Me.cmbMainRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainRole.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMainRole.FormattingEnabled = True
        Me.cmbMainRole.Location = New System.Drawing.Point(268, 244)
        Me.cmbMainRole.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbMainRole.Name = "cmbMainRole"
        Me.cmbMainRole.Size = New System.Drawing.Size(399, 21)
        Me.cmbMainRole.TabIndex = 28
        '
        'cmbRole
        '
        Me.cmbRole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRole.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRole.FormattingEnabled = True
        Me.cmbRole.Location = New System.Drawing.Point(105, 10)
        Me.cmbRole.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbRole.Name = "cmbRole"
        Me.cmbRole.Size = New System.Drawing.Size(187, 21)
        Me.cmbRole.TabIndex = 26
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(34, 246)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "Main Role"
        '
        'txtFte
        '
        Me.txtFte.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFte.Location = New System.Drawing.Point(268, 308)
        Me.txtFte.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFte.MaxLength = 50
        Me.txtFte.Name = "txtFte"
        Me.txtFte.Size = New System.Drawing.Size(172, 20)
        Me.txtFte.TabIndex = 4
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(38, 10)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(28, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Role"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(34, 311)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(25, 13)
        Me.Label31.TabIndex = 4
        Me.Label31.Text = FTE
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(34, 278)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(99, 13)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Most Senior Leader"
        '
        'tbTeacherData
        '
        Me.tbTeacherData.Controls.Add(Me.Panel3)
        Me.tbTeacherData.Location = New System.Drawing.Point(4, 25)
        Me.tbTeacherData.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbTeacherData.Name = "tbTeacherData"
        Me.tbTeacherData.Size = New System.Drawing.Size(874, 416)
        Me.tbTeacherData.TabIndex = 3
        Me.tbTeacherData.Text = "Teacher Data"
        Me.tbTeacherData.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnDeleteDfe)
        Me.Panel3.Controls.Add(Me.lstEmpDfe)
        Me.Panel3.Controls.Add(Me.btnAddDfeToList)
        Me.Panel3.Controls.Add(Me.cmbDfEProgramme)
        Me.Panel3.Controls.Add(Me.lblDfe)
        Me.Panel3.Controls.Add(Me.cmbCurrentExp)
        Me.Panel3.Controls.Add(Me.cmbExpDuration)
        Me.Panel3.Controls.Add(Me.cmbProfTeachStatus)
        Me.Panel3.Controls.Add(Me.cmbTeachQualFund)
        Me.Panel3.Controls.Add(Me.cmbTeachQualStudied)
        Me.Panel3.Controls.Add(Me.cmbHighTeachQual)
        Me.Panel3.Controls.Add(Me.cmbHighQualMaths)
        Me.Panel3.Controls.Add(Me.cmbHighQualEnglish)
        Me.Panel3.Controls.Add(Me.cmbHighQualTaught)
        Me.Panel3.Controls.Add(Me.cmbMainSubTaught)
        Me.Panel3.Controls.Add(Me.Label36)
        Me.Panel3.Controls.Add(Me.Label37)
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Controls.Add(Me.Label42)
        Me.Panel3.Controls.Add(Me.Label43)
        Me.Panel3.Controls.Add(Me.Label44)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.Label46)
        Me.Panel3.Controls.Add(Me.Label47)
        Me.Panel3.Controls.Add(Me.Label48)
        Me.Panel3.Location = New System.Drawing.Point(11, 6)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(859, 406)
        Me.Panel3.TabIndex = 22
        '
        'btnDeleteDfe
        '
        Me.btnDeleteDfe.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteDfe.Location = New System.Drawing.Point(732, 333)
        Me.btnDeleteDfe.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDeleteDfe.Name = "btnDeleteDfe"
        Me.btnDeleteDfe.Size = New System.Drawing.Size(74, 24)
        Me.btnDeleteDfe.TabIndex = 42
        Me.btnDeleteDfe.Text = "Remove"
        Me.btnDeleteDfe.UseVisualStyleBackColor = True
        '
        'lstEmpDfe
        '
        Me.lstEmpDfe.FormattingEnabled = True
        Me.lstEmpDfe.ItemHeight = 16
        Me.lstEmpDfe.Location = New System.Drawing.Point(496, 323)
        Me.lstEmpDfe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.lstEmpDfe.Name = "lstEmpDfe"
        Me.lstEmpDfe.Size = New System.Drawing.Size(231, 68)
        Me.lstEmpDfe.TabIndex = 41
        '
        'btnAddDfeToList
        '
        Me.btnAddDfeToList.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddDfeToList.Location = New System.Drawing.Point(424, 333)
        Me.btnAddDfeToList.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddDfeToList.Name = "btnAddDfeToList"
        Me.btnAddDfeToList.Size = New System.Drawing.Size(63, 24)
        Me.btnAddDfeToList.TabIndex = 40
        Me.btnAddDfeToList.Text = "Add"
        Me.btnAddDfeToList.UseVisualStyleBackColor = True
        '
        'cmbDfEProgramme
        '
        Me.cmbDfEProgramme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDfEProgramme.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDfEProgramme.FormattingEnabled = True
        Me.cmbDfEProgramme.Location = New System.Drawing.Point(146, 333)
        Me.cmbDfEProgramme.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbDfEProgramme.Name = "cmbDfEProgramme"
        Me.cmbDfEProgramme.Size = New System.Drawing.Size(272, 21)
        Me.cmbDfEProgramme.TabIndex = 39
        '
        'lblDfe
        '
        Me.lblDfe.AutoSize = True
        Me.lblDfe.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDfe.Location = New System.Drawing.Point(21, 335)
        Me.lblDfe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDfe.Name = "lblDfe"
        Me.lblDfe.Size = New System.Drawing.Size(81, 13)
        Me.lblDfe.TabIndex = 38
        Me.lblDfe.Text = "DfE Programme"
        '
        'cmbCurrentExp
        '
        Me.cmbCurrentExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrentExp.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCurrentExp.FormattingEnabled = True
        Me.cmbCurrentExp.Location = New System.Drawing.Point(257, 288)
        Me.cmbCurrentExp.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbCurrentExp.Name = "cmbCurrentExp"
        Me.cmbCurrentExp.Size = New System.Drawing.Size(539, 21)
        Me.cmbCurrentExp.TabIndex = 37
        '
        'cmbExpDuration
        '
        Me.cmbExpDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExpDuration.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbExpDuration.FormattingEnabled = True
        Me.cmbExpDuration.Location = New System.Drawing.Point(257, 258)
        Me.cmbExpDuration.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbExpDuration.Name = "cmbExpDuration"
        Me.cmbExpDuration.Size = New System.Drawing.Size(539, 21)
        Me.cmbExpDuration.TabIndex = 36
        '
        'cmbProfTeachStatus
        '
        Me.cmbProfTeachStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfTeachStatus.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbProfTeachStatus.FormattingEnabled = True
        Me.cmbProfTeachStatus.Location = New System.Drawing.Point(257, 227)
        Me.cmbProfTeachStatus.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbProfTeachStatus.Name = "cmbProfTeachStatus"
        Me.cmbProfTeachStatus.Size = New System.Drawing.Size(539, 21)
        Me.cmbProfTeachStatus.TabIndex = 35
        '
        'cmbTeachQualFund
        '
        Me.cmbTeachQualFund.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeachQualFund.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTeachQualFund.FormattingEnabled = True
        Me.cmbTeachQualFund.Location = New System.Drawing.Point(257, 194)
        Me.cmbTeachQualFund.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTeachQualFund.Name = "cmbTeachQualFund"
        Me.cmbTeachQualFund.Size = New System.Drawing.Size(539, 21)
        Me.cmbTeachQualFund.TabIndex = 34
        '
        'cmbTeachQualStudied
        '
        Me.cmbTeachQualStudied.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTeachQualStudied.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTeachQualStudied.FormattingEnabled = True
        Me.cmbTeachQualStudied.Location = New System.Drawing.Point(257, 164)
        Me.cmbTeachQualStudied.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbTeachQualStudied.Name = "cmbTeachQualStudied"
        Me.cmbTeachQualStudied.Size = New System.Drawing.Size(539, 21)
        Me.cmbTeachQualStudied.TabIndex = 33
        '
        'cmbHighTeachQual
        '
        Me.cmbHighTeachQual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHighTeachQual.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHighTeachQual.FormattingEnabled = True
        Me.cmbHighTeachQual.Location = New System.Drawing.Point(256, 133)
        Me.cmbHighTeachQual.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbHighTeachQual.Name = "cmbHighTeachQual"
        Me.cmbHighTeachQual.Size = New System.Drawing.Size(539, 21)
        Me.cmbHighTeachQual.TabIndex = 32
        '
        'cmbHighQualMaths
        '
        Me.cmbHighQualMaths.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHighQualMaths.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHighQualMaths.FormattingEnabled = True
        Me.cmbHighQualMaths.Location = New System.Drawing.Point(256, 102)
        Me.cmbHighQualMaths.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbHighQualMaths.Name = "cmbHighQualMaths"
        Me.cmbHighQualMaths.Size = New System.Drawing.Size(539, 21)
        Me.cmbHighQualMaths.TabIndex = 31
        '
        'cmbHighQualEnglish
        '
        Me.cmbHighQualEnglish.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHighQualEnglish.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHighQualEnglish.FormattingEnabled = True
        Me.cmbHighQualEnglish.Location = New System.Drawing.Point(256, 69)
        Me.cmbHighQualEnglish.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbHighQualEnglish.Name = "cmbHighQualEnglish"
        Me.cmbHighQualEnglish.Size = New System.Drawing.Size(539, 21)
        Me.cmbHighQualEnglish.TabIndex = 30
        '
        'cmbHighQualTaught
        '
        Me.cmbHighQualTaught.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHighQualTaught.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHighQualTaught.FormattingEnabled = True
        Me.cmbHighQualTaught.Location = New System.Drawing.Point(256, 38)
        Me.cmbHighQualTaught.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbHighQualTaught.Name = "cmbHighQualTaught"
        Me.cmbHighQualTaught.Size = New System.Drawing.Size(539, 21)
        Me.cmbHighQualTaught.TabIndex = 29
        '
        'cmbMainSubTaught
        '
        Me.cmbMainSubTaught.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMainSubTaught.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMainSubTaught.FormattingEnabled = True
        Me.cmbMainSubTaught.Location = New System.Drawing.Point(256, 8)
        Me.cmbMainSubTaught.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbMainSubTaught.Name = "cmbMainSubTaught"
        Me.cmbMainSubTaught.Size = New System.Drawing.Size(539, 21)
        Me.cmbMainSubTaught.TabIndex = 28
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(21, 44)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(142, 13)
        Me.Label36.TabIndex = 25
        Me.Label36.Text = "Highest Qualification Taught"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(21, 226)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(145, 13)
        Me.Label37.TabIndex = 23
        Me.Label37.Text = "Professional Teaching Status"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(21, 288)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(144, 13)
        Me.Label41.TabIndex = 14
        Me.Label41.Text = "Current Industry Experience"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(21, 258)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(148, 13)
        Me.Label42.TabIndex = 12
        Me.Label42.Text = "Industry Experience Duration"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(21, 197)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(149, 13)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Teacher Qualification Funding"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(21, 166)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(175, 13)
        Me.Label44.TabIndex = 8
        Me.Label44.Text = "Teacher Qualification being studied"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(21, 135)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(151, 13)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Highest Teaching Qualification"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(21, 14)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(105, 13)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Main Subject Taught"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(21, 109)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(137, 13)
        Me.Label47.TabIndex = 4
        Me.Label47.Text = "Highest Qualification Maths"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(21, 75)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(141, 13)
        Me.Label48.TabIndex = 2
        Me.Label48.Text = "Highest Qualification English"
        '
        'tbContract
        '
        Me.tbContract.Controls.Add(Me.Panel4)
        Me.tbContract.Location = New System.Drawing.Point(4, 25)
        Me.tbContract.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tbContract.Name = "tbContract"
        Me.tbContract.Size = New System.Drawing.Size(874, 416)
        Me.tbContract.TabIndex = 4
        Me.tbContract.Text = "Contract"
        Me.tbContract.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtWeeksAYearContractedToWork)
        Me.Panel4.Controls.Add(Me.lblWeeksAYearContractedToWork)
        Me.Panel4.Controls.Add(Me.MnCalEndDate)
        Me.Panel4.Controls.Add(Me.MnCalStartDate)
        Me.Panel4.Controls.Add(Me.btnEndDate)
        Me.Panel4.Controls.Add(Me.btnStartDate)
        Me.Panel4.Controls.Add(Me.txtEndDate)
        Me.Panel4.Controls.Add(Me.txtStartDate)
        Me.Panel4.Controls.Add(Me.chkPayrise)
        Me.Panel4.Controls.Add(Me.cmbNumContracts)
        Me.Panel4.Controls.Add(Me.cmbReasonLeave)
        Me.Panel4.Controls.Add(Me.cmbFEDuration)
        Me.Panel4.Controls.Add(Me.cmbContractType)
        Me.Panel4.Controls.Add(Me.txtAnnualSal)
        Me.Panel4.Controls.Add(Me.Label52)
        Me.Panel4.Controls.Add(Me.cmbPositionDuration)
        Me.Panel4.Controls.Add(Me.Label53)
        Me.Panel4.Controls.Add(Me.Label57)
        Me.Panel4.Controls.Add(Me.Label58)
        Me.Panel4.Controls.Add(Me.Label59)
        Me.Panel4.Controls.Add(Me.Label60)
        Me.Panel4.Controls.Add(Me.Label61)
        Me.Panel4.Controls.Add(Me.txtWeeklyConHours)
        Me.Panel4.Controls.Add(Me.Label62)
        Me.Panel4.Controls.Add(Me.Label63)
        Me.Panel4.Controls.Add(Me.txtHourlyRate)
        Me.Panel4.Controls.Add(Me.Label64)
        Me.Panel4.Location = New System.Drawing.Point(48, 6)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(808, 400)
        Me.Panel4.TabIndex = 22
        '
        'txtWeeksAYearContractedToWork
        '
        Me.txtWeeksAYearContractedToWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeeksAYearContractedToWork.Location = New System.Drawing.Point(268, 316)
        Me.txtWeeksAYearContractedToWork.Name = "txtWeeksAYearContractedToWork"
        Me.txtWeeksAYearContractedToWork.Size = New System.Drawing.Size(47, 21)
        Me.txtWeeksAYearContractedToWork.TabIndex = 41
        '
        'lblWeeksAYearContractedToWork
        '
        Me.lblWeeksAYearContractedToWork.AutoSize = True
        Me.lblWeeksAYearContractedToWork.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeeksAYearContractedToWork.Location = New System.Drawing.Point(34, 321)
        Me.lblWeeksAYearContractedToWork.Name = "lblWeeksAYearContractedToWork"
        Me.lblWeeksAYearContractedToWork.Size = New System.Drawing.Size(174, 13)
        Me.lblWeeksAYearContractedToWork.TabIndex = 40
        Me.lblWeeksAYearContractedToWork.Text = "Weeks A Year Contracted To Work"
        '
        'MnCalEndDate
        '
        Me.MnCalEndDate.Location = New System.Drawing.Point(465, 182)
        Me.MnCalEndDate.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.MnCalEndDate.Name = "MnCalEndDate"
        Me.MnCalEndDate.TabIndex = 39
        Me.MnCalEndDate.Visible = False
        '
        'MnCalStartDate
        '
        Me.MnCalStartDate.Location = New System.Drawing.Point(464, 146)
        Me.MnCalStartDate.Margin = New System.Windows.Forms.Padding(8, 7, 8, 7)
        Me.MnCalStartDate.Name = "MnCalStartDate"
        Me.MnCalStartDate.TabIndex = 38
        Me.MnCalStartDate.Visible = False
        '
        'btnEndDate
        '
        Me.btnEndDate.Location = New System.Drawing.Point(427, 191)
        Me.btnEndDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnEndDate.Name = "btnEndDate"
        Me.btnEndDate.Size = New System.Drawing.Size(38, 21)
        Me.btnEndDate.TabIndex = 37
        Me.btnEndDate.Text = "..."
        Me.btnEndDate.UseVisualStyleBackColor = True
        '
        'btnStartDate
        '
        Me.btnStartDate.Location = New System.Drawing.Point(427, 162)
        Me.btnStartDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnStartDate.Name = "btnStartDate"
        Me.btnStartDate.Size = New System.Drawing.Size(38, 21)
        Me.btnStartDate.TabIndex = 36
        Me.btnStartDate.Text = "..."
        Me.btnStartDate.UseVisualStyleBackColor = True
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(268, 191)
        Me.txtEndDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtEndDate.MaxLength = 10
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(152, 22)
        Me.txtEndDate.TabIndex = 35
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(268, 164)
        Me.txtStartDate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtStartDate.MaxLength = 10
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(152, 22)
        Me.txtStartDate.TabIndex = 34
        '
        'chkPayrise
        '
        Me.chkPayrise.AutoSize = True
        Me.chkPayrise.Location = New System.Drawing.Point(525, 44)
        Me.chkPayrise.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkPayrise.Name = "chkPayrise"
        Me.chkPayrise.Size = New System.Drawing.Size(81, 20)
        Me.chkPayrise.TabIndex = 31
        Me.chkPayrise.Text = "Pay Rise"
        Me.chkPayrise.UseVisualStyleBackColor = True
        '
        'cmbNumContracts
        '
        Me.cmbNumContracts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumContracts.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNumContracts.FormattingEnabled = True
        Me.cmbNumContracts.Location = New System.Drawing.Point(268, 12)
        Me.cmbNumContracts.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbNumContracts.Name = "cmbNumContracts"
        Me.cmbNumContracts.Size = New System.Drawing.Size(399, 21)
        Me.cmbNumContracts.TabIndex = 30
        '
        'cmbReasonLeave
        '
        Me.cmbReasonLeave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReasonLeave.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReasonLeave.FormattingEnabled = True
        Me.cmbReasonLeave.Location = New System.Drawing.Point(268, 286)
        Me.cmbReasonLeave.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbReasonLeave.Name = "cmbReasonLeave"
        Me.cmbReasonLeave.Size = New System.Drawing.Size(399, 21)
        Me.cmbReasonLeave.TabIndex = 29
        '
        'cmbFEDuration
        '
        Me.cmbFEDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFEDuration.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFEDuration.FormattingEnabled = True
        Me.cmbFEDuration.Location = New System.Drawing.Point(268, 255)
        Me.cmbFEDuration.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbFEDuration.Name = "cmbFEDuration"
        Me.cmbFEDuration.Size = New System.Drawing.Size(399, 21)
        Me.cmbFEDuration.TabIndex = 28
        '
        'cmbContractType
        '
        Me.cmbContractType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbContractType.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbContractType.FormattingEnabled = True
        Me.cmbContractType.Location = New System.Drawing.Point(268, 133)
        Me.cmbContractType.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbContractType.Name = "cmbContractType"
        Me.cmbContractType.Size = New System.Drawing.Size(399, 21)
        Me.cmbContractType.TabIndex = 26
        '
        'txtAnnualSal
        '
        Me.txtAnnualSal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnnualSal.Location = New System.Drawing.Point(268, 42)
        Me.txtAnnualSal.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtAnnualSal.MaxLength = 7
        Me.txtAnnualSal.Name = "txtAnnualSal"
        Me.txtAnnualSal.Size = New System.Drawing.Size(172, 20)
        Me.txtAnnualSal.TabIndex = 2
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(34, 44)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(73, 13)
        Me.Label52.TabIndex = 25
        Me.Label52.Text = "Annual Salary"
        '
        'cmbPositionDuration
        '
        Me.cmbPositionDuration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPositionDuration.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPositionDuration.FormattingEnabled = True
        Me.cmbPositionDuration.Location = New System.Drawing.Point(268, 224)
        Me.cmbPositionDuration.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbPositionDuration.Name = "cmbPositionDuration"
        Me.cmbPositionDuration.Size = New System.Drawing.Size(399, 21)
        Me.cmbPositionDuration.TabIndex = 8
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(34, 226)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(128, 13)
        Me.Label53.TabIndex = 23
        Me.Label53.Text = "Current Position Duration"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(34, 288)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(97, 13)
        Me.Label57.TabIndex = 14
        Me.Label57.Text = "Reason for leaving"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(34, 258)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(137, 13)
        Me.Label58.TabIndex = 12
        Me.Label58.Text = "Further Education Duration"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(34, 197)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(112, 13)
        Me.Label59.TabIndex = 10
        Me.Label59.Text = "Employment End Date"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(34, 166)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(118, 13)
        Me.Label60.TabIndex = 8
        Me.Label60.Text = "Employment Start Date"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(34, 135)
        Me.Label61.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(76, 13)
        Me.Label61.TabIndex = 6
        Me.Label61.Text = "Contract Type"
        '
        'txtWeeklyConHours
        '
        Me.txtWeeklyConHours.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeeklyConHours.Location = New System.Drawing.Point(268, 102)
        Me.txtWeeklyConHours.Margin = New System.Windows.Forms.Padding(4)
        Me.txtWeeklyConHours.MaxLength = 5
        Me.txtWeeklyConHours.Name = "txtWeeklyConHours"
        Me.txtWeeklyConHours.Size = New System.Drawing.Size(172, 20)
        Me.txtWeeklyConHours.TabIndex = 4
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(34, 14)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(107, 13)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Number of Contracts"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(34, 109)
        Me.Label63.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(129, 13)
        Me.Label63.TabIndex = 4
        Me.Label63.Text = "Weekly Contracted hours"
        '
        'txtHourlyRate
        '
        Me.txtHourlyRate.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHourlyRate.Location = New System.Drawing.Point(268, 73)
        Me.txtHourlyRate.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHourlyRate.MaxLength = 6
        Me.txtHourlyRate.Name = "txtHourlyRate"
        Me.txtHourlyRate.Size = New System.Drawing.Size(172, 20)
        Me.txtHourlyRate.TabIndex = 3
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(34, 75)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(64, 13)
        Me.Label64.TabIndex = 2
        Me.Label64.Text = "Hourly Rate"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(784, 461)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 37)
        Me.btnClose.TabIndex = 27
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(571, 461)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 37)
        Me.btnDelete.TabIndex = 26
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(677, 461)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 37)
        Me.cmdOK.TabIndex = 25
        Me.cmdOK.Text = "cmdOK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(24, 461)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 14)
        Me.lblStatus.TabIndex = 28
        '
        'lblSucessStatus
        '
        Me.lblSucessStatus.AutoSize = True
        Me.lblSucessStatus.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSucessStatus.Location = New System.Drawing.Point(24, 472)
        Me.lblSucessStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSucessStatus.Name = "lblSucessStatus"
        Me.lblSucessStatus.Size = New System.Drawing.Size(0, 17)
        Me.lblSucessStatus.TabIndex = 31
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'chkExcludeSubmission
        '
        Me.chkExcludeSubmission.AutoSize = True
        Me.chkExcludeSubmission.Location = New System.Drawing.Point(362, 471)
        Me.chkExcludeSubmission.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkExcludeSubmission.Name = "chkExcludeSubmission"
        Me.chkExcludeSubmission.Size = New System.Drawing.Size(147, 20)
        Me.chkExcludeSubmission.TabIndex = 32
        Me.chkExcludeSubmission.Text = "Exclude Submission"
        Me.chkExcludeSubmission.UseVisualStyleBackColor = True
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.AutoSize = True
        Me.lblUpdatedOn.Location = New System.Drawing.Point(340, 498)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(0, 16)
        Me.lblUpdatedOn.TabIndex = 33
        '
        'frmPersonFewMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 523)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.chkExcludeSubmission)
        Me.Controls.Add(Me.lblSucessStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.TabControl1)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmPersonFewMaintenance"
        Me.Text = "frmPersonFewMaintenance"
        Me.TabControl1.ResumeLayout(False)
        Me.tbStaffDetails.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tbJobRole.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpRole5.ResumeLayout(False)
        Me.grpRole5.PerformLayout()
        Me.grpRole4.ResumeLayout(False)
        Me.grpRole4.PerformLayout()
        Me.grpRole3.ResumeLayout(False)
        Me.grpRole3.PerformLayout()
        Me.grpRole2.ResumeLayout(False)
        Me.grpRole2.PerformLayout()
        Me.tbTeacherData.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tbContract.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
