<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStaffData
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.tcFEWEmployeeDetails = New System.Windows.Forms.TabControl()
    Me.tpStaffData = New System.Windows.Forms.TabPage()
    Me.txtHRDisability = New System.Windows.Forms.TextBox()
    Me.lblMostSeniorLeader = New System.Windows.Forms.Label()
    Me.chkMostSeniorLeader = New System.Windows.Forms.CheckBox()
    Me.cmbFurtherEducationDuration = New System.Windows.Forms.ComboBox()
    Me.cmbCurrentPositionDuration = New System.Windows.Forms.ComboBox()
    Me.cmbReasonForLeaving = New System.Windows.Forms.ComboBox()
    Me.lblReasonForLeaving = New System.Windows.Forms.Label()
    Me.dtEmploymentEndDate = New System.Windows.Forms.DateTimePicker()
    Me.lblEmploymentEndDate = New System.Windows.Forms.Label()
    Me.lblFurtherEducationDuration = New System.Windows.Forms.Label()
    Me.lblCurrentPositionDuration = New System.Windows.Forms.Label()
    Me.dtEmploymentStartDate = New System.Windows.Forms.DateTimePicker()
    Me.lblEmploymentStartDate = New System.Windows.Forms.Label()
    Me.cmbNumberOfContracts = New System.Windows.Forms.ComboBox()
    Me.lblNumberOfContracts = New System.Windows.Forms.Label()
    Me.txtFullTimeEquivalent = New System.Windows.Forms.TextBox()
    Me.lblFullTimeEquivalent = New System.Windows.Forms.Label()
    Me.cmbDisability = New System.Windows.Forms.ComboBox()
    Me.cmbEthnicity = New System.Windows.Forms.ComboBox()
    Me.cmbGender = New System.Windows.Forms.ComboBox()
    Me.txtHREthnicity = New System.Windows.Forms.TextBox()
    Me.txtHRGender = New System.Windows.Forms.TextBox()
    Me.txtFirstName = New System.Windows.Forms.TextBox()
    Me.txtLastName = New System.Windows.Forms.TextBox()
    Me.txtDateOfBirth = New System.Windows.Forms.TextBox()
    Me.txtCampusIdentifier = New System.Windows.Forms.TextBox()
    Me.lblDateOfBirth = New System.Windows.Forms.Label()
    Me.lblGender = New System.Windows.Forms.Label()
    Me.lblEthnicity = New System.Windows.Forms.Label()
    Me.lblDisability = New System.Windows.Forms.Label()
    Me.lblLastName = New System.Windows.Forms.Label()
    Me.lblFirstName = New System.Windows.Forms.Label()
    Me.lblCampusIdentifier = New System.Windows.Forms.Label()
    Me.tpJobRoles = New System.Windows.Forms.TabPage()
    Me.cmbMainRole = New System.Windows.Forms.ComboBox()
    Me.lblMainRole = New System.Windows.Forms.Label()
    Me.mlblJobRole1 = New System.Windows.Forms.Label()
    Me.gbJobRole5 = New System.Windows.Forms.GroupBox()
    Me.btnRemoveJobRole5 = New System.Windows.Forms.Button()
    Me.cmbSubRole5 = New System.Windows.Forms.ComboBox()
    Me.lblSubRole5 = New System.Windows.Forms.Label()
    Me.cmbRole5 = New System.Windows.Forms.ComboBox()
    Me.lblRole5 = New System.Windows.Forms.Label()
    Me.gbJobRole4 = New System.Windows.Forms.GroupBox()
    Me.btnRemoveJobRole4 = New System.Windows.Forms.Button()
    Me.cmbSubRole4 = New System.Windows.Forms.ComboBox()
    Me.lblSubRole4 = New System.Windows.Forms.Label()
    Me.cmbRole4 = New System.Windows.Forms.ComboBox()
    Me.lblRole4 = New System.Windows.Forms.Label()
    Me.gbJobRole3 = New System.Windows.Forms.GroupBox()
    Me.btnRemoveJobRole3 = New System.Windows.Forms.Button()
    Me.cmbSubRole3 = New System.Windows.Forms.ComboBox()
    Me.lblSubRole3 = New System.Windows.Forms.Label()
    Me.cmbRole3 = New System.Windows.Forms.ComboBox()
    Me.lblRole3 = New System.Windows.Forms.Label()
    Me.gbJobRole2 = New System.Windows.Forms.GroupBox()
    Me.btnRemoveJobRole2 = New System.Windows.Forms.Button()
    Me.cmbSubRole2 = New System.Windows.Forms.ComboBox()
    Me.lblSubRole2 = New System.Windows.Forms.Label()
    Me.cmbRole2 = New System.Windows.Forms.ComboBox()
    Me.lblRole2 = New System.Windows.Forms.Label()
    Me.gbJobRole1 = New System.Windows.Forms.GroupBox()
    Me.btnRemoveJobRole1 = New System.Windows.Forms.Button()
    Me.cmbSubRole1 = New System.Windows.Forms.ComboBox()
    Me.lblSubRole1 = New System.Windows.Forms.Label()
    Me.cmbRole1 = New System.Windows.Forms.ComboBox()
    Me.lblRole1 = New System.Windows.Forms.Label()
    Me.tpTeacherData = New System.Windows.Forms.TabPage()
    Me.cmbHighestQualificationTaught = New System.Windows.Forms.ComboBox()
    Me.lblHighestQualificationTaught = New System.Windows.Forms.Label()
    Me.cmbHighestQualificationEnglish = New System.Windows.Forms.ComboBox()
    Me.lblHighestQualificationEnglish = New System.Windows.Forms.Label()
    Me.cmbHighestQualificationMaths = New System.Windows.Forms.ComboBox()
    Me.lblHighestQualificationMaths = New System.Windows.Forms.Label()
    Me.cmbHighestTeachingQualification = New System.Windows.Forms.ComboBox()
    Me.lblHighestTeachingQualification = New System.Windows.Forms.Label()
    Me.cmbTeacherQualificationFunding = New System.Windows.Forms.ComboBox()
    Me.lblTeacherQualificationFunding = New System.Windows.Forms.Label()
    Me.cmbTeacherQualificationBeingStudied = New System.Windows.Forms.ComboBox()
    Me.lblTeacherQualificationBeingStudied = New System.Windows.Forms.Label()
    Me.cmbProfessionalTeachingStatus = New System.Windows.Forms.ComboBox()
    Me.lblProfessionalTeachingStatus = New System.Windows.Forms.Label()
    Me.cmbCurrentIndustryExperience = New System.Windows.Forms.ComboBox()
    Me.lblCurrentIndustryExperience = New System.Windows.Forms.Label()
    Me.cmbIndustryExperienceDuration = New System.Windows.Forms.ComboBox()
    Me.lblIndustryExperienceDuration = New System.Windows.Forms.Label()
    Me.cmbMainSubjectTaught = New System.Windows.Forms.ComboBox()
    Me.lblMainSubjectTaught = New System.Windows.Forms.Label()
    Me.tpDFEProgrammes = New System.Windows.Forms.TabPage()
    Me.cmbDFEProgramme = New System.Windows.Forms.ComboBox()
    Me.btnRemoveDFEProgramme = New System.Windows.Forms.Button()
    Me.btnAddDFEProgramme = New System.Windows.Forms.Button()
    Me.lblDFEProgramme = New System.Windows.Forms.Label()
    Me.lstDFEProgrammes = New System.Windows.Forms.ListBox()
    Me.tpMainContract = New System.Windows.Forms.TabPage()
    Me.cmbContractType = New System.Windows.Forms.ComboBox()
    Me.lblContractType = New System.Windows.Forms.Label()
    Me.txtWeeksAYearContractedToWork = New System.Windows.Forms.TextBox()
    Me.lblWeeksAYearContractedToWork = New System.Windows.Forms.Label()
    Me.chkPayRise = New System.Windows.Forms.CheckBox()
    Me.txtWeekContractedHours = New System.Windows.Forms.TextBox()
    Me.lblWeekContractedHours = New System.Windows.Forms.Label()
    Me.lblPayRise = New System.Windows.Forms.Label()
    Me.txtHourlyRate = New System.Windows.Forms.TextBox()
    Me.lblHourlyRate = New System.Windows.Forms.Label()
    Me.txtAnnualSalary = New System.Windows.Forms.TextBox()
    Me.lblAnnualSalary = New System.Windows.Forms.Label()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.btnUpdate = New System.Windows.Forms.Button()
    Me.btnDelete = New System.Windows.Forms.Button()
    Me.lblUpdatedOn = New System.Windows.Forms.Label()
    Me.chkExcludeFromSubmission = New System.Windows.Forms.CheckBox()
    Me.ErrProvider = New System.Windows.Forms.ErrorProvider(Me.components)
    Me.chkVerifiedComplete = New System.Windows.Forms.CheckBox()
    Me.lblNiNumber = New System.Windows.Forms.Label()
    Me.txtNiNumber = New System.Windows.Forms.TextBox()
    Me.tcFEWEmployeeDetails.SuspendLayout()
    Me.tpStaffData.SuspendLayout()
    Me.tpJobRoles.SuspendLayout()
    Me.gbJobRole5.SuspendLayout()
    Me.gbJobRole4.SuspendLayout()
    Me.gbJobRole3.SuspendLayout()
    Me.gbJobRole2.SuspendLayout()
    Me.gbJobRole1.SuspendLayout()
    Me.tpTeacherData.SuspendLayout()
    Me.tpDFEProgrammes.SuspendLayout()
    Me.tpMainContract.SuspendLayout()
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'tcFEWEmployeeDetails
    '
    Me.tcFEWEmployeeDetails.Controls.Add(Me.tpStaffData)
    Me.tcFEWEmployeeDetails.Controls.Add(Me.tpJobRoles)
    Me.tcFEWEmployeeDetails.Controls.Add(Me.tpTeacherData)
    Me.tcFEWEmployeeDetails.Controls.Add(Me.tpDFEProgrammes)
    Me.tcFEWEmployeeDetails.Controls.Add(Me.tpMainContract)
    Me.tcFEWEmployeeDetails.Location = New System.Drawing.Point(12, 12)
    Me.tcFEWEmployeeDetails.Name = "tcFEWEmployeeDetails"
    Me.tcFEWEmployeeDetails.SelectedIndex = 0
    Me.tcFEWEmployeeDetails.Size = New System.Drawing.Size(756, 372)
    Me.tcFEWEmployeeDetails.TabIndex = 0
    '
    'tpStaffData
    '
    Me.tpStaffData.Controls.Add(Me.txtNiNumber)
    Me.tpStaffData.Controls.Add(Me.lblNiNumber)
    Me.tpStaffData.Controls.Add(Me.txtHRDisability)
    Me.tpStaffData.Controls.Add(Me.lblMostSeniorLeader)
    Me.tpStaffData.Controls.Add(Me.chkMostSeniorLeader)
    Me.tpStaffData.Controls.Add(Me.cmbFurtherEducationDuration)
    Me.tpStaffData.Controls.Add(Me.cmbCurrentPositionDuration)
    Me.tpStaffData.Controls.Add(Me.cmbReasonForLeaving)
    Me.tpStaffData.Controls.Add(Me.lblReasonForLeaving)
    Me.tpStaffData.Controls.Add(Me.dtEmploymentEndDate)
    Me.tpStaffData.Controls.Add(Me.lblEmploymentEndDate)
    Me.tpStaffData.Controls.Add(Me.lblFurtherEducationDuration)
    Me.tpStaffData.Controls.Add(Me.lblCurrentPositionDuration)
    Me.tpStaffData.Controls.Add(Me.dtEmploymentStartDate)
    Me.tpStaffData.Controls.Add(Me.lblEmploymentStartDate)
    Me.tpStaffData.Controls.Add(Me.cmbNumberOfContracts)
    Me.tpStaffData.Controls.Add(Me.lblNumberOfContracts)
    Me.tpStaffData.Controls.Add(Me.txtFullTimeEquivalent)
    Me.tpStaffData.Controls.Add(Me.lblFullTimeEquivalent)
    Me.tpStaffData.Controls.Add(Me.cmbDisability)
    Me.tpStaffData.Controls.Add(Me.cmbEthnicity)
    Me.tpStaffData.Controls.Add(Me.cmbGender)
    Me.tpStaffData.Controls.Add(Me.txtHREthnicity)
    Me.tpStaffData.Controls.Add(Me.txtHRGender)
    Me.tpStaffData.Controls.Add(Me.txtFirstName)
    Me.tpStaffData.Controls.Add(Me.txtLastName)
    Me.tpStaffData.Controls.Add(Me.txtDateOfBirth)
    Me.tpStaffData.Controls.Add(Me.txtCampusIdentifier)
    Me.tpStaffData.Controls.Add(Me.lblDateOfBirth)
    Me.tpStaffData.Controls.Add(Me.lblGender)
    Me.tpStaffData.Controls.Add(Me.lblEthnicity)
    Me.tpStaffData.Controls.Add(Me.lblDisability)
    Me.tpStaffData.Controls.Add(Me.lblLastName)
    Me.tpStaffData.Controls.Add(Me.lblFirstName)
    Me.tpStaffData.Controls.Add(Me.lblCampusIdentifier)
    Me.tpStaffData.Location = New System.Drawing.Point(4, 22)
    Me.tpStaffData.Name = "tpStaffData"
    Me.tpStaffData.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
    Me.tpStaffData.Size = New System.Drawing.Size(748, 346)
    Me.tpStaffData.TabIndex = 0
    Me.tpStaffData.Text = "Staff Data"
    Me.tpStaffData.UseVisualStyleBackColor = True
    '
    'txtHRDisability
    '
    Me.txtHRDisability.Location = New System.Drawing.Point(283, 197)
    Me.txtHRDisability.Name = "txtHRDisability"
    Me.txtHRDisability.ReadOnly = True
    Me.txtHRDisability.Size = New System.Drawing.Size(125, 20)
    Me.txtHRDisability.TabIndex = 39
    '
    'lblMostSeniorLeader
    '
    Me.lblMostSeniorLeader.AutoSize = True
    Me.lblMostSeniorLeader.Location = New System.Drawing.Point(439, 201)
    Me.lblMostSeniorLeader.Name = "lblMostSeniorLeader"
    Me.lblMostSeniorLeader.Size = New System.Drawing.Size(99, 13)
    Me.lblMostSeniorLeader.TabIndex = 38
    Me.lblMostSeniorLeader.Text = "Most Senior Leader"
    '
    'chkMostSeniorLeader
    '
    Me.chkMostSeniorLeader.AutoSize = True
    Me.chkMostSeniorLeader.Location = New System.Drawing.Point(597, 202)
    Me.chkMostSeniorLeader.Name = "chkMostSeniorLeader"
    Me.chkMostSeniorLeader.Size = New System.Drawing.Size(15, 14)
    Me.chkMostSeniorLeader.TabIndex = 37
    Me.chkMostSeniorLeader.UseVisualStyleBackColor = True
    '
    'cmbFurtherEducationDuration
    '
    Me.cmbFurtherEducationDuration.FormattingEnabled = True
    Me.cmbFurtherEducationDuration.Location = New System.Drawing.Point(597, 75)
    Me.cmbFurtherEducationDuration.Name = "cmbFurtherEducationDuration"
    Me.cmbFurtherEducationDuration.Size = New System.Drawing.Size(125, 21)
    Me.cmbFurtherEducationDuration.TabIndex = 36
    '
    'cmbCurrentPositionDuration
    '
    Me.cmbCurrentPositionDuration.FormattingEnabled = True
    Me.cmbCurrentPositionDuration.Location = New System.Drawing.Point(597, 45)
    Me.cmbCurrentPositionDuration.Name = "cmbCurrentPositionDuration"
    Me.cmbCurrentPositionDuration.Size = New System.Drawing.Size(125, 21)
    Me.cmbCurrentPositionDuration.TabIndex = 35
    '
    'cmbReasonForLeaving
    '
    Me.cmbReasonForLeaving.FormattingEnabled = True
    Me.cmbReasonForLeaving.Location = New System.Drawing.Point(141, 229)
    Me.cmbReasonForLeaving.Name = "cmbReasonForLeaving"
    Me.cmbReasonForLeaving.Size = New System.Drawing.Size(267, 21)
    Me.cmbReasonForLeaving.TabIndex = 34
    '
    'lblReasonForLeaving
    '
    Me.lblReasonForLeaving.AutoSize = True
    Me.lblReasonForLeaving.Location = New System.Drawing.Point(16, 233)
    Me.lblReasonForLeaving.Name = "lblReasonForLeaving"
    Me.lblReasonForLeaving.Size = New System.Drawing.Size(103, 13)
    Me.lblReasonForLeaving.TabIndex = 33
    Me.lblReasonForLeaving.Text = "Reason For Leaving"
    '
    'dtEmploymentEndDate
    '
    Me.dtEmploymentEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtEmploymentEndDate.Location = New System.Drawing.Point(597, 107)
    Me.dtEmploymentEndDate.Name = "dtEmploymentEndDate"
    Me.dtEmploymentEndDate.Size = New System.Drawing.Size(125, 20)
    Me.dtEmploymentEndDate.TabIndex = 32
    Me.dtEmploymentEndDate.Value = New Date(1899, 1, 1, 0, 0, 0, 0)
    '
    'lblEmploymentEndDate
    '
    Me.lblEmploymentEndDate.AutoSize = True
    Me.lblEmploymentEndDate.Location = New System.Drawing.Point(439, 111)
    Me.lblEmploymentEndDate.Name = "lblEmploymentEndDate"
    Me.lblEmploymentEndDate.Size = New System.Drawing.Size(112, 13)
    Me.lblEmploymentEndDate.TabIndex = 31
    Me.lblEmploymentEndDate.Text = "Employment End Date"
    '
    'lblFurtherEducationDuration
    '
    Me.lblFurtherEducationDuration.AutoSize = True
    Me.lblFurtherEducationDuration.Location = New System.Drawing.Point(439, 81)
    Me.lblFurtherEducationDuration.Name = "lblFurtherEducationDuration"
    Me.lblFurtherEducationDuration.Size = New System.Drawing.Size(134, 13)
    Me.lblFurtherEducationDuration.TabIndex = 29
    Me.lblFurtherEducationDuration.Text = "Further Education Duration"
    '
    'lblCurrentPositionDuration
    '
    Me.lblCurrentPositionDuration.AutoSize = True
    Me.lblCurrentPositionDuration.Location = New System.Drawing.Point(439, 51)
    Me.lblCurrentPositionDuration.Name = "lblCurrentPositionDuration"
    Me.lblCurrentPositionDuration.Size = New System.Drawing.Size(124, 13)
    Me.lblCurrentPositionDuration.TabIndex = 27
    Me.lblCurrentPositionDuration.Text = "Current Position Duration"
    '
    'dtEmploymentStartDate
    '
    Me.dtEmploymentStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtEmploymentStartDate.Location = New System.Drawing.Point(597, 14)
    Me.dtEmploymentStartDate.Name = "dtEmploymentStartDate"
    Me.dtEmploymentStartDate.Size = New System.Drawing.Size(125, 20)
    Me.dtEmploymentStartDate.TabIndex = 26
    Me.dtEmploymentStartDate.Value = New Date(1899, 1, 1, 0, 0, 0, 0)
    '
    'lblEmploymentStartDate
    '
    Me.lblEmploymentStartDate.AutoSize = True
    Me.lblEmploymentStartDate.Location = New System.Drawing.Point(439, 21)
    Me.lblEmploymentStartDate.Name = "lblEmploymentStartDate"
    Me.lblEmploymentStartDate.Size = New System.Drawing.Size(115, 13)
    Me.lblEmploymentStartDate.TabIndex = 25
    Me.lblEmploymentStartDate.Text = "Employment Start Date"
    '
    'cmbNumberOfContracts
    '
    Me.cmbNumberOfContracts.FormattingEnabled = True
    Me.cmbNumberOfContracts.Location = New System.Drawing.Point(597, 169)
    Me.cmbNumberOfContracts.Name = "cmbNumberOfContracts"
    Me.cmbNumberOfContracts.Size = New System.Drawing.Size(125, 21)
    Me.cmbNumberOfContracts.TabIndex = 24
    '
    'lblNumberOfContracts
    '
    Me.lblNumberOfContracts.AutoSize = True
    Me.lblNumberOfContracts.Location = New System.Drawing.Point(439, 171)
    Me.lblNumberOfContracts.Name = "lblNumberOfContracts"
    Me.lblNumberOfContracts.Size = New System.Drawing.Size(104, 13)
    Me.lblNumberOfContracts.TabIndex = 23
    Me.lblNumberOfContracts.Text = "Number of Contracts"
    '
    'txtFullTimeEquivalent
    '
    Me.txtFullTimeEquivalent.Location = New System.Drawing.Point(597, 138)
    Me.txtFullTimeEquivalent.Name = "txtFullTimeEquivalent"
    Me.txtFullTimeEquivalent.Size = New System.Drawing.Size(125, 20)
    Me.txtFullTimeEquivalent.TabIndex = 22
    '
    'lblFullTimeEquivalent
    '
    Me.lblFullTimeEquivalent.AutoSize = True
    Me.lblFullTimeEquivalent.Location = New System.Drawing.Point(439, 141)
    Me.lblFullTimeEquivalent.Name = "lblFullTimeEquivalent"
    Me.lblFullTimeEquivalent.Size = New System.Drawing.Size(102, 13)
    Me.lblFullTimeEquivalent.TabIndex = 21
    Me.lblFullTimeEquivalent.Text = "Full Time Equivalent"
    '
    'cmbDisability
    '
    Me.cmbDisability.FormattingEnabled = True
    Me.cmbDisability.Location = New System.Drawing.Point(141, 196)
    Me.cmbDisability.Name = "cmbDisability"
    Me.cmbDisability.Size = New System.Drawing.Size(125, 21)
    Me.cmbDisability.TabIndex = 18
    '
    'cmbEthnicity
    '
    Me.cmbEthnicity.FormattingEnabled = True
    Me.cmbEthnicity.Location = New System.Drawing.Point(141, 165)
    Me.cmbEthnicity.Name = "cmbEthnicity"
    Me.cmbEthnicity.Size = New System.Drawing.Size(125, 21)
    Me.cmbEthnicity.TabIndex = 17
    '
    'cmbGender
    '
    Me.cmbGender.FormattingEnabled = True
    Me.cmbGender.Location = New System.Drawing.Point(141, 134)
    Me.cmbGender.Name = "cmbGender"
    Me.cmbGender.Size = New System.Drawing.Size(125, 21)
    Me.cmbGender.TabIndex = 16
    '
    'txtHREthnicity
    '
    Me.txtHREthnicity.Location = New System.Drawing.Point(283, 165)
    Me.txtHREthnicity.Name = "txtHREthnicity"
    Me.txtHREthnicity.ReadOnly = True
    Me.txtHREthnicity.Size = New System.Drawing.Size(125, 20)
    Me.txtHREthnicity.TabIndex = 15
    '
    'txtHRGender
    '
    Me.txtHRGender.Location = New System.Drawing.Point(283, 134)
    Me.txtHRGender.Name = "txtHRGender"
    Me.txtHRGender.ReadOnly = True
    Me.txtHRGender.Size = New System.Drawing.Size(125, 20)
    Me.txtHRGender.TabIndex = 14
    '
    'txtFirstName
    '
    Me.txtFirstName.Location = New System.Drawing.Point(141, 44)
    Me.txtFirstName.Name = "txtFirstName"
    Me.txtFirstName.ReadOnly = True
    Me.txtFirstName.Size = New System.Drawing.Size(125, 20)
    Me.txtFirstName.TabIndex = 13
    '
    'txtLastName
    '
    Me.txtLastName.Location = New System.Drawing.Point(141, 74)
    Me.txtLastName.Name = "txtLastName"
    Me.txtLastName.ReadOnly = True
    Me.txtLastName.Size = New System.Drawing.Size(125, 20)
    Me.txtLastName.TabIndex = 12
    '
    'txtDateOfBirth
    '
    Me.txtDateOfBirth.Location = New System.Drawing.Point(141, 104)
    Me.txtDateOfBirth.Name = "txtDateOfBirth"
    Me.txtDateOfBirth.ReadOnly = True
    Me.txtDateOfBirth.Size = New System.Drawing.Size(125, 20)
    Me.txtDateOfBirth.TabIndex = 11
    '
    'txtCampusIdentifier
    '
    Me.txtCampusIdentifier.Location = New System.Drawing.Point(141, 14)
    Me.txtCampusIdentifier.Name = "txtCampusIdentifier"
    Me.txtCampusIdentifier.Size = New System.Drawing.Size(125, 20)
    Me.txtCampusIdentifier.TabIndex = 7
    '
    'lblDateOfBirth
    '
    Me.lblDateOfBirth.AutoSize = True
    Me.lblDateOfBirth.Location = New System.Drawing.Point(16, 110)
    Me.lblDateOfBirth.Name = "lblDateOfBirth"
    Me.lblDateOfBirth.Size = New System.Drawing.Size(66, 13)
    Me.lblDateOfBirth.TabIndex = 6
    Me.lblDateOfBirth.Text = "Date of Birth"
    '
    'lblGender
    '
    Me.lblGender.AutoSize = True
    Me.lblGender.Location = New System.Drawing.Point(16, 141)
    Me.lblGender.Name = "lblGender"
    Me.lblGender.Size = New System.Drawing.Size(42, 13)
    Me.lblGender.TabIndex = 5
    Me.lblGender.Text = "Gender"
    '
    'lblEthnicity
    '
    Me.lblEthnicity.AutoSize = True
    Me.lblEthnicity.Location = New System.Drawing.Point(16, 172)
    Me.lblEthnicity.Name = "lblEthnicity"
    Me.lblEthnicity.Size = New System.Drawing.Size(47, 13)
    Me.lblEthnicity.TabIndex = 4
    Me.lblEthnicity.Text = "Ethnicity"
    '
    'lblDisability
    '
    Me.lblDisability.AutoSize = True
    Me.lblDisability.Location = New System.Drawing.Point(16, 203)
    Me.lblDisability.Name = "lblDisability"
    Me.lblDisability.Size = New System.Drawing.Size(48, 13)
    Me.lblDisability.TabIndex = 3
    Me.lblDisability.Text = "Disability"
    '
    'lblLastName
    '
    Me.lblLastName.AutoSize = True
    Me.lblLastName.Location = New System.Drawing.Point(16, 79)
    Me.lblLastName.Name = "lblLastName"
    Me.lblLastName.Size = New System.Drawing.Size(58, 13)
    Me.lblLastName.TabIndex = 2
    Me.lblLastName.Text = "Last Name"
    '
    'lblFirstName
    '
    Me.lblFirstName.AutoSize = True
    Me.lblFirstName.Location = New System.Drawing.Point(16, 48)
    Me.lblFirstName.Name = "lblFirstName"
    Me.lblFirstName.Size = New System.Drawing.Size(57, 13)
    Me.lblFirstName.TabIndex = 1
    Me.lblFirstName.Text = "First Name"
    '
    'lblCampusIdentifier
    '
    Me.lblCampusIdentifier.AutoSize = True
    Me.lblCampusIdentifier.Location = New System.Drawing.Point(16, 17)
    Me.lblCampusIdentifier.Name = "lblCampusIdentifier"
    Me.lblCampusIdentifier.Size = New System.Drawing.Size(88, 13)
    Me.lblCampusIdentifier.TabIndex = 0
    Me.lblCampusIdentifier.Text = "Campus Identifier"
    '
    'tpJobRoles
    '
    Me.tpJobRoles.Controls.Add(Me.cmbMainRole)
    Me.tpJobRoles.Controls.Add(Me.lblMainRole)
    Me.tpJobRoles.Controls.Add(Me.mlblJobRole1)
    Me.tpJobRoles.Controls.Add(Me.gbJobRole5)
    Me.tpJobRoles.Controls.Add(Me.gbJobRole4)
    Me.tpJobRoles.Controls.Add(Me.gbJobRole3)
    Me.tpJobRoles.Controls.Add(Me.gbJobRole2)
    Me.tpJobRoles.Controls.Add(Me.gbJobRole1)
    Me.tpJobRoles.Location = New System.Drawing.Point(4, 22)
    Me.tpJobRoles.Name = "tpJobRoles"
    Me.tpJobRoles.Padding = New System.Windows.Forms.Padding(3, 3, 3, 3)
    Me.tpJobRoles.Size = New System.Drawing.Size(748, 346)
    Me.tpJobRoles.TabIndex = 1
    Me.tpJobRoles.Text = "Job Role(s)"
    Me.tpJobRoles.UseVisualStyleBackColor = True
    '
    'cmbMainRole
    '
    Me.cmbMainRole.FormattingEnabled = True
    Me.cmbMainRole.Location = New System.Drawing.Point(89, 18)
    Me.cmbMainRole.Name = "cmbMainRole"
    Me.cmbMainRole.Size = New System.Drawing.Size(267, 21)
    Me.cmbMainRole.TabIndex = 22
    '
    'lblMainRole
    '
    Me.lblMainRole.AutoSize = True
    Me.lblMainRole.Location = New System.Drawing.Point(23, 20)
    Me.lblMainRole.Name = "lblMainRole"
    Me.lblMainRole.Size = New System.Drawing.Size(55, 13)
    Me.lblMainRole.TabIndex = 21
    Me.lblMainRole.Text = "Main Role"
    '
    'mlblJobRole1
    '
    Me.mlblJobRole1.AutoSize = True
    Me.mlblJobRole1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mlblJobRole1.Location = New System.Drawing.Point(565, 51)
    Me.mlblJobRole1.Name = "mlblJobRole1"
    Me.mlblJobRole1.Size = New System.Drawing.Size(15, 20)
    Me.mlblJobRole1.TabIndex = 8
    Me.mlblJobRole1.Text = "*"
    '
    'gbJobRole5
    '
    Me.gbJobRole5.Controls.Add(Me.btnRemoveJobRole5)
    Me.gbJobRole5.Controls.Add(Me.cmbSubRole5)
    Me.gbJobRole5.Controls.Add(Me.lblSubRole5)
    Me.gbJobRole5.Controls.Add(Me.cmbRole5)
    Me.gbJobRole5.Controls.Add(Me.lblRole5)
    Me.gbJobRole5.Location = New System.Drawing.Point(16, 280)
    Me.gbJobRole5.Name = "gbJobRole5"
    Me.gbJobRole5.Size = New System.Drawing.Size(543, 51)
    Me.gbJobRole5.TabIndex = 7
    Me.gbJobRole5.TabStop = False
    Me.gbJobRole5.Text = "Job Role 5"
    '
    'btnRemoveJobRole5
    '
    Me.btnRemoveJobRole5.Location = New System.Drawing.Point(468, 15)
    Me.btnRemoveJobRole5.Name = "btnRemoveJobRole5"
    Me.btnRemoveJobRole5.Size = New System.Drawing.Size(64, 23)
    Me.btnRemoveJobRole5.TabIndex = 13
    Me.btnRemoveJobRole5.Text = "Remove"
    Me.btnRemoveJobRole5.UseVisualStyleBackColor = True
    '
    'cmbSubRole5
    '
    Me.cmbSubRole5.FormattingEnabled = True
    Me.cmbSubRole5.Location = New System.Drawing.Point(269, 17)
    Me.cmbSubRole5.Name = "cmbSubRole5"
    Me.cmbSubRole5.Size = New System.Drawing.Size(193, 21)
    Me.cmbSubRole5.TabIndex = 3
    '
    'lblSubRole5
    '
    Me.lblSubRole5.AutoSize = True
    Me.lblSubRole5.Location = New System.Drawing.Point(201, 20)
    Me.lblSubRole5.Name = "lblSubRole5"
    Me.lblSubRole5.Size = New System.Drawing.Size(51, 13)
    Me.lblSubRole5.TabIndex = 2
    Me.lblSubRole5.Text = "Sub Role"
    '
    'cmbRole5
    '
    Me.cmbRole5.FormattingEnabled = True
    Me.cmbRole5.Location = New System.Drawing.Point(52, 17)
    Me.cmbRole5.Name = "cmbRole5"
    Me.cmbRole5.Size = New System.Drawing.Size(121, 21)
    Me.cmbRole5.TabIndex = 1
    '
    'lblRole5
    '
    Me.lblRole5.AutoSize = True
    Me.lblRole5.Location = New System.Drawing.Point(7, 20)
    Me.lblRole5.Name = "lblRole5"
    Me.lblRole5.Size = New System.Drawing.Size(29, 13)
    Me.lblRole5.TabIndex = 0
    Me.lblRole5.Text = "Role"
    '
    'gbJobRole4
    '
    Me.gbJobRole4.Controls.Add(Me.btnRemoveJobRole4)
    Me.gbJobRole4.Controls.Add(Me.cmbSubRole4)
    Me.gbJobRole4.Controls.Add(Me.lblSubRole4)
    Me.gbJobRole4.Controls.Add(Me.cmbRole4)
    Me.gbJobRole4.Controls.Add(Me.lblRole4)
    Me.gbJobRole4.Location = New System.Drawing.Point(16, 222)
    Me.gbJobRole4.Name = "gbJobRole4"
    Me.gbJobRole4.Size = New System.Drawing.Size(543, 51)
    Me.gbJobRole4.TabIndex = 6
    Me.gbJobRole4.TabStop = False
    Me.gbJobRole4.Text = "Job Role 4"
    '
    'btnRemoveJobRole4
    '
    Me.btnRemoveJobRole4.Location = New System.Drawing.Point(468, 15)
    Me.btnRemoveJobRole4.Name = "btnRemoveJobRole4"
    Me.btnRemoveJobRole4.Size = New System.Drawing.Size(64, 23)
    Me.btnRemoveJobRole4.TabIndex = 12
    Me.btnRemoveJobRole4.Text = "Remove"
    Me.btnRemoveJobRole4.UseVisualStyleBackColor = True
    '
    'cmbSubRole4
    '
    Me.cmbSubRole4.FormattingEnabled = True
    Me.cmbSubRole4.Location = New System.Drawing.Point(269, 17)
    Me.cmbSubRole4.Name = "cmbSubRole4"
    Me.cmbSubRole4.Size = New System.Drawing.Size(193, 21)
    Me.cmbSubRole4.TabIndex = 3
    '
    'lblSubRole4
    '
    Me.lblSubRole4.AutoSize = True
    Me.lblSubRole4.Location = New System.Drawing.Point(201, 20)
    Me.lblSubRole4.Name = "lblSubRole4"
    Me.lblSubRole4.Size = New System.Drawing.Size(51, 13)
    Me.lblSubRole4.TabIndex = 2
    Me.lblSubRole4.Text = "Sub Role"
    '
    'cmbRole4
    '
    Me.cmbRole4.FormattingEnabled = True
    Me.cmbRole4.Location = New System.Drawing.Point(52, 17)
    Me.cmbRole4.Name = "cmbRole4"
    Me.cmbRole4.Size = New System.Drawing.Size(121, 21)
    Me.cmbRole4.TabIndex = 1
    '
    'lblRole4
    '
    Me.lblRole4.AutoSize = True
    Me.lblRole4.Location = New System.Drawing.Point(7, 20)
    Me.lblRole4.Name = "lblRole4"
    Me.lblRole4.Size = New System.Drawing.Size(29, 13)
    Me.lblRole4.TabIndex = 0
    Me.lblRole4.Text = "Role"
    '
    'gbJobRole3
    '
    Me.gbJobRole3.Controls.Add(Me.btnRemoveJobRole3)
    Me.gbJobRole3.Controls.Add(Me.cmbSubRole3)
    Me.gbJobRole3.Controls.Add(Me.lblSubRole3)
    Me.gbJobRole3.Controls.Add(Me.cmbRole3)
    Me.gbJobRole3.Controls.Add(Me.lblRole3)
    Me.gbJobRole3.Location = New System.Drawing.Point(16, 166)
    Me.gbJobRole3.Name = "gbJobRole3"
    Me.gbJobRole3.Size = New System.Drawing.Size(543, 51)
    Me.gbJobRole3.TabIndex = 5
    Me.gbJobRole3.TabStop = False
    Me.gbJobRole3.Text = "Job Role 3"
    '
    'btnRemoveJobRole3
    '
    Me.btnRemoveJobRole3.Location = New System.Drawing.Point(468, 15)
    Me.btnRemoveJobRole3.Name = "btnRemoveJobRole3"
    Me.btnRemoveJobRole3.Size = New System.Drawing.Size(64, 23)
    Me.btnRemoveJobRole3.TabIndex = 11
    Me.btnRemoveJobRole3.Text = "Remove"
    Me.btnRemoveJobRole3.UseVisualStyleBackColor = True
    '
    'cmbSubRole3
    '
    Me.cmbSubRole3.FormattingEnabled = True
    Me.cmbSubRole3.Location = New System.Drawing.Point(269, 17)
    Me.cmbSubRole3.Name = "cmbSubRole3"
    Me.cmbSubRole3.Size = New System.Drawing.Size(193, 21)
    Me.cmbSubRole3.TabIndex = 3
    '
    'lblSubRole3
    '
    Me.lblSubRole3.AutoSize = True
    Me.lblSubRole3.Location = New System.Drawing.Point(201, 20)
    Me.lblSubRole3.Name = "lblSubRole3"
    Me.lblSubRole3.Size = New System.Drawing.Size(51, 13)
    Me.lblSubRole3.TabIndex = 2
    Me.lblSubRole3.Text = "Sub Role"
    '
    'cmbRole3
    '
    Me.cmbRole3.FormattingEnabled = True
    Me.cmbRole3.Location = New System.Drawing.Point(52, 17)
    Me.cmbRole3.Name = "cmbRole3"
    Me.cmbRole3.Size = New System.Drawing.Size(121, 21)
    Me.cmbRole3.TabIndex = 1
    '
    'lblRole3
    '
    Me.lblRole3.AutoSize = True
    Me.lblRole3.Location = New System.Drawing.Point(7, 20)
    Me.lblRole3.Name = "lblRole3"
    Me.lblRole3.Size = New System.Drawing.Size(29, 13)
    Me.lblRole3.TabIndex = 0
    Me.lblRole3.Text = "Role"
    '
    'gbJobRole2
    '
    Me.gbJobRole2.Controls.Add(Me.btnRemoveJobRole2)
    Me.gbJobRole2.Controls.Add(Me.cmbSubRole2)
    Me.gbJobRole2.Controls.Add(Me.lblSubRole2)
    Me.gbJobRole2.Controls.Add(Me.cmbRole2)
    Me.gbJobRole2.Controls.Add(Me.lblRole2)
    Me.gbJobRole2.Location = New System.Drawing.Point(16, 109)
    Me.gbJobRole2.Name = "gbJobRole2"
    Me.gbJobRole2.Size = New System.Drawing.Size(543, 51)
    Me.gbJobRole2.TabIndex = 4
    Me.gbJobRole2.TabStop = False
    Me.gbJobRole2.Text = "Job Role 2"
    '
    'btnRemoveJobRole2
    '
    Me.btnRemoveJobRole2.Location = New System.Drawing.Point(468, 15)
    Me.btnRemoveJobRole2.Name = "btnRemoveJobRole2"
    Me.btnRemoveJobRole2.Size = New System.Drawing.Size(64, 23)
    Me.btnRemoveJobRole2.TabIndex = 10
    Me.btnRemoveJobRole2.Text = "Remove"
    Me.btnRemoveJobRole2.UseVisualStyleBackColor = True
    '
    'cmbSubRole2
    '
    Me.cmbSubRole2.FormattingEnabled = True
    Me.cmbSubRole2.Location = New System.Drawing.Point(269, 17)
    Me.cmbSubRole2.Name = "cmbSubRole2"
    Me.cmbSubRole2.Size = New System.Drawing.Size(193, 21)
    Me.cmbSubRole2.TabIndex = 3
    '
    'lblSubRole2
    '
    Me.lblSubRole2.AutoSize = True
    Me.lblSubRole2.Location = New System.Drawing.Point(201, 20)
    Me.lblSubRole2.Name = "lblSubRole2"
    Me.lblSubRole2.Size = New System.Drawing.Size(51, 13)
    Me.lblSubRole2.TabIndex = 2
    Me.lblSubRole2.Text = "Sub Role"
    '
    'cmbRole2
    '
    Me.cmbRole2.FormattingEnabled = True
    Me.cmbRole2.Location = New System.Drawing.Point(52, 17)
    Me.cmbRole2.Name = "cmbRole2"
    Me.cmbRole2.Size = New System.Drawing.Size(121, 21)
    Me.cmbRole2.TabIndex = 1
    '
    'lblRole2
    '
    Me.lblRole2.AutoSize = True
    Me.lblRole2.Location = New System.Drawing.Point(7, 20)
    Me.lblRole2.Name = "lblRole2"
    Me.lblRole2.Size = New System.Drawing.Size(29, 13)
    Me.lblRole2.TabIndex = 0
    Me.lblRole2.Text = "Role"
    '
    'gbJobRole1
    '
    Me.gbJobRole1.Controls.Add(Me.btnRemoveJobRole1)
    Me.gbJobRole1.Controls.Add(Me.cmbSubRole1)
    Me.gbJobRole1.Controls.Add(Me.lblSubRole1)
    Me.gbJobRole1.Controls.Add(Me.cmbRole1)
    Me.gbJobRole1.Controls.Add(Me.lblRole1)
    Me.gbJobRole1.Location = New System.Drawing.Point(16, 51)
    Me.gbJobRole1.Name = "gbJobRole1"
    Me.gbJobRole1.Size = New System.Drawing.Size(543, 51)
    Me.gbJobRole1.TabIndex = 0
    Me.gbJobRole1.TabStop = False
    Me.gbJobRole1.Text = "Job Role 1"
    '
    'btnRemoveJobRole1
    '
    Me.btnRemoveJobRole1.Location = New System.Drawing.Point(468, 15)
    Me.btnRemoveJobRole1.Name = "btnRemoveJobRole1"
    Me.btnRemoveJobRole1.Size = New System.Drawing.Size(64, 23)
    Me.btnRemoveJobRole1.TabIndex = 9
    Me.btnRemoveJobRole1.Text = "Remove"
    Me.btnRemoveJobRole1.UseVisualStyleBackColor = True
    '
    'cmbSubRole1
    '
    Me.cmbSubRole1.FormattingEnabled = True
    Me.cmbSubRole1.Location = New System.Drawing.Point(269, 17)
    Me.cmbSubRole1.Name = "cmbSubRole1"
    Me.cmbSubRole1.Size = New System.Drawing.Size(193, 21)
    Me.cmbSubRole1.TabIndex = 3
    '
    'lblSubRole1
    '
    Me.lblSubRole1.AutoSize = True
    Me.lblSubRole1.Location = New System.Drawing.Point(201, 20)
    Me.lblSubRole1.Name = "lblSubRole1"
    Me.lblSubRole1.Size = New System.Drawing.Size(51, 13)
    Me.lblSubRole1.TabIndex = 2
    Me.lblSubRole1.Text = "Sub Role"
    '
    'cmbRole1
    '
    Me.cmbRole1.FormattingEnabled = True
    Me.cmbRole1.Location = New System.Drawing.Point(52, 17)
    Me.cmbRole1.Name = "cmbRole1"
    Me.cmbRole1.Size = New System.Drawing.Size(121, 21)
    Me.cmbRole1.TabIndex = 1
    '
    'lblRole1
    '
    Me.lblRole1.AutoSize = True
    Me.lblRole1.Location = New System.Drawing.Point(7, 20)
    Me.lblRole1.Name = "lblRole1"
    Me.lblRole1.Size = New System.Drawing.Size(29, 13)
    Me.lblRole1.TabIndex = 0
    Me.lblRole1.Text = "Role"
    '
    'tpTeacherData
    '
    Me.tpTeacherData.Controls.Add(Me.cmbHighestQualificationTaught)
    Me.tpTeacherData.Controls.Add(Me.lblHighestQualificationTaught)
    Me.tpTeacherData.Controls.Add(Me.cmbHighestQualificationEnglish)
    Me.tpTeacherData.Controls.Add(Me.lblHighestQualificationEnglish)
    Me.tpTeacherData.Controls.Add(Me.cmbHighestQualificationMaths)
    Me.tpTeacherData.Controls.Add(Me.lblHighestQualificationMaths)
    Me.tpTeacherData.Controls.Add(Me.cmbHighestTeachingQualification)
    Me.tpTeacherData.Controls.Add(Me.lblHighestTeachingQualification)
    Me.tpTeacherData.Controls.Add(Me.cmbTeacherQualificationFunding)
    Me.tpTeacherData.Controls.Add(Me.lblTeacherQualificationFunding)
    Me.tpTeacherData.Controls.Add(Me.cmbTeacherQualificationBeingStudied)
    Me.tpTeacherData.Controls.Add(Me.lblTeacherQualificationBeingStudied)
    Me.tpTeacherData.Controls.Add(Me.cmbProfessionalTeachingStatus)
    Me.tpTeacherData.Controls.Add(Me.lblProfessionalTeachingStatus)
    Me.tpTeacherData.Controls.Add(Me.cmbCurrentIndustryExperience)
    Me.tpTeacherData.Controls.Add(Me.lblCurrentIndustryExperience)
    Me.tpTeacherData.Controls.Add(Me.cmbIndustryExperienceDuration)
    Me.tpTeacherData.Controls.Add(Me.lblIndustryExperienceDuration)
    Me.tpTeacherData.Controls.Add(Me.cmbMainSubjectTaught)
    Me.tpTeacherData.Controls.Add(Me.lblMainSubjectTaught)
    Me.tpTeacherData.Location = New System.Drawing.Point(4, 22)
    Me.tpTeacherData.Name = "tpTeacherData"
    Me.tpTeacherData.Size = New System.Drawing.Size(748, 346)
    Me.tpTeacherData.TabIndex = 2
    Me.tpTeacherData.Text = "Teacher Data"
    Me.tpTeacherData.UseVisualStyleBackColor = True
    '
    'cmbHighestQualificationTaught
    '
    Me.cmbHighestQualificationTaught.FormattingEnabled = True
    Me.cmbHighestQualificationTaught.Location = New System.Drawing.Point(207, 39)
    Me.cmbHighestQualificationTaught.Name = "cmbHighestQualificationTaught"
    Me.cmbHighestQualificationTaught.Size = New System.Drawing.Size(385, 21)
    Me.cmbHighestQualificationTaught.TabIndex = 19
    '
    'lblHighestQualificationTaught
    '
    Me.lblHighestQualificationTaught.AutoSize = True
    Me.lblHighestQualificationTaught.Location = New System.Drawing.Point(16, 44)
    Me.lblHighestQualificationTaught.Name = "lblHighestQualificationTaught"
    Me.lblHighestQualificationTaught.Size = New System.Drawing.Size(141, 13)
    Me.lblHighestQualificationTaught.TabIndex = 18
    Me.lblHighestQualificationTaught.Text = "Highest Qualification Taught"
    '
    'cmbHighestQualificationEnglish
    '
    Me.cmbHighestQualificationEnglish.FormattingEnabled = True
    Me.cmbHighestQualificationEnglish.Location = New System.Drawing.Point(207, 66)
    Me.cmbHighestQualificationEnglish.Name = "cmbHighestQualificationEnglish"
    Me.cmbHighestQualificationEnglish.Size = New System.Drawing.Size(385, 21)
    Me.cmbHighestQualificationEnglish.TabIndex = 17
    '
    'lblHighestQualificationEnglish
    '
    Me.lblHighestQualificationEnglish.AutoSize = True
    Me.lblHighestQualificationEnglish.Location = New System.Drawing.Point(16, 71)
    Me.lblHighestQualificationEnglish.Name = "lblHighestQualificationEnglish"
    Me.lblHighestQualificationEnglish.Size = New System.Drawing.Size(141, 13)
    Me.lblHighestQualificationEnglish.TabIndex = 16
    Me.lblHighestQualificationEnglish.Text = "Highest Qualification English"
    '
    'cmbHighestQualificationMaths
    '
    Me.cmbHighestQualificationMaths.FormattingEnabled = True
    Me.cmbHighestQualificationMaths.Location = New System.Drawing.Point(207, 93)
    Me.cmbHighestQualificationMaths.Name = "cmbHighestQualificationMaths"
    Me.cmbHighestQualificationMaths.Size = New System.Drawing.Size(385, 21)
    Me.cmbHighestQualificationMaths.TabIndex = 15
    '
    'lblHighestQualificationMaths
    '
    Me.lblHighestQualificationMaths.AutoSize = True
    Me.lblHighestQualificationMaths.Location = New System.Drawing.Point(16, 98)
    Me.lblHighestQualificationMaths.Name = "lblHighestQualificationMaths"
    Me.lblHighestQualificationMaths.Size = New System.Drawing.Size(136, 13)
    Me.lblHighestQualificationMaths.TabIndex = 14
    Me.lblHighestQualificationMaths.Text = "Highest Qualification Maths"
    '
    'cmbHighestTeachingQualification
    '
    Me.cmbHighestTeachingQualification.FormattingEnabled = True
    Me.cmbHighestTeachingQualification.Location = New System.Drawing.Point(207, 120)
    Me.cmbHighestTeachingQualification.Name = "cmbHighestTeachingQualification"
    Me.cmbHighestTeachingQualification.Size = New System.Drawing.Size(385, 21)
    Me.cmbHighestTeachingQualification.TabIndex = 13
    '
    'lblHighestTeachingQualification
    '
    Me.lblHighestTeachingQualification.AutoSize = True
    Me.lblHighestTeachingQualification.Location = New System.Drawing.Point(16, 126)
    Me.lblHighestTeachingQualification.Name = "lblHighestTeachingQualification"
    Me.lblHighestTeachingQualification.Size = New System.Drawing.Size(152, 13)
    Me.lblHighestTeachingQualification.TabIndex = 12
    Me.lblHighestTeachingQualification.Text = "Highest Teaching Qualification"
    '
    'cmbTeacherQualificationFunding
    '
    Me.cmbTeacherQualificationFunding.FormattingEnabled = True
    Me.cmbTeacherQualificationFunding.Location = New System.Drawing.Point(207, 174)
    Me.cmbTeacherQualificationFunding.Name = "cmbTeacherQualificationFunding"
    Me.cmbTeacherQualificationFunding.Size = New System.Drawing.Size(385, 21)
    Me.cmbTeacherQualificationFunding.TabIndex = 11
    '
    'lblTeacherQualificationFunding
    '
    Me.lblTeacherQualificationFunding.AutoSize = True
    Me.lblTeacherQualificationFunding.Location = New System.Drawing.Point(16, 180)
    Me.lblTeacherQualificationFunding.Name = "lblTeacherQualificationFunding"
    Me.lblTeacherQualificationFunding.Size = New System.Drawing.Size(149, 13)
    Me.lblTeacherQualificationFunding.TabIndex = 10
    Me.lblTeacherQualificationFunding.Text = "Teacher Qualification Funding"
    '
    'cmbTeacherQualificationBeingStudied
    '
    Me.cmbTeacherQualificationBeingStudied.FormattingEnabled = True
    Me.cmbTeacherQualificationBeingStudied.Location = New System.Drawing.Point(207, 147)
    Me.cmbTeacherQualificationBeingStudied.Name = "cmbTeacherQualificationBeingStudied"
    Me.cmbTeacherQualificationBeingStudied.Size = New System.Drawing.Size(385, 21)
    Me.cmbTeacherQualificationBeingStudied.TabIndex = 9
    '
    'lblTeacherQualificationBeingStudied
    '
    Me.lblTeacherQualificationBeingStudied.AutoSize = True
    Me.lblTeacherQualificationBeingStudied.Location = New System.Drawing.Point(16, 153)
    Me.lblTeacherQualificationBeingStudied.Name = "lblTeacherQualificationBeingStudied"
    Me.lblTeacherQualificationBeingStudied.Size = New System.Drawing.Size(177, 13)
    Me.lblTeacherQualificationBeingStudied.TabIndex = 8
    Me.lblTeacherQualificationBeingStudied.Text = "Teacher Qualification Being Studied"
    '
    'cmbProfessionalTeachingStatus
    '
    Me.cmbProfessionalTeachingStatus.FormattingEnabled = True
    Me.cmbProfessionalTeachingStatus.Location = New System.Drawing.Point(207, 201)
    Me.cmbProfessionalTeachingStatus.Name = "cmbProfessionalTeachingStatus"
    Me.cmbProfessionalTeachingStatus.Size = New System.Drawing.Size(385, 21)
    Me.cmbProfessionalTeachingStatus.TabIndex = 7
    '
    'lblProfessionalTeachingStatus
    '
    Me.lblProfessionalTeachingStatus.AutoSize = True
    Me.lblProfessionalTeachingStatus.Location = New System.Drawing.Point(16, 207)
    Me.lblProfessionalTeachingStatus.Name = "lblProfessionalTeachingStatus"
    Me.lblProfessionalTeachingStatus.Size = New System.Drawing.Size(145, 13)
    Me.lblProfessionalTeachingStatus.TabIndex = 6
    Me.lblProfessionalTeachingStatus.Text = "Professional Teaching Status"
    '
    'cmbCurrentIndustryExperience
    '
    Me.cmbCurrentIndustryExperience.FormattingEnabled = True
    Me.cmbCurrentIndustryExperience.Location = New System.Drawing.Point(207, 255)
    Me.cmbCurrentIndustryExperience.Name = "cmbCurrentIndustryExperience"
    Me.cmbCurrentIndustryExperience.Size = New System.Drawing.Size(385, 21)
    Me.cmbCurrentIndustryExperience.TabIndex = 5
    '
    'lblCurrentIndustryExperience
    '
    Me.lblCurrentIndustryExperience.AutoSize = True
    Me.lblCurrentIndustryExperience.Location = New System.Drawing.Point(16, 261)
    Me.lblCurrentIndustryExperience.Name = "lblCurrentIndustryExperience"
    Me.lblCurrentIndustryExperience.Size = New System.Drawing.Size(137, 13)
    Me.lblCurrentIndustryExperience.TabIndex = 4
    Me.lblCurrentIndustryExperience.Text = "Current Industry Experience"
    '
    'cmbIndustryExperienceDuration
    '
    Me.cmbIndustryExperienceDuration.FormattingEnabled = True
    Me.cmbIndustryExperienceDuration.Location = New System.Drawing.Point(207, 228)
    Me.cmbIndustryExperienceDuration.Name = "cmbIndustryExperienceDuration"
    Me.cmbIndustryExperienceDuration.Size = New System.Drawing.Size(385, 21)
    Me.cmbIndustryExperienceDuration.TabIndex = 3
    '
    'lblIndustryExperienceDuration
    '
    Me.lblIndustryExperienceDuration.AutoSize = True
    Me.lblIndustryExperienceDuration.Location = New System.Drawing.Point(16, 234)
    Me.lblIndustryExperienceDuration.Name = "lblIndustryExperienceDuration"
    Me.lblIndustryExperienceDuration.Size = New System.Drawing.Size(143, 13)
    Me.lblIndustryExperienceDuration.TabIndex = 2
    Me.lblIndustryExperienceDuration.Text = "Industry Experience Duration"
    '
    'cmbMainSubjectTaught
    '
    Me.cmbMainSubjectTaught.FormattingEnabled = True
    Me.cmbMainSubjectTaught.Location = New System.Drawing.Point(207, 12)
    Me.cmbMainSubjectTaught.Name = "cmbMainSubjectTaught"
    Me.cmbMainSubjectTaught.Size = New System.Drawing.Size(385, 21)
    Me.cmbMainSubjectTaught.TabIndex = 1
    '
    'lblMainSubjectTaught
    '
    Me.lblMainSubjectTaught.AutoSize = True
    Me.lblMainSubjectTaught.Location = New System.Drawing.Point(16, 17)
    Me.lblMainSubjectTaught.Name = "lblMainSubjectTaught"
    Me.lblMainSubjectTaught.Size = New System.Drawing.Size(106, 13)
    Me.lblMainSubjectTaught.TabIndex = 0
    Me.lblMainSubjectTaught.Text = "Main Subject Taught"
    '
    'tpDFEProgrammes
    '
    Me.tpDFEProgrammes.Controls.Add(Me.cmbDFEProgramme)
    Me.tpDFEProgrammes.Controls.Add(Me.btnRemoveDFEProgramme)
    Me.tpDFEProgrammes.Controls.Add(Me.btnAddDFEProgramme)
    Me.tpDFEProgrammes.Controls.Add(Me.lblDFEProgramme)
    Me.tpDFEProgrammes.Controls.Add(Me.lstDFEProgrammes)
    Me.tpDFEProgrammes.Location = New System.Drawing.Point(4, 22)
    Me.tpDFEProgrammes.Name = "tpDFEProgrammes"
    Me.tpDFEProgrammes.Size = New System.Drawing.Size(748, 346)
    Me.tpDFEProgrammes.TabIndex = 3
    Me.tpDFEProgrammes.Text = "DFE Programmes"
    Me.tpDFEProgrammes.UseVisualStyleBackColor = True
    '
    'cmbDFEProgramme
    '
    Me.cmbDFEProgramme.FormattingEnabled = True
    Me.cmbDFEProgramme.Location = New System.Drawing.Point(106, 138)
    Me.cmbDFEProgramme.Name = "cmbDFEProgramme"
    Me.cmbDFEProgramme.Size = New System.Drawing.Size(545, 21)
    Me.cmbDFEProgramme.TabIndex = 5
    '
    'btnRemoveDFEProgramme
    '
    Me.btnRemoveDFEProgramme.Location = New System.Drawing.Point(657, 103)
    Me.btnRemoveDFEProgramme.Name = "btnRemoveDFEProgramme"
    Me.btnRemoveDFEProgramme.Size = New System.Drawing.Size(75, 23)
    Me.btnRemoveDFEProgramme.TabIndex = 4
    Me.btnRemoveDFEProgramme.Text = "Remove"
    Me.btnRemoveDFEProgramme.UseVisualStyleBackColor = True
    '
    'btnAddDFEProgramme
    '
    Me.btnAddDFEProgramme.Location = New System.Drawing.Point(576, 165)
    Me.btnAddDFEProgramme.Name = "btnAddDFEProgramme"
    Me.btnAddDFEProgramme.Size = New System.Drawing.Size(75, 23)
    Me.btnAddDFEProgramme.TabIndex = 3
    Me.btnAddDFEProgramme.Text = "Add"
    Me.btnAddDFEProgramme.UseVisualStyleBackColor = True
    '
    'lblDFEProgramme
    '
    Me.lblDFEProgramme.AutoSize = True
    Me.lblDFEProgramme.Location = New System.Drawing.Point(16, 141)
    Me.lblDFEProgramme.Name = "lblDFEProgramme"
    Me.lblDFEProgramme.Size = New System.Drawing.Size(84, 13)
    Me.lblDFEProgramme.TabIndex = 1
    Me.lblDFEProgramme.Text = "DFE Programme"
    '
    'lstDFEProgrammes
    '
    Me.lstDFEProgrammes.FormattingEnabled = True
    Me.lstDFEProgrammes.Location = New System.Drawing.Point(19, 18)
    Me.lstDFEProgrammes.Name = "lstDFEProgrammes"
    Me.lstDFEProgrammes.Size = New System.Drawing.Size(632, 108)
    Me.lstDFEProgrammes.TabIndex = 0
    '
    'tpMainContract
    '
    Me.tpMainContract.Controls.Add(Me.cmbContractType)
    Me.tpMainContract.Controls.Add(Me.lblContractType)
    Me.tpMainContract.Controls.Add(Me.txtWeeksAYearContractedToWork)
    Me.tpMainContract.Controls.Add(Me.lblWeeksAYearContractedToWork)
    Me.tpMainContract.Controls.Add(Me.chkPayRise)
    Me.tpMainContract.Controls.Add(Me.txtWeekContractedHours)
    Me.tpMainContract.Controls.Add(Me.lblWeekContractedHours)
    Me.tpMainContract.Controls.Add(Me.lblPayRise)
    Me.tpMainContract.Controls.Add(Me.txtHourlyRate)
    Me.tpMainContract.Controls.Add(Me.lblHourlyRate)
    Me.tpMainContract.Controls.Add(Me.txtAnnualSalary)
    Me.tpMainContract.Controls.Add(Me.lblAnnualSalary)
    Me.tpMainContract.Location = New System.Drawing.Point(4, 22)
    Me.tpMainContract.Name = "tpMainContract"
    Me.tpMainContract.Size = New System.Drawing.Size(748, 346)
    Me.tpMainContract.TabIndex = 4
    Me.tpMainContract.Text = "Main Contract"
    Me.tpMainContract.UseVisualStyleBackColor = True
    '
    'cmbContractType
    '
    Me.cmbContractType.FormattingEnabled = True
    Me.cmbContractType.Location = New System.Drawing.Point(210, 150)
    Me.cmbContractType.Name = "cmbContractType"
    Me.cmbContractType.Size = New System.Drawing.Size(125, 21)
    Me.cmbContractType.TabIndex = 20
    '
    'lblContractType
    '
    Me.lblContractType.AutoSize = True
    Me.lblContractType.Location = New System.Drawing.Point(19, 150)
    Me.lblContractType.Name = "lblContractType"
    Me.lblContractType.Size = New System.Drawing.Size(74, 13)
    Me.lblContractType.TabIndex = 19
    Me.lblContractType.Text = "Contract Type"
    '
    'txtWeeksAYearContractedToWork
    '
    Me.txtWeeksAYearContractedToWork.Location = New System.Drawing.Point(210, 121)
    Me.txtWeeksAYearContractedToWork.Name = "txtWeeksAYearContractedToWork"
    Me.txtWeeksAYearContractedToWork.Size = New System.Drawing.Size(125, 20)
    Me.txtWeeksAYearContractedToWork.TabIndex = 18
    '
    'lblWeeksAYearContractedToWork
    '
    Me.lblWeeksAYearContractedToWork.AutoSize = True
    Me.lblWeeksAYearContractedToWork.Location = New System.Drawing.Point(19, 124)
    Me.lblWeeksAYearContractedToWork.Name = "lblWeeksAYearContractedToWork"
    Me.lblWeeksAYearContractedToWork.Size = New System.Drawing.Size(176, 13)
    Me.lblWeeksAYearContractedToWork.TabIndex = 17
    Me.lblWeeksAYearContractedToWork.Text = "Weeks A Year Contracted To Work"
    '
    'chkPayRise
    '
    Me.chkPayRise.AutoSize = True
    Me.chkPayRise.Location = New System.Drawing.Point(210, 72)
    Me.chkPayRise.Name = "chkPayRise"
    Me.chkPayRise.Size = New System.Drawing.Size(15, 14)
    Me.chkPayRise.TabIndex = 16
    Me.chkPayRise.UseVisualStyleBackColor = True
    '
    'txtWeekContractedHours
    '
    Me.txtWeekContractedHours.Location = New System.Drawing.Point(210, 95)
    Me.txtWeekContractedHours.Name = "txtWeekContractedHours"
    Me.txtWeekContractedHours.Size = New System.Drawing.Size(125, 20)
    Me.txtWeekContractedHours.TabIndex = 15
    '
    'lblWeekContractedHours
    '
    Me.lblWeekContractedHours.AutoSize = True
    Me.lblWeekContractedHours.Location = New System.Drawing.Point(19, 98)
    Me.lblWeekContractedHours.Name = "lblWeekContractedHours"
    Me.lblWeekContractedHours.Size = New System.Drawing.Size(122, 13)
    Me.lblWeekContractedHours.TabIndex = 14
    Me.lblWeekContractedHours.Text = "Week Contracted Hours"
    '
    'lblPayRise
    '
    Me.lblPayRise.AutoSize = True
    Me.lblPayRise.Location = New System.Drawing.Point(19, 72)
    Me.lblPayRise.Name = "lblPayRise"
    Me.lblPayRise.Size = New System.Drawing.Size(49, 13)
    Me.lblPayRise.TabIndex = 12
    Me.lblPayRise.Text = "Pay Rise"
    '
    'txtHourlyRate
    '
    Me.txtHourlyRate.Location = New System.Drawing.Point(210, 43)
    Me.txtHourlyRate.Name = "txtHourlyRate"
    Me.txtHourlyRate.Size = New System.Drawing.Size(125, 20)
    Me.txtHourlyRate.TabIndex = 11
    '
    'lblHourlyRate
    '
    Me.lblHourlyRate.AutoSize = True
    Me.lblHourlyRate.Location = New System.Drawing.Point(19, 46)
    Me.lblHourlyRate.Name = "lblHourlyRate"
    Me.lblHourlyRate.Size = New System.Drawing.Size(63, 13)
    Me.lblHourlyRate.TabIndex = 10
    Me.lblHourlyRate.Text = "Hourly Rate"
    '
    'txtAnnualSalary
    '
    Me.txtAnnualSalary.Location = New System.Drawing.Point(210, 17)
    Me.txtAnnualSalary.Name = "txtAnnualSalary"
    Me.txtAnnualSalary.Size = New System.Drawing.Size(125, 20)
    Me.txtAnnualSalary.TabIndex = 9
    '
    'lblAnnualSalary
    '
    Me.lblAnnualSalary.AutoSize = True
    Me.lblAnnualSalary.Location = New System.Drawing.Point(19, 20)
    Me.lblAnnualSalary.Name = "lblAnnualSalary"
    Me.lblAnnualSalary.Size = New System.Drawing.Size(72, 13)
    Me.lblAnnualSalary.TabIndex = 8
    Me.lblAnnualSalary.Text = "Annual Salary"
    '
    'btnClose
    '
    Me.btnClose.Location = New System.Drawing.Point(688, 390)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(75, 23)
    Me.btnClose.TabIndex = 1
    Me.btnClose.Text = "Close"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'btnUpdate
    '
    Me.btnUpdate.Location = New System.Drawing.Point(607, 390)
    Me.btnUpdate.Name = "btnUpdate"
    Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
    Me.btnUpdate.TabIndex = 2
    Me.btnUpdate.Text = "Update"
    Me.btnUpdate.UseVisualStyleBackColor = True
    '
    'btnDelete
    '
    Me.btnDelete.Location = New System.Drawing.Point(16, 390)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(75, 23)
    Me.btnDelete.TabIndex = 3
    Me.btnDelete.Text = "Delete"
    Me.btnDelete.UseVisualStyleBackColor = True
    '
    'lblUpdatedOn
    '
    Me.lblUpdatedOn.AutoSize = True
    Me.lblUpdatedOn.Location = New System.Drawing.Point(110, 395)
    Me.lblUpdatedOn.Name = "lblUpdatedOn"
    Me.lblUpdatedOn.Size = New System.Drawing.Size(180, 13)
    Me.lblUpdatedOn.TabIndex = 4
    Me.lblUpdatedOn.Text = "Last Updated: 01/12/2023 14:26:32"
    '
    'chkExcludeFromSubmission
    '
    Me.chkExcludeFromSubmission.AutoSize = True
    Me.chkExcludeFromSubmission.Location = New System.Drawing.Point(309, 394)
    Me.chkExcludeFromSubmission.Name = "chkExcludeFromSubmission"
    Me.chkExcludeFromSubmission.Size = New System.Drawing.Size(146, 17)
    Me.chkExcludeFromSubmission.TabIndex = 5
    Me.chkExcludeFromSubmission.Text = "Exclude From Submission"
    Me.chkExcludeFromSubmission.UseVisualStyleBackColor = True
    '
    'ErrProvider
    '
    Me.ErrProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
    Me.ErrProvider.ContainerControl = Me
    '
    'chkVerifiedComplete
    '
    Me.chkVerifiedComplete.AutoSize = True
    Me.chkVerifiedComplete.Location = New System.Drawing.Point(472, 394)
    Me.chkVerifiedComplete.Name = "chkVerifiedComplete"
    Me.chkVerifiedComplete.Size = New System.Drawing.Size(117, 17)
    Me.chkVerifiedComplete.TabIndex = 6
    Me.chkVerifiedComplete.Text = "Verified && Complete"
    Me.chkVerifiedComplete.UseVisualStyleBackColor = True
    '
    'lblNiNumber
    '
    Me.lblNiNumber.AutoSize = True
    Me.lblNiNumber.Location = New System.Drawing.Point(439, 232)
    Me.lblNiNumber.Name = "lblNiNumber"
    Me.lblNiNumber.Size = New System.Drawing.Size(58, 13)
    Me.lblNiNumber.TabIndex = 40
    Me.lblNiNumber.Text = "NI Number"
    '
    'txtNiNumber
    '
    Me.txtNiNumber.Location = New System.Drawing.Point(597, 229)
    Me.txtNiNumber.Name = "txtNiNumber"
    Me.txtNiNumber.ReadOnly = True
    Me.txtNiNumber.Size = New System.Drawing.Size(125, 20)
    Me.txtNiNumber.TabIndex = 41
    '
    'frmStaffData
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(779, 424)
    Me.Controls.Add(Me.chkVerifiedComplete)
    Me.Controls.Add(Me.chkExcludeFromSubmission)
    Me.Controls.Add(Me.lblUpdatedOn)
    Me.Controls.Add(Me.btnDelete)
    Me.Controls.Add(Me.btnUpdate)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.tcFEWEmployeeDetails)
    Me.Name = "frmStaffData"
    Me.Text = "FEW Employee"
    Me.tcFEWEmployeeDetails.ResumeLayout(False)
    Me.tpStaffData.ResumeLayout(False)
    Me.tpStaffData.PerformLayout()
    Me.tpJobRoles.ResumeLayout(False)
    Me.tpJobRoles.PerformLayout()
    Me.gbJobRole5.ResumeLayout(False)
    Me.gbJobRole5.PerformLayout()
    Me.gbJobRole4.ResumeLayout(False)
    Me.gbJobRole4.PerformLayout()
    Me.gbJobRole3.ResumeLayout(False)
    Me.gbJobRole3.PerformLayout()
    Me.gbJobRole2.ResumeLayout(False)
    Me.gbJobRole2.PerformLayout()
    Me.gbJobRole1.ResumeLayout(False)
    Me.gbJobRole1.PerformLayout()
    Me.tpTeacherData.ResumeLayout(False)
    Me.tpTeacherData.PerformLayout()
    Me.tpDFEProgrammes.ResumeLayout(False)
    Me.tpDFEProgrammes.PerformLayout()
    Me.tpMainContract.ResumeLayout(False)
    Me.tpMainContract.PerformLayout()
    CType(Me.ErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents tcFEWEmployeeDetails As TabControl
  Friend WithEvents tpStaffData As TabPage
  Friend WithEvents tpJobRoles As TabPage
  Friend WithEvents tpTeacherData As TabPage
  Friend WithEvents tpDFEProgrammes As TabPage
  Friend WithEvents lblDateOfBirth As Label
  Friend WithEvents lblGender As Label
  Friend WithEvents lblEthnicity As Label
  Friend WithEvents lblDisability As Label
  Friend WithEvents lblLastName As Label
  Friend WithEvents lblFirstName As Label
  Friend WithEvents lblCampusIdentifier As Label
  Friend WithEvents txtHREthnicity As TextBox
  Friend WithEvents txtHRGender As TextBox
  Friend WithEvents txtFirstName As TextBox
  Friend WithEvents txtLastName As TextBox
  Friend WithEvents txtDateOfBirth As TextBox
  Friend WithEvents txtCampusIdentifier As TextBox
  Friend WithEvents cmbDisability As ComboBox
  Friend WithEvents cmbEthnicity As ComboBox
  Friend WithEvents cmbGender As ComboBox
  Friend WithEvents lblFullTimeEquivalent As Label
  Friend WithEvents txtFullTimeEquivalent As TextBox
  Friend WithEvents cmbNumberOfContracts As ComboBox
  Friend WithEvents lblNumberOfContracts As Label
  Friend WithEvents lblEmploymentStartDate As Label
  Friend WithEvents lblCurrentPositionDuration As Label
  Friend WithEvents lblFurtherEducationDuration As Label
  Friend WithEvents dtEmploymentEndDate As DateTimePicker
  Friend WithEvents lblEmploymentEndDate As Label
  Friend WithEvents cmbReasonForLeaving As ComboBox
  Friend WithEvents lblReasonForLeaving As Label
  Friend WithEvents tpMainContract As TabPage
  Friend WithEvents gbJobRole1 As GroupBox
  Friend WithEvents lblRole1 As Label
  Friend WithEvents cmbSubRole1 As ComboBox
  Friend WithEvents lblSubRole1 As Label
  Friend WithEvents cmbRole1 As ComboBox
  Friend WithEvents gbJobRole5 As GroupBox
  Friend WithEvents cmbSubRole5 As ComboBox
  Friend WithEvents lblSubRole5 As Label
  Friend WithEvents cmbRole5 As ComboBox
  Friend WithEvents lblRole5 As Label
  Friend WithEvents gbJobRole4 As GroupBox
  Friend WithEvents cmbSubRole4 As ComboBox
  Friend WithEvents lblSubRole4 As Label
  Friend WithEvents cmbRole4 As ComboBox
  Friend WithEvents lblRole4 As Label
  Friend WithEvents gbJobRole3 As GroupBox
  Friend WithEvents cmbSubRole3 As ComboBox
  Friend WithEvents lblSubRole3 As Label
  Friend WithEvents cmbRole3 As ComboBox
  Friend WithEvents lblRole3 As Label
  Friend WithEvents gbJobRole2 As GroupBox
  Friend WithEvents cmbSubRole2 As ComboBox
  Friend WithEvents lblSubRole2 As Label
  Friend WithEvents cmbRole2 As ComboBox
  Friend WithEvents lblRole2 As Label
  Friend WithEvents mlblJobRole1 As Label
  Friend WithEvents cmbMainSubjectTaught As ComboBox
  Friend WithEvents lblMainSubjectTaught As Label
  Friend WithEvents cmbHighestQualificationTaught As ComboBox
  Friend WithEvents lblHighestQualificationTaught As Label
  Friend WithEvents cmbHighestQualificationEnglish As ComboBox
  Friend WithEvents lblHighestQualificationEnglish As Label
  Friend WithEvents cmbHighestQualificationMaths As ComboBox
  Friend WithEvents lblHighestQualificationMaths As Label
  Friend WithEvents cmbHighestTeachingQualification As ComboBox
  Friend WithEvents lblHighestTeachingQualification As Label
  Friend WithEvents cmbTeacherQualificationFunding As ComboBox
  Friend WithEvents lblTeacherQualificationFunding As Label
  Friend WithEvents cmbTeacherQualificationBeingStudied As ComboBox
  Friend WithEvents lblTeacherQualificationBeingStudied As Label
  Friend WithEvents cmbProfessionalTeachingStatus As ComboBox
  Friend WithEvents lblProfessionalTeachingStatus As Label
  Friend WithEvents cmbCurrentIndustryExperience As ComboBox
  Friend WithEvents lblCurrentIndustryExperience As Label
  Friend WithEvents cmbIndustryExperienceDuration As ComboBox
  Friend WithEvents lblIndustryExperienceDuration As Label
  Friend WithEvents btnRemoveDFEProgramme As Button
  Friend WithEvents btnAddDFEProgramme As Button
  Friend WithEvents lblDFEProgramme As Label
  Friend WithEvents lstDFEProgrammes As ListBox
  Friend WithEvents cmbDFEProgramme As ComboBox
  Friend WithEvents chkPayRise As CheckBox
  Friend WithEvents txtWeekContractedHours As TextBox
  Friend WithEvents lblWeekContractedHours As Label
  Friend WithEvents lblPayRise As Label
  Friend WithEvents txtHourlyRate As TextBox
  Friend WithEvents lblHourlyRate As Label
  Friend WithEvents txtAnnualSalary As TextBox
  Friend WithEvents lblAnnualSalary As Label
  Friend WithEvents txtWeeksAYearContractedToWork As TextBox
  Friend WithEvents lblWeeksAYearContractedToWork As Label
  Friend WithEvents lblContractType As Label
  Friend WithEvents cmbContractType As ComboBox
  Friend WithEvents btnClose As Button
  Friend WithEvents btnUpdate As Button
  Friend WithEvents btnDelete As Button
  Friend WithEvents lblUpdatedOn As Label
  Friend WithEvents chkExcludeFromSubmission As CheckBox
  Friend WithEvents cmbFurtherEducationDuration As ComboBox
  Friend WithEvents cmbCurrentPositionDuration As ComboBox
  Friend WithEvents chkMostSeniorLeader As CheckBox
  Friend WithEvents lblMostSeniorLeader As Label
  Friend WithEvents ErrProvider As ErrorProvider
  Friend WithEvents dtEmploymentStartDate As DateTimePicker
  Friend WithEvents btnRemoveJobRole5 As Button
  Friend WithEvents btnRemoveJobRole4 As Button
  Friend WithEvents btnRemoveJobRole3 As Button
  Friend WithEvents btnRemoveJobRole2 As Button
  Friend WithEvents btnRemoveJobRole1 As Button
  Friend WithEvents chkVerifiedComplete As CheckBox
  Friend WithEvents txtHRDisability As TextBox
  Friend WithEvents cmbMainRole As ComboBox
  Friend WithEvents lblMainRole As Label
  Friend WithEvents txtNiNumber As TextBox
  Friend WithEvents lblNiNumber As Label
End Class
