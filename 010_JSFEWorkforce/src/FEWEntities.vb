''' <summary>
''' The FE workforce return's records as frmStaffData and FEWDataValidator use them: the employee's
''' FE details (PNLEMPFEW), job roles (PNLFEWEMPROLMAP), DfE programmes (PNLFEWEMPDFEMAP), the HR
''' record it starts from (PNLEMPMST), code list entries and validation errors.
''' </summary>
Public Class FEWEmployee
  ''' <summary>
  ''' Every field is text defaulting to "", and the checks treat "" as not given, so a new instance
  ''' fails FE001, FE002, FE004, FE006, FE008 and FE009 until it is filled.
  ''' </summary>
  Public Property variation_id As String = ""
  Public Property emp_id As String = ""
  Public Property u_version As String = ""
  Public Property campus_id As String = ""
  Public Property disability As String = ""
  Public Property role As String = ""
  Public Property main_role As String = ""
  Public Property most_senior_role As String = ""
  ''' <summary>
  ''' Held as text and parsed only by FE006, which accepts 0.01 to 1.
  ''' </summary>
  Public Property fte As String = ""
  Public Property main_subject_taught As String = ""
  Public Property highest_qual_taught As String = ""
  Public Property highest_qual_eng As String = ""
  Public Property highest_qual_maths As String = ""
  Public Property highest_teaching_qual As String = ""
  Public Property teacher_qual_studied As String = ""
  Public Property teacher_qual_fund As String = ""
  Public Property prof_teaching_status As String = ""
  Public Property industry_exp_duration As String = ""
  Public Property curr_industry_exp As String = ""
  Public Property number_contracts As String = ""
  ''' <summary>
  ''' Salary and rate are alternatives: FE001 needs at least one of them, and each must be a number
  ''' in its own range.
  ''' </summary>
  Public Property salary As String = ""
  Public Property rate As String = ""
  Public Property week_con_hours As String = ""
  Public Property weeks_year_con_work As String = ""
  Public Property con_type As String = ""
  ''' <summary>
  ''' Dates stay as text: FE003 converts them with CDate, and the _formatted properties rewrite them
  ''' for display.
  ''' </summary>
  Public Property emp_start_date As String = ""
  Public Property curr_pos_dur As String = ""
  Public Property fur_edu_dur As String = ""
  Public Property emp_end_date As String = ""
  Public Property reason_leave As String = ""
  Public Property pay_rise As String = ""
  Public Property gen_id As String = ""
  Public Property ethn_id As String = ""
  Public Property updated_on As String = ""
  Public Property exclude_submission As String = ""
  Public Property completion_status As String = ""
  Public Property ni_number As String = ""

  ''' <summary>
  ''' DateHelper returns "" for blank or unparseable text and otherwise gives yyyy-MM-dd in the
  ''' invariant culture, so the result does not depend on the machine's regional settings.
  ''' </summary>
  Public ReadOnly Property emp_start_date_formatted As String
    Get
      Return DateHelper.FormatDateStandard(emp_start_date)
    End Get
  End Property

  Public ReadOnly Property emp_end_date_formatted As String
    Get
      Return DateHelper.FormatDateStandard(emp_end_date)
    End Get
  End Property

  ''' <summary>
  ''' Works like the date forms but keeps the time, as yyyy-MM-dd HH:mm:ss.
  ''' </summary>
  Public ReadOnly Property updated_on_formatted As String
    Get
      Return DateHelper.FormatDateTimeStandard(updated_on)
    End Get
  End Property
End Class

Public Class FEWEmployeeRole
  Public Property map_id As String = ""
  Public Property variation_id As String = ""
  Public Property emp_id As String = ""
  Public Property u_version As String = ""
  Public Property role_id As String = ""
  Public Property subrole_id As String = ""
End Class

Public Class FEWEmployeeDfeProgramme
  Public Property variation_id As String = ""
  Public Property map_id As String = ""
  Public Property emp_id As String = ""
  Public Property dfe_prog_id As String = ""
  Public Property description As String = ""
  Public Property use_status_id As String = ""
  Public Property note_id As String = ""
  Public Property u_version As String = ""

  ' The DfE programme list box shows each programme by its description.
  Public Overrides Function ToString() As String
    Return description
  End Function
End Class

Public Class HRRecordEmployee
  Public Property forename As String = ""
  Public Property surname As String = ""
  ''' <summary>
  ''' Unlike in FEWEmployee, the birth date here is stored already formatted rather than formatted
  ''' when read.
  ''' </summary>
  Public Property date_birth_formatted As String = ""
  Public Property sex_id As String = ""
  Public Property eth_orig_id As String = ""
  Public Property disability_id As String = ""
  Public Property ni_number As String = ""
End Class

''' <summary>One code of a code list.</summary>
Public Class XRefEntity
  ''' <summary>
  ''' UiHelper looks codes up by id and by description; GetIdByDescription takes the first match, so
  ''' two entries that share a description resolve to the first id.
  ''' </summary>
  Public Property id As String = ""
  Public Property description As String = ""
End Class

''' <summary>One validation error: its FE code and the message shown against the field.</summary>
Public Class ErrorObject
  Public Property Code As String = ""
  Public Property Description As String = ""

  ''' <summary>
  ''' VB identifiers ignore case, so the parameters hide the Code and Description properties, and
  ''' Me. is what makes the assignments reach the properties.
  ''' </summary>
  Sub New(code As String, description As String)
    Me.Code = code
    Me.Description = description
  End Sub
End Class
