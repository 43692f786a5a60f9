Imports GarraRia

''' <summary>
''' Reads and writes the FE workforce return of one employee in the current company: the FE details
''' (PNLEMPFEW), job roles (PNLFEWEMPROLMAP) and DfE programmes (PNLFEWEMPDFEMAP).
''' </summary>
Public Class StaffData
  ''' <summary>
  ''' A single shared instance; every method reads the company from HRGlobalVariables.VARIATION_ID()
  ''' or from the objects passed in.
  ''' </summary>
  Public Shared ReadOnly Property Instance As New StaffData

  ''' <summary>
  ''' The PNLEMPFEW columns after VARIATION_ID and EMP_ID. GetEmployee and UpdateEmployee map each
  ''' name, lower-cased, to a FEWEmployee property through CallByName (MOST_SENIOR_ROLE to
  ''' most_senior_role), so a name added here needs a property of that name. The insert builds its
  ''' column list and its markers from this same array, so with these 33 names it has 35 markers and
  ''' the values stay aligned with their columns.
  ''' </summary>
  Private Shared ReadOnly EmployeeFields As String() = {"U_VERSION", "CAMPUS_ID", "DISABILITY", "MAIN_ROLE", "MOST_SENIOR_ROLE", "FTE", "MAIN_SUBJECT_TAUGHT", "HIGHEST_QUAL_TAUGHT", "HIGHEST_QUAL_ENG", "HIGHEST_QUAL_MATHS", "HIGHEST_TEACHING_QUAL", "TEACHER_QUAL_STUDIED", "TEACHER_QUAL_FUND", "PROF_TEACHING_STATUS", "INDUSTRY_EXP_DURATION", "CURR_INDUSTRY_EXP", "NUMBER_CONTRACTS", "SALARY", "RATE", "WEEK_CON_HOURS", "CON_TYPE", "EMP_START_DATE", "CURR_POS_DUR", "FUR_EDU_DUR", "EMP_END_DATE", "REASON_LEAVE", "PAY_RISE", "GEN_ID", "ETHN_ID", "UPDATED_ON", "WEEKS_YEAR_CON_WORK", "EXCLUDE_SUBMISSION", "COMPLETION_STATUS"}

  Private Shared Function Run(strSQL As String, ParamArray values() As Object) As ADODB.Recordset
    ' Every statement of this class goes through here, with the ? markers filled from values in
    ' order.
    Return HRDataFunctions.gfncExecute(strSQL, "", values)
  End Function

  Private Shared Function Text(rs As ADODB.Recordset, field As String) As String
    Return HRDataFunctions.gfncGetValue(rs.Fields(field)).ToString
  End Function

  ' An empty value is written as Null.
  Private Shared Function Value(s As String) As Object
    ' Whitespace alone also counts as empty; anything else is stored trimmed, so " 12 " is written
    ' as "12".
    Return If(Trim(s) = "", Nothing, CObj(Trim(s)))
  End Function

  Public Function EmployeeExists(empId As String) As Boolean
    Return Not Run("select EMP_ID from PNLEMPFEW where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId).EOF
  End Function

  Public Function GetHRRecord(empId As String) As HRRecordEmployee
    Dim rs = Run("select FORENAME, SURNAME, DATE_BIRTH, SEX_ID, ETH_ORIG_ID, DISABILITY_ID, NI_NUMBER from PNLEMPMST where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
    ' Nothing when the employee has no PNLEMPMST row; frmStaffChecks then shows a blank name.
    If rs.EOF Then Return Nothing
    Return New HRRecordEmployee With {.forename = Text(rs, "FORENAME"), .surname = Text(rs, "SURNAME"),
      .date_birth_formatted = DateHelper.FormatDateUk(Text(rs, "DATE_BIRTH")), .sex_id = Text(rs, "SEX_ID"),
      .eth_orig_id = Text(rs, "ETH_ORIG_ID"), .disability_id = Text(rs, "DISABILITY_ID"), .ni_number = Text(rs, "NI_NUMBER")}
  End Function

  Public Function GetEmployee(empId As String) As FEWEmployee
    Dim rs = Run("select * from PNLEMPFEW where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
    Dim employee As New FEWEmployee With {.variation_id = HRGlobalVariables.VARIATION_ID(), .emp_id = empId}
    ' With no stored row the caller still gets an object carrying the company and employee keys,
    ' ready to fill and pass to UpdateEmployee.
    If rs.EOF Then Return employee
    For Each field As String In EmployeeFields
      CallByName(employee, LCase(field), CallType.Let, Text(rs, field))
    Next
    Return employee
  End Function

  ''' <summary>Saves the employee's FE details, whatever the validation finds, and returns its errors.</summary>
  Public Function UpdateEmployee(employee As FEWEmployee) As List(Of ErrorObject)
    Dim validator As New FEWDataValidator
    validator.Validate(employee)
    ' Delete then insert acts as a replace, so it works the same for a new or an existing
    ' employee; it runs after validation, whose result does not stop the save.
    Run("delete from PNLEMPFEW where VARIATION_ID = ? and EMP_ID = ?", employee.variation_id, employee.emp_id)
    Dim values As New List(Of Object) From {employee.variation_id, employee.emp_id}
    For Each field As String In EmployeeFields
      values.Add(Value(CallByName(employee, LCase(field), CallType.Get)))
    Next
    Run("insert into PNLEMPFEW (VARIATION_ID, EMP_ID, " & Join(EmployeeFields, ", ") & ") values (?, ?" & String.Concat(Enumerable.Repeat(", ?", EmployeeFields.Length)) & ")", values.ToArray())
    Return New List(Of ErrorObject)(validator.GetErrors())
  End Function

  Public Sub DeleteEmployee(empId As String)
    Run("delete from PNLEMPFEW where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
  End Sub

  Public Function GetEmployeeJobRoles(empId As String) As List(Of FEWEmployeeRole)
    Dim roles As New List(Of FEWEmployeeRole)
    ' Ordered by MAP_ID, so roles come back in the order their map ids were given out; each keeps
    ' its map_id, which UpdateEmployeeJobRoles writes back as it is.
    Dim rs = Run("select * from PNLFEWEMPROLMAP where VARIATION_ID = ? and EMP_ID = ? order by MAP_ID", HRGlobalVariables.VARIATION_ID(), empId)
    Do While Not rs.EOF
      roles.Add(New FEWEmployeeRole With {.map_id = Text(rs, "MAP_ID"), .variation_id = Text(rs, "VARIATION_ID"), .emp_id = empId,
        .u_version = Text(rs, "U_VERSION"), .role_id = Text(rs, "ROLE_ID"), .subrole_id = Text(rs, "SUBROLE_ID")})
      rs.MoveNext()
    Loop
    Return roles
  End Function

  Public Sub DeleteEmployeeJobRoles(empId As String)
    Run("delete from PNLFEWEMPROLMAP where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
  End Sub

  ''' <summary>Writes the roles; a role with no map id yet gets the table's next one, as frmPersonFewMaintenance numbers them.</summary>
  Public Sub UpdateEmployeeJobRoles(jobRoles As List(Of FEWEmployeeRole))
    ' Only inserts; rows already stored for the employee are left in place.
    For Each role As FEWEmployeeRole In jobRoles
      ' The highest MAP_ID across the whole table, not just this company, plus one: if it is 41
      ' the role gets "42". The query runs again for each new role after the previous insert, so
      ' two new roles in one call get 42 and 43.
      If Trim(role.map_id) = "" Then role.map_id = CStr(Val(Text(Run("select max(MAP_ID) as MAP_ID from PNLFEWEMPROLMAP"), "MAP_ID")) + 1)
      Run("insert into PNLFEWEMPROLMAP (VARIATION_ID, MAP_ID, EMP_ID, ROLE_ID, SUBROLE_ID, U_VERSION, USE_STATUS_ID) values (?, ?, ?, ?, ?, ?, 'A')",
        role.variation_id, role.map_id, role.emp_id, role.role_id, Value(role.subrole_id), role.u_version)
    Next
  End Sub

  Public Function GetEmployeeDfeProgrammes(empId As String) As List(Of FEWEmployeeDfeProgramme)
    Dim programmes As New List(Of FEWEmployeeDfeProgramme)
    ' A left join, so a programme whose code is missing from PNLFEWDFEPROG is still returned, its
    ' DESCRIPTION coming back null from the join.
    Dim rs = Run("select m.*, p.DESCRIPTION from PNLFEWEMPDFEMAP m left join PNLFEWDFEPROG p on p.VARIATION_ID = m.VARIATION_ID and p.CODE_ID = m.DFE_PROG_ID where m.VARIATION_ID = ? and m.EMP_ID = ? order by m.MAP_ID", HRGlobalVariables.VARIATION_ID(), empId)
    Do While Not rs.EOF
      programmes.Add(New FEWEmployeeDfeProgramme With {.variation_id = Text(rs, "VARIATION_ID"), .map_id = Text(rs, "MAP_ID"), .emp_id = empId,
        .dfe_prog_id = Text(rs, "DFE_PROG_ID"), .description = Text(rs, "DESCRIPTION"), .use_status_id = Text(rs, "USE_STATUS_ID"),
        .note_id = Text(rs, "NOTE_ID"), .u_version = Text(rs, "U_VERSION")})
      rs.MoveNext()
    Loop
    Return programmes
  End Function

  Public Sub DeleteEmployeeDfeProgrammes(empId As String)
    Run("delete from PNLFEWEMPDFEMAP where VARIATION_ID = ? and EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
  End Sub

  Public Function DeleteEmployeeDfeProgramme(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean
    ' Matches on company and map id only, so the programme's emp_id plays no part; True is
    ' returned whether or not a row was removed.
    Run("delete from PNLFEWEMPDFEMAP where VARIATION_ID = ? and MAP_ID = ?", dfeProgramme.variation_id, dfeProgramme.map_id)
    Return True
  End Function

  ''' <summary>Replaces the employee's DfE programmes with the list given; returns the validation errors.</summary>
  Public Function UpdateEmployeeDfeProgrammes(empId As String, dfeProgrammes As Tuple(Of String, List(Of FEWEmployeeDfeProgramme))) As List(Of ErrorObject)
    Dim validator As New FEWDataValidator
    Dim errors As New List(Of ErrorObject)
    ' Errors are gathered only when Validate reports a failure, but the save below goes ahead
    ' either way.
    If Not validator.Validate(dfeProgrammes.Item2) Then errors.AddRange(validator.GetErrors())
    ' Every stored programme of the employee is removed before the list is written, so an empty
    ' list leaves none. Each row is written under empId rather than the programme's own emp_id,
    ' while the company comes from each programme.
    DeleteEmployeeDfeProgrammes(empId)
    For Each programme As FEWEmployeeDfeProgramme In dfeProgrammes.Item2
      Run("insert into PNLFEWEMPDFEMAP (VARIATION_ID, MAP_ID, EMP_ID, DFE_PROG_ID, U_VERSION, NOTE_ID, USE_STATUS_ID) values (?, ?, ?, ?, ?, ?, ?)",
        programme.variation_id, programme.map_id, empId, programme.dfe_prog_id, programme.u_version, Value(programme.note_id), programme.use_status_id)
    Next
    Return errors
  End Function
End Class
