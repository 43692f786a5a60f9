' Provides a Windows form for viewing and editing one employee's workforce record, keyed by the
' employee id and variation id read from HR globals at load. Load fills every combo box from
' cross-reference code lists, shows read-only HR record fields, then overlays any stored workforce
' data, job roles and DfE programmes. Save writes job roles and DfE programmes first and then the
' main employee record, routing any returned validation error codes to the matching controls
' through ErrMap. Five role slots each pair a role combo with a sub role combo that is repopulated
' whenever its role changes, and the form passes descriptions back to ids through the same code
' lists.
Imports GarraRia

Public Class frmStaffData
  ''' <summary>
  ''' Shared data-access instance, taken from StaffData.Instance at load; every read, save and
  ''' delete on this form goes through it.
  ''' </summary>
  Private _StaffData As StaffData
  Private _XRefEntities As XRefEntities
  ''' <summary>
  ''' Employee being edited; empty or Nothing means no employee is selected, and Load, Delete and
  ''' Update each check for that.
  ''' </summary>
  Private _EmpId As String
  ''' <summary>
  ''' Variation id captured once at load and stamped on saved employee and role records; new DfE
  ''' programmes read it again from HRGlobalVariables instead.
  ''' </summary>
  Private _VariationId As String
  Private _DfeProgrammes As List(Of XRefEntity)
  Private _Genders As List(Of XRefEntity)
  Private _Ethnicities As List(Of XRefEntity)
  Private _HREthnicities As List(Of XRefEntity)
  Private _HRGenders As List(Of XRefEntity)
  Private _HRDisabilities As List(Of XRefEntity)
  Private _Disabilities As List(Of XRefEntity)
  Private _NumberOfContracts As List(Of XRefEntity)
  Private _Roles As List(Of XRefEntity)
  Private _SubRoles As List(Of XRefEntity)
  ''' <summary>
  ''' Maps a role id to the sub role ids allowed under it; FilterSubRoleComboBox reads it to build
  ''' each sub role list.
  ''' </summary>
  Private _JobRoles As Dictionary(Of String, List(Of String))
  Private _CurrentPositionDurations As List(Of XRefEntity)
  Private _FurtherEducationDurations As List(Of XRefEntity)
  Private _ReasonsForLeaving As List(Of XRefEntity)
  Private _ContractTypes As List(Of XRefEntity)
  Private _MainSubjectsTaught As List(Of XRefEntity)
  Private _HighestQualificationsTaught As List(Of XRefEntity)
  Private _HighestQualificationsEnglish As List(Of XRefEntity)
  Private _HighestQualificationsMaths As List(Of XRefEntity)
  Private _HighestTeachingQualifications As List(Of XRefEntity)
  Private _TeacherQualificationsBeingStudied As List(Of XRefEntity)
  Private _TeacherQualificationFundings As List(Of XRefEntity)
  Private _ProfessionalTeachingStatuses As List(Of XRefEntity)
  Private _IndustryExperienceDurations As List(Of XRefEntity)
  Private _CurrentIndustryExperiences As List(Of XRefEntity)
  Const FORM_TITLE As String = "FEW Employee"
  ''' <summary>
  ''' Maps each control that can show a validation error to a comma-separated list of error codes;
  ''' DisplayErrors matches returned codes against these strings.
  ''' </summary>
  Private ErrMap As Dictionary(Of Control, String)

  ''' <summary>
  ''' Loads everything in dependency order: code lists must exist before combos are filled, and
  ''' combos must be filled before stored ids can be turned into selected indexes.
  ''' </summary>
  Private Sub frmStaffData_Load(sender As Object, e As EventArgs) Handles Me.Load
    Try
      ' Opening the form aborts at the first failure and falls to the catch below, which disables
      ' saving.
      CenterToParent()
      Text = FORM_TITLE

      _StaffData = StaffData.Instance
      _XRefEntities = New XRefEntities
      _VariationId = HRGlobalVariables.VARIATION_ID()
      _EmpId = HRGlobalFunctions.EMP_ID()

      'Initialise combo boxes and date time pickers.
      InitialiseCodeLists()
      InitialiseComboBoxes()
      InitialiseDateTimePickers()

      'Display record data
      DisplayHRRecordData()
      ' A missing workforce record leaves the controls blank apart from the HR fields, so the
      ' first save writes a fresh record.
      If _StaffData.EmployeeExists(_EmpId) Then
        DisplayEmployeeData()
        DisplayEmployeeRoles()
        DisplayEmployeeDfeProgrammes()
      End If

      ' Built after the display steps, so an exception above leaves ErrMap unset; saving is
      ' disabled in that case anyway.
      ErrMap = New Dictionary(Of Control, String) From {
        {Me.txtAnnualSalary, "FE001"},
        {Me.txtHourlyRate, "FE001"},
        {Me.txtCampusIdentifier, "FE002"},
        {Me.dtEmploymentEndDate, "FE003"},
        {Me.dtEmploymentStartDate, "FE004"},
        {Me.txtFullTimeEquivalent, "FE005,FE006"},
        {Me.txtWeekContractedHours, "FE008"},
        {Me.txtWeeksAYearContractedToWork, "FE009,FE010"},
        {Me.cmbMainRole, "FE011"},
        {Me.lstDFEProgrammes, "FE012"},
        {Me.txtNiNumber, "FE013"}
      }

    Catch ex As Exception
      ' The catch tells the two failure causes apart: with no employee id the message is generic,
      ' otherwise the exception text (for example the missing HR record message from
      ' DisplayHRRecordData) is shown. Either way the Update button is disabled so nothing
      ' half-loaded can be saved.
      If _EmpId = "" OrElse _EmpId Is Nothing Then
        MsgBox("No employee selected")
        btnUpdate.Enabled = False
      Else
        ' Handle the exception here (e.g., show a friendly error message)
        MsgBox("An error occurred: " & ex.Message)
        btnUpdate.Enabled = False
      End If
    End Try

    ' Forces a repaint of the form once loading has finished, whether or not it succeeded.
    Update()
    
  End Sub

  ''' <summary>
  ''' Deletes the employee's workforce record together with its job roles and DfE programmes, then
  ''' closes the form; No and Cancel both leave everything untouched.
  ''' </summary>
  Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

    ' Display the MessageBox with Yes, No, Cancel options
    Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete this FEW employee record?", "Delete", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

    ' Checked after the prompt, so with no employee the user is asked to confirm and then only
    ' told that no employee is selected.
    If _EmpId = "" OrElse _EmpId Is Nothing Then
      MsgBox("No employee selected")
      Exit Sub
    End If

    ' Check the result and take appropriate action
    If result = DialogResult.Yes Then
      'User chose 'Yes' delete emnployee and all related data from the database tables
      _StaffData.DeleteEmployee(_EmpId)
      ' The three deletes run in sequence with no rollback, so a failure part way leaves the
      ' earlier deletes in place.
      _StaffData.DeleteEmployeeJobRoles(_EmpId)
      _StaffData.DeleteEmployeeDfeProgrammes(_EmpId)
      'Close the form
      Me.Close()
    End If
  End Sub
  
  ''' <summary>
  ''' Saves in a fixed order: roles, then DfE programmes, then the main record, and the main record
  ''' is written only when both earlier steps return True.
  ''' </summary>
  Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
    'Update all emplyee related data to the database tables.
    Dim successDfeProgram As Boolean = True

    If _EmpId = "" OrElse _EmpId Is Nothing Then
      MsgBox("No employee selected")
      Exit Sub
    End If

    Try
      ' Removes error marks from the previous save so only this save's errors remain highlighted.
      ClearErrors()

      'Update employee job roles.
      'Roles are required for all employees.
      If Not UpdateEmployeeRoles() Then
        ' Both helpers return True on every path that returns, so the main record is skipped only
        ' when one of them throws, which lands in the catch below.
        successDfeProgram = False
      End If

      'Update Dfe programmes.
      If Not UpdateEmployeeDfeProgrammes() Then
        successDfeProgram = False
      End If

      'Update employee data.
      If successDfeProgram Then
        Dim errors As List(Of ErrorObject) = UpdateEmployeeData()
        ' Errors here come from UpdateEmployeeData, which has already marked the fields, so the
        ' message only tells the user to look at them.
        If errors.Count > 0 Then
          MsgBox($"Details saved with errors. Relevant fields have been highlighted. Hover over the exclamation marks for further details.", MsgBoxStyle.Information, FORM_TITLE)
        Else
          MsgBox($"Details saved successfully", MsgBoxStyle.Information, FORM_TITLE)
        End If
      End If

    Catch ex As Exception
      ' Handle the exception here (e.g., show a friendly error message)
      MsgBox("An error occurred: " & ex.Message)
    End Try

  End Sub

  Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Removes the selected DfE programme from storage straight away after confirmation, then reloads
  ''' the list from storage rather than editing the list box locally.
  ''' </summary>
  Private Sub btnRemoveDFEProgramme_Click(sender As Object, e As EventArgs) Handles btnRemoveDFEProgramme.Click
    Try
      If lstDFEProgrammes.SelectedItem IsNot Nothing Then
        ' Display the MessageBox with Yes, No, Cancel options
        Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete the selected DFE programme?", "Delete", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        ' Cast before the answer is checked; every item in the list box is a
        ' FEWEmployeeDfeProgramme, since only those are ever added.
        Dim dfeProgramme As FEWEmployeeDfeProgramme = lstDFEProgrammes.SelectedItem

        ' Check the result and take appropriate action
        If result = DialogResult.Yes Then
          ' On a False result the list is not reloaded, so the item stays visible.
          If DeleteEmployeeDfeProgramme(dfeProgramme) Then
            DisplayEmployeeDfeProgrammes()
          End If
        End If
      End If

    Catch ex As Exception
      ' Handle the exception here (e.g., show a friendly error message)
      MsgBox("An error occurred: " & ex.Message)

    End Try
  End Sub

  ''' <summary>
  ''' Adds the programme chosen in the combo and saves the whole programme list at once, so the
  ''' addition is persisted without pressing Update.
  ''' </summary>
  Private Sub btnAddDFEProgramme_Click(sender As Object, e As EventArgs) Handles btnAddDFEProgramme.Click
    Try
      'Add the Dfe program.
      If Not cmbDFEProgramme.SelectedIndex = -1 Then
        Dim description As String = UiHelper.GetSelectedItemString(cmbDFEProgramme)
        ' The combo holds descriptions, so the id is found by matching the description back
        ' against the DfE programme code list.
        Dim id As String = UiHelper.GetIdByDescription(_DfeProgrammes, description)

        ' Each new entry gets a fresh map id from the sequence generator, so adding the same
        ' programme twice yields two entries with distinct map ids.
        Dim programme As New FEWEmployeeDfeProgramme With {
          .variation_id = HRGlobalVariables.VARIATION_ID(),
          .map_id = HRDataFunctions.SEQ_ID("", "EVENT"),
          .emp_id = _EmpId,
          .dfe_prog_id = id,
          .description = description,
          .use_status_id = "A",
          .note_id = "",
          .u_version = "!"
          }
        Dim programmes As New List(Of FEWEmployeeDfeProgramme)
        lstDFEProgrammes.Items.Add(programme)

        ' Clearing the selection stops the same choice from being added again by a second click.
        cmbDFEProgramme.SelectedIndex = -1

        ' Saves every list box entry, old and new, and marks any returned validation errors; its
        ' return value is not checked here.
        UpdateEmployeeDfeProgrammes()
      End If

    Catch ex As Exception
      ' Handle the exception here (e.g., show a friendly error message)
      MsgBox("An error occurred: " & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Closing the calendar switches to the visible date format, so a date picked while the blank
  ''' format was showing appears in the box.
  ''' </summary>
  Private Sub dtEmploymentStartDate_CloseUp(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.CloseUp
    dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
    dtEmploymentStartDate.CustomFormat = "dd/MM/yyyy"
  End Sub

  Private Sub dtEmploymentEndDate_CloseUp(sender As Object, e As EventArgs) Handles dtEmploymentEndDate.CloseUp
    dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
    dtEmploymentEndDate.CustomFormat = "dd/MM/yyyy"
  End Sub

  ''' <summary>
  ''' Keeps the display in step with the check box: unchecked shows a single space, so the box looks
  ''' empty even though the picker still holds a date.
  ''' </summary>
  Private Sub dtEmploymentStartDate_ValueChanged(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.ValueChanged
    Dim picker As DateTimePicker = CType(sender, DateTimePicker)
    If picker.ShowCheckBox Then
      If picker.Checked Then
        picker.Format = DateTimePickerFormat.Custom
        picker.CustomFormat = "dd/MM/yyyy"
      Else
        picker.Format = DateTimePickerFormat.Custom
        ' A single space rather than an empty string is needed, since an empty custom format would
        ' display a default date layout instead of a blank.
        picker.CustomFormat = " "
      End If
    Else
      picker.Format = DateTimePickerFormat.Custom
      picker.CustomFormat = "dd/MM/yyyy"
    End If
  End Sub

  ''' <summary>
  ''' Same rule as the start date handler: unchecked means no end date and the box shows blank.
  ''' </summary>
  Private Sub dtEmploymentEndDate_ValueChanged(sender As Object, e As EventArgs) Handles dtEmploymentEndDate.ValueChanged
    Dim picker As DateTimePicker = CType(sender, DateTimePicker)
    If picker.ShowCheckBox Then
      If picker.Checked Then
        picker.Format = DateTimePickerFormat.Custom
        picker.CustomFormat = "dd/MM/yyyy"
      Else
        picker.Format = DateTimePickerFormat.Custom
        picker.CustomFormat = " "
      End If
    Else
      picker.Format = DateTimePickerFormat.Custom
      picker.CustomFormat = "dd/MM/yyyy"
    End If
  End Sub

  ''' <summary>
  ''' Clearing both combos leaves the role id empty, so UpdateEmployeeRoles drops this slot on the
  ''' next save; the role's index change also triggers FilterSubRoleComboBox with a blank code,
  ''' which does nothing.
  ''' </summary>
  Private Sub btnRemoveJobRole1_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole1.Click
    cmbRole1.SelectedIndex = -1
    cmbSubRole1.SelectedIndex = -1

  End Sub

  Private Sub btnRemoveJobRole2_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole2.Click
    cmbRole2.SelectedIndex = -1
    cmbSubRole2.SelectedIndex = -1

  End Sub

  Private Sub btnRemoveJobRole3_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole3.Click
    cmbRole3.SelectedIndex = -1
    cmbSubRole3.SelectedIndex = -1

  End Sub

  Private Sub btnRemoveJobRole4_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole4.Click
    cmbRole4.SelectedIndex = -1
    cmbSubRole4.SelectedIndex = -1

  End Sub

  Private Sub btnRemoveJobRole5_Click(sender As Object, e As EventArgs) Handles btnRemoveJobRole5.Click
    cmbRole5.SelectedIndex = -1
    cmbSubRole5.SelectedIndex = -1

  End Sub

#Region "Initialise Form"
  'Initialise controls.
  Private Sub InitialiseCodeLists()
    'Retrieve all code lists.
    _DfeProgrammes = _XRefEntities.GetDfeProgrammes()
    _Genders = _XRefEntities.GetGenders()
    _Ethnicities = _XRefEntities.GetEthnicities()
    _HRGenders = _XRefEntities.GetHRGenders()
    _HRDisabilities = _XRefEntities.GetHRDisabilities()
    _HREthnicities = _XRefEntities.GetHREthnicities()
    _Disabilities = _XRefEntities.GetDisabilities()
    _NumberOfContracts = _XRefEntities.GetNumberOfContracts()
    _Roles = _XRefEntities.GetRoles()
    _SubRoles = _XRefEntities.GetSubRoles()
    ' Role-to-sub-role map used to restrict each sub role combo; the sub role combos themselves
    ' are not filled here.
    _JobRoles = _XRefEntities.GetJobRoles()
    _CurrentPositionDurations = _XRefEntities.GetCurrentPositionDurations()
    _FurtherEducationDurations = _XRefEntities.GetFurtherEducationDurations()
    _ReasonsForLeaving = _XRefEntities.GetReasonsForLeaving()
    _ContractTypes = _XRefEntities.GetContractTypes()
    _MainSubjectsTaught = _XRefEntities.GetMainSubjectsTaught()
    _HighestQualificationsTaught = _XRefEntities.GetHighestQualificationsTaught()
    _HighestQualificationsEnglish = _XRefEntities.GetHighestQualificationsEnglish()
    _HighestQualificationsMaths = _XRefEntities.GetHighestQualificationsMaths()
    _HighestTeachingQualifications = _XRefEntities.GetHighestTeachingQualifications()
    _TeacherQualificationsBeingStudied = _XRefEntities.GetTeacherQualificationsBeingStudied()
    _TeacherQualificationFundings = _XRefEntities.GetTeacherQualificationFundings()
    _ProfessionalTeachingStatuses = _XRefEntities.GetProfessionalTeachingStatuses()
    _IndustryExperienceDurations = _XRefEntities.GetIndustryExperienceDurations()
    _CurrentIndustryExperiences = _XRefEntities.GetCurrentIndustryExperiences()

  End Sub

  ''' <summary>
  ''' Fills each combo from its code list; all five role combos share one list, and the main role
  ''' combo is filled from the sub role list rather than the role list.
  ''' </summary>
  Private Sub InitialiseComboBoxes()
    'Initialise combo boxes.
    UiHelper.InitialiseComboBox(cmbDFEProgramme, _DfeProgrammes, False)
    UiHelper.InitialiseComboBox(cmbGender, _Genders)
    UiHelper.InitialiseComboBox(cmbEthnicity, _Ethnicities)
    UiHelper.InitialiseComboBox(cmbDisability, _Disabilities)
    UiHelper.InitialiseComboBox(cmbMainRole, _SubRoles)
    UiHelper.InitialiseComboBox(cmbNumberOfContracts, _NumberOfContracts)
    UiHelper.InitialiseComboBox(cmbRole1, _Roles)
    UiHelper.InitialiseComboBox(cmbRole2, _Roles)
    UiHelper.InitialiseComboBox(cmbRole3, _Roles)
    UiHelper.InitialiseComboBox(cmbRole4, _Roles)
    UiHelper.InitialiseComboBox(cmbRole5, _Roles)
    UiHelper.InitialiseComboBox(cmbCurrentPositionDuration, _CurrentPositionDurations)
    UiHelper.InitialiseComboBox(cmbFurtherEducationDuration, _FurtherEducationDurations)
    UiHelper.InitialiseComboBox(cmbReasonForLeaving, _ReasonsForLeaving)
    UiHelper.InitialiseComboBox(cmbContractType, _ContractTypes)
    UiHelper.InitialiseComboBox(cmbMainSubjectTaught, _MainSubjectsTaught)
    UiHelper.InitialiseComboBox(cmbHighestQualificationTaught, _HighestQualificationsTaught)
    UiHelper.InitialiseComboBox(cmbHighestTeachingQualification, _HighestTeachingQualifications)
    UiHelper.InitialiseComboBox(cmbTeacherQualificationFunding, _TeacherQualificationFundings)
    UiHelper.InitialiseComboBox(cmbProfessionalTeachingStatus, _ProfessionalTeachingStatuses)
    UiHelper.InitialiseComboBox(cmbIndustryExperienceDuration, _IndustryExperienceDurations)
    UiHelper.InitialiseComboBox(cmbCurrentIndustryExperience, _CurrentIndustryExperiences)
    UiHelper.InitialiseComboBox(cmbHighestQualificationEnglish, _HighestQualificationsEnglish)
    UiHelper.InitialiseComboBox(cmbHighestQualificationMaths, _HighestQualificationsMaths)
    UiHelper.InitialiseComboBox(cmbTeacherQualificationBeingStudied, _TeacherQualificationsBeingStudied)

  End Sub

  ''' <summary>
  ''' Starts both pickers unchecked and blank, so an employee with no stored dates saves empty date
  ''' values unless the user ticks the box.
  ''' </summary>
  Private Sub InitialiseDateTimePickers()
    'Initialise Date pickers.
    dtEmploymentStartDate.ShowCheckBox = True
    dtEmploymentStartDate.Checked = False
    ' Today's date is passed through the standard date formatter before conversion so the picker
    ' starts on today even though nothing is shown.
    dtEmploymentStartDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(DateTime.Now.ToString("yyyy/MM/dd")))
    ' Format is applied after Value so that any format the ValueChanged handler set during the
    ' assignment is replaced by the blank one.
    dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
    dtEmploymentStartDate.CustomFormat = " "
    ' Repeated after the Value and format assignments so the picker ends unchecked whatever those
    ' assignments did to it.
    dtEmploymentStartDate.Checked = False

    dtEmploymentEndDate.ShowCheckBox = True
    dtEmploymentEndDate.Checked = False
    dtEmploymentEndDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(DateTime.Now.ToString("yyyy/MM/dd")))
    dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
    dtEmploymentEndDate.CustomFormat = " "
    dtEmploymentEndDate.Checked = False
  End Sub
#End Region

#Region "General Form related methods"
  'Filter sub role combo based on selected role.
  Private Sub FilterSubRoleComboBox(code As String, i As Integer)

    ' Spaces are removed before the test, so a code of "   " counts as blank.
    If Replace(code, " ", "") <> "" Then
      Select Case i
        Case 1
          cmbSubRole1.Items.Clear()
          ' Clearing items and text first drops any sub role chosen under the previous role, so a
          ' stale pairing cannot be saved.
          cmbSubRole1.Text = ""

          ' The leading empty item lets the user choose no sub role while a role is set.
          cmbSubRole1.Items.Add("")
          For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
            'Select sub roles associated with the selected role.
            If kvp.Key = code Then
              'Populate sub role combo box.
              For Each subRole As String In kvp.Value
                ' _JobRoles holds sub role ids, so each is turned into the description shown in
                ' the combo; UpdateEmployeeRoles maps it back to an id on save.
                cmbSubRole1.Items.Add(UiHelper.GetDescriptionById(_SubRoles, subRole))
              Next
            End If
          Next

        Case 2
          cmbSubRole2.Items.Clear()
          cmbSubRole2.Text = ""

          cmbSubRole2.Items.Add("")
          For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
            'Select sub roles associated with the selected role.
            If kvp.Key = code Then
              'Populate sub role combo box.
              For Each subRole As String In kvp.Value
                cmbSubRole2.Items.Add(UiHelper.GetDescriptionById(_SubRoles, subRole))
              Next
            End If
          Next

        Case 3
          cmbSubRole3.Items.Clear()
          cmbSubRole3.Text = ""

          cmbSubRole3.Items.Add("")
          For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
            'Select sub roles associated with the selected role.
            If kvp.Key = code Then
              'Populate sub role combo box.
              For Each subRole As String In kvp.Value
                cmbSubRole3.Items.Add(UiHelper.GetDescriptionById(_SubRoles, subRole))
              Next
            End If
          Next

        Case 4
          cmbSubRole4.Items.Clear()
          cmbSubRole4.Text = ""

          cmbSubRole4.Items.Add("")
          For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
            'Select sub roles associated with the selected role.
            If kvp.Key = code Then
              'Populate sub role combo box.
              For Each subRole As String In kvp.Value
                cmbSubRole4.Items.Add(UiHelper.GetDescriptionById(_SubRoles, subRole))
              Next
            End If
          Next

        Case 5
          cmbSubRole5.Items.Clear()
          cmbSubRole5.Text = ""

          cmbSubRole5.Items.Add("")
          For Each kvp As KeyValuePair(Of String, List(Of String)) In _JobRoles
            'Select sub roles associated with the selected role.
            If kvp.Key = code Then
              'Populate sub role combo box.
              For Each subRole As String In kvp.Value
                cmbSubRole5.Items.Add(UiHelper.GetDescriptionById(_SubRoles, subRole))
              Next
            End If
          Next

        Case Else
          Exit Sub

      End Select
    End If


  End Sub
  
  'Display HR record data.
  Private Sub DisplayHRRecordData()
    Dim hrRecord As HRRecordEmployee
    hrRecord = _StaffData.GetHRRecord(_EmpId)

    If hrRecord Is Nothing Then
      Throw New Exception(String.Format("HR record for employee {0} not found", _EmpId))
    End If

    txtFirstName.Text = Trim(hrRecord.forename)
    txtLastName.Text = Trim(hrRecord.surname)
    txtDateOfBirth.Text = Trim(hrRecord.date_birth_formatted)
    ' Each HR code is shown as "code - description", trimmed; for example a sex_id of "X " appears
    ' as "X - " followed by its description from the HR gender list. A null or empty code shows an
    ' empty box.
    txtHRGender.Text = If(hrRecord.sex_id Is Nothing OrElse hrRecord.sex_id = "", "", Trim(hrRecord.sex_id) & " - " & UiHelper.GetDescriptionById(_HRGenders, Trim(hrRecord.sex_id)))
    txtHREthnicity.Text = If(hrRecord.eth_orig_id Is Nothing OrElse hrRecord.eth_orig_id = "", "", Trim(hrRecord.eth_orig_id) & " - " & UiHelper.GetDescriptionById(_HREthnicities, Trim(hrRecord.eth_orig_id)))
    txtHRDisability.Text = If(hrRecord.disability_id Is Nothing OrElse hrRecord.disability_id = "", "", Trim(hrRecord.disability_id) & " - " & UiHelper.GetDescriptionById(_HRDisabilities, Trim(hrRecord.disability_id)))
    txtNiNumber.Text = Trim(hrRecord.ni_number)

  End Sub

  'Display employee data.
  Private Sub DisplayEmployeeData()
    Dim employee As FEWEmployee
    employee = _StaffData.GetEmployee(_EmpId)

    ' Set the selected value for a ComboBox
    cmbGender.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbGender, employee.gen_id, _Genders)
    cmbEthnicity.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbEthnicity, employee.ethn_id, _Ethnicities)
    cmbDisability.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbDisability, employee.disability, _Disabilities)
    cmbMainRole.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbMainRole, employee.main_role, _SubRoles)
    cmbReasonForLeaving.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbReasonForLeaving, employee.reason_leave, _ReasonsForLeaving)
    cmbMainSubjectTaught.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbMainSubjectTaught, employee.main_subject_taught, _MainSubjectsTaught)
    cmbHighestQualificationTaught.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbHighestQualificationTaught, employee.highest_qual_taught, _HighestQualificationsTaught)
    cmbHighestQualificationEnglish.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbHighestQualificationEnglish, employee.highest_qual_eng, _HighestQualificationsEnglish)
    cmbHighestQualificationMaths.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbHighestQualificationMaths, employee.highest_qual_maths, _HighestQualificationsMaths)
    cmbHighestTeachingQualification.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbHighestTeachingQualification, employee.highest_teaching_qual, _HighestTeachingQualifications)
    cmbTeacherQualificationBeingStudied.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbTeacherQualificationBeingStudied, employee.teacher_qual_studied, _TeacherQualificationsBeingStudied)
    cmbTeacherQualificationFunding.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbTeacherQualificationFunding, employee.teacher_qual_fund, _TeacherQualificationFundings)
    cmbProfessionalTeachingStatus.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbProfessionalTeachingStatus, employee.prof_teaching_status, _ProfessionalTeachingStatuses)
    cmbIndustryExperienceDuration.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbIndustryExperienceDuration, employee.industry_exp_duration, _IndustryExperienceDurations)
    cmbCurrentIndustryExperience.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbCurrentIndustryExperience, employee.curr_industry_exp, _CurrentIndustryExperiences)
    cmbContractType.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbContractType, employee.con_type, _ContractTypes)
    cmbCurrentPositionDuration.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbCurrentPositionDuration, employee.curr_pos_dur, _CurrentPositionDurations)
    cmbFurtherEducationDuration.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbFurtherEducationDuration, employee.fur_edu_dur, _FurtherEducationDurations)
    cmbNumberOfContracts.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbNumberOfContracts, employee.number_contracts, _NumberOfContracts)

    txtCampusIdentifier.Text = Trim(employee.campus_id)
    txtAnnualSalary.Text = Trim(employee.salary)
    txtHourlyRate.Text = Trim(employee.rate)
    txtFullTimeEquivalent.Text = Trim(employee.fte)
    txtWeekContractedHours.Text = Trim(employee.week_con_hours)
    txtWeeksAYearContractedToWork.Text = Trim(employee.weeks_year_con_work)

    ' An empty result from the standard date formatter means no start date is stored, which leaves
    ' the picker blank and unchecked so the save writes an empty date.
    If Not DateHelper.FormatDateStandard(employee.emp_start_date_formatted) = "" Then
      dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
      dtEmploymentStartDate.CustomFormat = "dd/MM/yyyy"
      ' Value is assigned after the format so the date is displayed, and Checked is set last so
      ' the save reads this date back.
      dtEmploymentStartDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(employee.emp_start_date_formatted))
      dtEmploymentStartDate.Checked = True
    Else
      dtEmploymentStartDate.Format = DateTimePickerFormat.Custom
      dtEmploymentStartDate.CustomFormat = " "
      dtEmploymentStartDate.Checked = False
    End If

    If Not DateHelper.FormatDateStandard(employee.emp_end_date_formatted) = "" Then
      dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
      dtEmploymentEndDate.CustomFormat = "dd/MM/yyyy"
      dtEmploymentEndDate.Value = Convert.ToDateTime(DateHelper.FormatDateStandard(employee.emp_end_date_formatted))
      dtEmploymentEndDate.Checked = True
    Else
      dtEmploymentEndDate.Format = DateTimePickerFormat.Custom
      dtEmploymentEndDate.CustomFormat = " "
      dtEmploymentEndDate.Checked = False
    End If

    ' Shows the stored last-update time in UK date-time format; UpdateEmployeeData refreshes it
    ' after each save.
    lblUpdatedOn.Text = "Last Updated: " & DateHelper.FormatDateTimeUk(employee.updated_on_formatted)

    ' The stored flag values are turned into check states by DbHelper; UpdateEmployeeData writes
    ' them back as "1"/"2" for the first two and "1"/"0" for the last two.
    chkMostSeniorLeader.Checked = DbHelper.GetCheckedState(employee.most_senior_role)
    chkPayRise.Checked = DbHelper.GetCheckedState(employee.pay_rise)
    chkExcludeFromSubmission.Checked = DbHelper.GetCheckedState(employee.exclude_submission)
    chkVerifiedComplete.Checked = DbHelper.GetCheckedState(employee.completion_status)

  End Sub

  'Display employee job roles.
  Private Sub DisplayEmployeeRoles()
    Dim employeeJobRoles As List(Of FEWEmployeeRole)
    employeeJobRoles = _StaffData.GetEmployeeJobRoles(_EmpId)

    Dim i As Integer = 1
    For Each employeeJobRole As FEWEmployeeRole In employeeJobRoles
      'Select and enforce correct list item in role and sub role combo boxes.
      Select Case i
        Case 1
          ' The role is selected before the sub role because selecting it fires
          ' SelectedIndexChanged, which rebuilds the sub role list; selecting the sub role first
          ' would be wiped out.
          cmbRole1.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbRole1, employeeJobRole.role_id, _Roles)
          ' The stored map id is kept in Tag so UpdateEmployeeRoles can reuse it when writing the
          ' role back.
          cmbRole1.Tag = employeeJobRole.map_id

          cmbSubRole1.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbSubRole1, employeeJobRole.subrole_id, _SubRoles)
          cmbSubRole1.Tag = employeeJobRole.map_id

        Case 2
          cmbRole2.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbRole2, employeeJobRole.role_id, _Roles)
          cmbRole2.Tag = employeeJobRole.map_id

          cmbSubRole2.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbSubRole2, employeeJobRole.subrole_id, _SubRoles)
          cmbSubRole2.Tag = employeeJobRole.map_id

        Case 3
          cmbRole3.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbRole3, employeeJobRole.role_id, _Roles)
          cmbRole3.Tag = employeeJobRole.map_id

          cmbSubRole3.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbSubRole3, employeeJobRole.subrole_id, _SubRoles)
          cmbSubRole3.Tag = employeeJobRole.map_id

        Case 4
          cmbRole4.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbRole4, employeeJobRole.role_id, _Roles)
          cmbRole4.Tag = employeeJobRole.map_id

          cmbSubRole4.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbSubRole4, employeeJobRole.subrole_id, _SubRoles)
          cmbSubRole4.Tag = employeeJobRole.map_id

        Case 5
          cmbRole5.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbRole5, employeeJobRole.role_id, _Roles)
          cmbRole5.Tag = employeeJobRole.map_id

          cmbSubRole5.SelectedIndex = UiHelper.GetComboBoxSelectedItem(cmbSubRole5, employeeJobRole.subrole_id, _SubRoles)
          cmbSubRole5.Tag = employeeJobRole.map_id

      End Select
      
      i += 1
    Next

  End Sub

  'Display employee Dfe programmes.
  Private Sub DisplayEmployeeDfeProgrammes()
    Dim employeeDfeProgrammes As List(Of FEWEmployeeDfeProgramme)

    employeeDfeProgrammes = _StaffData.GetEmployeeDfeProgrammes(_EmpId)

    lstDFEProgrammes.Items.Clear()
    For Each employeeDfeProgramme As FEWEmployeeDfeProgramme In employeeDfeProgrammes
      lstDFEProgrammes.Items.Add(employeeDfeProgramme)
    Next

  End Sub

  'Update employee data.
  Private Function UpdateEmployeeData() As List(Of ErrorObject)
    Try
      Dim employee As New FEWEmployee
      employee.variation_id = _VariationId
      employee.emp_id = _EmpId
      ' Each combo's chosen description is mapped back to its id through the list that filled it,
      ' so an unselected combo yields whatever the lookup returns for no selection.
      employee.u_version = "!"

      employee.campus_id = txtCampusIdentifier.Text
      employee.disability = UiHelper.GetIdByDescription(_Disabilities, UiHelper.GetSelectedItemString(cmbDisability))
      employee.role = ""
      employee.main_role = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbMainRole))
      ' This flag and pay_rise are stored as "1" when ticked and "2" when not, unlike the exclude
      ' and completion flags below, which use "1" and "0".
      employee.most_senior_role = If(chkMostSeniorLeader.Checked, "1", "2")
      employee.fte = txtFullTimeEquivalent.Text
      employee.main_subject_taught = UiHelper.GetIdByDescription(_MainSubjectsTaught, UiHelper.GetSelectedItemString(cmbMainSubjectTaught))
      employee.highest_qual_taught = UiHelper.GetIdByDescription(_HighestQualificationsTaught, UiHelper.GetSelectedItemString(cmbHighestQualificationTaught))
      employee.highest_qual_eng = UiHelper.GetIdByDescription(_HighestQualificationsEnglish, UiHelper.GetSelectedItemString(cmbHighestQualificationEnglish))
      employee.highest_qual_maths = UiHelper.GetIdByDescription(_HighestQualificationsMaths, UiHelper.GetSelectedItemString(cmbHighestQualificationMaths))
      employee.highest_teaching_qual = UiHelper.GetIdByDescription(_HighestTeachingQualifications, UiHelper.GetSelectedItemString(cmbHighestTeachingQualification))
      employee.teacher_qual_studied = UiHelper.GetIdByDescription(_TeacherQualificationsBeingStudied, UiHelper.GetSelectedItemString(cmbTeacherQualificationBeingStudied))
      employee.teacher_qual_fund = UiHelper.GetIdByDescription(_TeacherQualificationFundings, UiHelper.GetSelectedItemString(cmbTeacherQualificationFunding))
      employee.prof_teaching_status = UiHelper.GetIdByDescription(_ProfessionalTeachingStatuses, UiHelper.GetSelectedItemString(cmbProfessionalTeachingStatus))
      employee.industry_exp_duration = UiHelper.GetIdByDescription(_IndustryExperienceDurations, UiHelper.GetSelectedItemString(cmbIndustryExperienceDuration))
      employee.curr_industry_exp = UiHelper.GetIdByDescription(_CurrentIndustryExperiences, UiHelper.GetSelectedItemString(cmbCurrentIndustryExperience))
      employee.number_contracts = UiHelper.GetIdByDescription(_NumberOfContracts, UiHelper.GetSelectedItemString(cmbNumberOfContracts))
      employee.salary = txtAnnualSalary.Text
      employee.rate = txtHourlyRate.Text
      employee.week_con_hours = txtWeekContractedHours.Text
      employee.weeks_year_con_work = txtWeeksAYearContractedToWork.Text
      employee.con_type = UiHelper.GetIdByDescription(_ContractTypes, UiHelper.GetSelectedItemString(cmbContractType))
      ' A date is written only when its picker is ticked; otherwise an empty string is stored,
      ' matching how DisplayEmployeeData treats an empty date.
      employee.emp_start_date = If(dtEmploymentStartDate.Checked, DateHelper.FormatDateStandard(dtEmploymentStartDate.Value.ToString()), "")
      employee.curr_pos_dur = UiHelper.GetIdByDescription(_CurrentPositionDurations, UiHelper.GetSelectedItemString(cmbCurrentPositionDuration))
      employee.fur_edu_dur = UiHelper.GetIdByDescription(_FurtherEducationDurations, UiHelper.GetSelectedItemString(cmbFurtherEducationDuration))
      employee.emp_end_date = If(dtEmploymentEndDate.Checked, DateHelper.FormatDateStandard(dtEmploymentEndDate.Value.ToString()), "")
      employee.reason_leave = UiHelper.GetIdByDescription(_ReasonsForLeaving, UiHelper.GetSelectedItemString(cmbReasonForLeaving))
      employee.pay_rise = If(chkPayRise.Checked, "1", "2")
      employee.gen_id = UiHelper.GetIdByDescription(_Genders, UiHelper.GetSelectedItemString(cmbGender))
      employee.ethn_id = UiHelper.GetIdByDescription(_Ethnicities, UiHelper.GetSelectedItemString(cmbEthnicity))
      ' The current time is stamped as the update time and reused below for the label, so the
      ' label shows the moment of this save even if it returned errors.
      employee.updated_on = DateHelper.FormatDateTimeStandard(DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
      employee.exclude_submission = If(chkExcludeFromSubmission.Checked, "1", "0")
      employee.completion_status = If(chkVerifiedComplete.Checked, "1", "0")
      employee.ni_number = txtNiNumber.Text

      ' Errors do not stop the save from returning; they are marked on their controls and passed
      ' back to btnUpdate_Click for the final message.
      Dim errors = _StaffData.UpdateEmployee(employee)

      'Display errors if any.
      If errors.Count > 0 Then
        DisplayErrors(errors)
      End If

      lblUpdatedOn.Text = "Last Updated: " & DateHelper.FormatDateTimeUk(employee.updated_on)

      Return errors

    Catch ex As Exception
      ' Rethrown unchanged so btnUpdate_Click's handler shows the message.
      Throw
    End Try

  End Function
  'Update employee roles.
  Private Function UpdateEmployeeRoles() As Boolean

    ' Tag holds the map id set by DisplayEmployeeRoles; a slot filled for the first time has no
    ' Tag, so its map id is Nothing.
    Dim mapId As String = cmbRole1.Tag
    Dim roleId As String = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole1))
    Dim subRoleId As String = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole1))
    Dim empJobRole1 As FEWEmployeeRole = Nothing

    ' A slot with no role is skipped even when a sub role is selected, so a sub role is never
    ' saved on its own.
    If Not roleId = "" Then
      empJobRole1 = New FEWEmployeeRole
      empJobRole1.map_id = mapId
      empJobRole1.variation_id = _VariationId
      empJobRole1.emp_id = _EmpId
      empJobRole1.u_version = "!"
      empJobRole1.role_id = roleId
      empJobRole1.subrole_id = subRoleId
    End If

    mapId = cmbRole2.Tag
    roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole2))
    subRoleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole2))
    Dim empJobRole2 As FEWEmployeeRole = Nothing

    If Not roleId = "" Then
      empJobRole2 = New FEWEmployeeRole
      empJobRole2.map_id = mapId
      empJobRole2.variation_id = _VariationId
      empJobRole2.emp_id = _EmpId
      empJobRole2.u_version = "!"
      empJobRole2.role_id = roleId
      empJobRole2.subrole_id = subRoleId
    End If

    mapId = cmbRole3.Tag
    roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole3))
    subRoleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole3))
    Dim empJobRole3 As FEWEmployeeRole = Nothing

    If Not roleId = "" Then
      empJobRole3 = New FEWEmployeeRole
      empJobRole3.map_id = mapId
      empJobRole3.variation_id = _VariationId
      empJobRole3.emp_id = _EmpId
      empJobRole3.u_version = "!"
      empJobRole3.role_id = roleId
      empJobRole3.subrole_id = subRoleId
    End If

    mapId = cmbRole4.Tag
    roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole4))
    subRoleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole4))
    Dim empJobRole4 As FEWEmployeeRole = Nothing

    If Not roleId = "" Then
      empJobRole4 = New FEWEmployeeRole
      empJobRole4.map_id = mapId
      empJobRole4.variation_id = _VariationId
      empJobRole4.emp_id = _EmpId
      empJobRole4.u_version = "!"
      empJobRole4.role_id = roleId
      empJobRole4.subrole_id = subRoleId
    End If

    mapId = cmbRole5.Tag
    roleId = UiHelper.GetIdByDescription(_Roles, UiHelper.GetSelectedItemString(cmbRole5))
    subRoleId = UiHelper.GetIdByDescription(_SubRoles, UiHelper.GetSelectedItemString(cmbSubRole5))
    Dim empJobRole5 As FEWEmployeeRole = Nothing

    If Not roleId = "" Then
      empJobRole5 = New FEWEmployeeRole
      empJobRole5.map_id = mapId
      empJobRole5.variation_id = _VariationId
      empJobRole5.emp_id = _EmpId
      empJobRole5.u_version = "!"
      empJobRole5.role_id = roleId
      empJobRole5.subrole_id = subRoleId
    End If

    'Add job roles to list and update job roles.
    Dim employeeJobRoles As List(Of FEWEmployeeRole) = New List(Of FEWEmployeeRole)
    If Not empJobRole1 Is Nothing Then
      employeeJobRoles.Add(empJobRole1)
    End If

    If Not empJobRole2 Is Nothing Then
      employeeJobRoles.Add(empJobRole2)
    End If

    If Not empJobRole3 Is Nothing Then
      employeeJobRoles.Add(empJobRole3)
    End If

    If Not empJobRole4 Is Nothing Then
      employeeJobRoles.Add(empJobRole4)
    End If

    If Not empJobRole5 Is Nothing Then
      employeeJobRoles.Add(empJobRole5)
    End If

    'Update employee job roles.
    _StaffData.DeleteEmployeeJobRoles(_EmpId)

    If employeeJobRoles.Count > 0 Then
      _StaffData.UpdateEmployeeJobRoles(employeeJobRoles)
    End If

    Return True

  End Function

  'Update employee Dfe programmes.
  Private Function UpdateEmployeeDfeProgrammes() As Boolean

    Try
      Dim empDfeProg As New Tuple(Of String, List(Of FEWEmployeeDfeProgramme))(_EmpId, New List(Of FEWEmployeeDfeProgramme))

      'Add DfE programmes to list and update DfE programmes.
      If lstDFEProgrammes.Items.Count > 0 Then
        For Each item As Object In lstDFEProgrammes.Items
          ' Every list box item must be a FEWEmployeeDfeProgramme or this cast throws.
          Dim dfeProgramme As FEWEmployeeDfeProgramme = CType(item, FEWEmployeeDfeProgramme)
          empDfeProg.Item2.Add(dfeProgramme)
        Next
      End If

      'Update DfE programmes.
      Dim errors = _StaffData.UpdateEmployeeDfeProgrammes(_EmpId, empDfeProg)
      'Display errors if any.
      If errors.Count > 0 Then
        DisplayErrors(errors)
      End If


      ' Errors are shown but do not change the result, so this returns True whenever no exception
      ' occurs.
      Return True

    Catch ex As Exception
      ' Rethrown so the calling click handler shows the message.
      Throw
    End Try
  End Function

  'Delete employee Dfe programme.
  Private Function DeleteEmployeeDfeProgramme(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean
    Return _StaffData.DeleteEmployeeDfeProgramme(dfeProgramme)

  End Function

  'Route and display validation errors if any..
  Private Sub DisplayErrors(errors As List(Of ErrorObject))

    If errors.Count > 0 Then
      For Each err As ErrorObject In errors
        For Each kvp As KeyValuePair(Of Control, String) In ErrMap
          ' Errors with an empty code are skipped, since every code string would contain an empty
          ' string and the error would mark every control.
          If Not err.Code = "" Then
            If kvp.Value.Contains(err.Code) Then
              ErrProvider.SetError(kvp.Key, err.Description)
            End If
          End If
        Next
      Next
    End If

  End Sub

  Private Sub ClearErrors()
    ErrProvider.Clear()
  End Sub
#End Region


#Region "Combo box item selected events"
  ''' <summary>
  ''' Each role combo change maps the chosen description to its role id and rebuilds the matching
  ''' sub role combo; this also runs when DisplayEmployeeRoles sets a stored role.
  ''' </summary>
  Private Sub cmbRole1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole1.SelectedIndexChanged
    FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, (UiHelper.GetSelectedItemString(cmbRole1))), 1)

  End Sub

  Private Sub cmbRole2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole2.SelectedIndexChanged
    FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, (UiHelper.GetSelectedItemString(cmbRole2))), 2)

  End Sub

  Private Sub cmbRole3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole3.SelectedIndexChanged
    FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, (UiHelper.GetSelectedItemString(cmbRole3))), 3)

  End Sub

  Private Sub cmbRole4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole4.SelectedIndexChanged
    FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, (UiHelper.GetSelectedItemString(cmbRole4))), 4)

  End Sub

  Private Sub cmbRole5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRole5.SelectedIndexChanged
    FilterSubRoleComboBox(UiHelper.GetIdByDescription(_Roles, (UiHelper.GetSelectedItemString(cmbRole5))), 5)

  End Sub
#End Region

End Class
