''' <summary>
''' One rule of the FE workforce return, run on an employee by FEWDataValidator. The codes are the
''' ones frmStaffData maps to its fields.
''' </summary>
Public MustInherit Class FEWEmployeeCheck
  ''' <summary>
  ''' Each check adds at most one ErrorObject to errors and removes none, so the caller's list
  ''' gathers every failed rule, and an employee that passes adds nothing.
  ''' </summary>
  Public MustOverride Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))

  ''' <summary>
  ''' Trims the text, parses it with Double.TryParse under the current culture, then tests the
  ''' inclusive range, so blank or non-numeric text gives False; for example " 0.5 " passes for 0.01
  ''' to 1, while "0" fails.
  ''' </summary>
  Protected Shared Function IsNumber(value As String, min As Double, max As Double) As Boolean
    Dim d As Double
    Return Double.TryParse(Trim(value), d) AndAlso d >= min AndAlso d <= max
  End Function
End Class

'Annual salary or hourly rate.
Public Class FE001 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' The ElseIf keeps this rule to one error: if both fields are blank, the first message is
    ' added; otherwise any filled field that is outside its range adds the second.
    If Trim(employee.salary) = "" AndAlso Trim(employee.rate) = "" Then
      errors.Add(New ErrorObject("FE001", "Either the annual salary or the hourly rate must be given."))
    ElseIf (Trim(employee.salary) <> "" AndAlso Not IsNumber(employee.salary, 0, 9999999)) OrElse (Trim(employee.rate) <> "" AndAlso Not IsNumber(employee.rate, 0, 9999)) Then
      ' For example, salary "" with rate "12.50" passes, while a rate above 9999 or a salary above
      ' 9999999 fails.
      errors.Add(New ErrorObject("FE001", "The annual salary and hourly rate must be numbers."))
    End If
  End Sub
End Class

'Campus identifier.
Public Class FE002 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' Length is counted after trimming, so surrounding spaces never count toward the limit of 8,
    ' and text of only spaces fails as missing.
    If Trim(employee.campus_id) = "" OrElse Len(Trim(employee.campus_id)) > 8 Then
      errors.Add(New ErrorObject("FE002", "The campus identifier must be given, in at most 8 characters."))
    End If
  End Sub
End Class

'Employment end date.
Public Class FE003 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' Runs only when both dates are given, which leaves a missing start date to FE004; equal dates
    ' pass, since only a strictly earlier end date fails.
    If employee.emp_end_date <> "" AndAlso employee.emp_start_date <> "" AndAlso CDate(employee.emp_end_date) < CDate(employee.emp_start_date) Then
      errors.Add(New ErrorObject("FE003", "The employment end date cannot be before the start date."))
    End If
  End Sub
End Class

'Employment start date.
Public Class FE004 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' The value is compared untrimmed, so only an empty string counts as missing.
    If employee.emp_start_date = "" Then
      errors.Add(New ErrorObject("FE004", "The employment start date must be given."))
    End If
  End Sub
End Class

'Full-time equivalent.
Public Class FE006 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' The 0.01 minimum makes 0 fail, so 0.5 and 1 pass, while 1.5 and blank fail.
    If Not IsNumber(employee.fte, 0.01, 1) Then
      errors.Add(New ErrorObject("FE006", "The full-time equivalent must be a number greater than 0 and at most 1."))
    End If
  End Sub
End Class

'Reason for leaving, for an employment that has ended.
Public Class FE007 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' The reason is trimmed, so a reason of only spaces still fails once an end date is present.
    If employee.emp_end_date <> "" AndAlso Trim(employee.reason_leave) = "" Then
      errors.Add(New ErrorObject("FE007", "A reason for leaving must be given when the employment has ended."))
    End If
  End Sub
End Class

'Contracted hours a week.
Public Class FE008 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' Blank fails here too, because no separate rule tests whether this field is given.
    If Not IsNumber(employee.week_con_hours, 0.01, 168) Then
      errors.Add(New ErrorObject("FE008", "The contracted hours a week must be a number greater than 0."))
    End If
  End Sub
End Class

'Weeks a year contracted to work: given.
Public Class FE009 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' FE010 skips blank text, so one value raises at most one of FE009 and FE010.
    If Trim(employee.weeks_year_con_work) = "" Then
      errors.Add(New ErrorObject("FE009", "The weeks a year contracted to work must be given."))
    End If
  End Sub
End Class

'Weeks a year contracted to work: 1 to 52.
Public Class FE010 : Inherits FEWEmployeeCheck
  Public Overrides Sub Run(employee As FEWEmployee, errors As List(Of ErrorObject))
    ' For example, "26.5" passes, while "0", "53" and "abc" fail.
    If Trim(employee.weeks_year_con_work) <> "" AndAlso Not IsNumber(employee.weeks_year_con_work, 1, 52) Then
      errors.Add(New ErrorObject("FE010", "The weeks a year contracted to work must be a number from 1 to 52."))
    End If
  End Sub
End Class
