''' <summary>
''' Checks one employee by running each registered check in the order it was added, and each check
''' appends its failures to one shared error list. The result is True only when that list stays
''' empty. The role and programme overloads return True without looking at their input.
''' </summary>
Public Class FEWDataValidator : Implements IFEWDataValidator


    Private _errors As New List(Of ErrorObject)
    Private _checks As New List(Of FEWEmployeeCheck)

    Sub New()
        _checks.Add(New FE001())
        _checks.Add(New FE002())
        _checks.Add(New FE003())
        _checks.Add(New FE004())
        _checks.Add(New FE006())
        _checks.Add(New FE007())
        _checks.Add(New FE008())
        _checks.Add(New FE009())
        _checks.Add(New FE010())

    End Sub

    Public Function Validate(employee As FEWEmployee) As Boolean Implements IFEWDataValidator.Validate
        _errors.Clear()
        For Each c As FEWEmployeeCheck In _checks
            c.Run(employee, _errors)
        Next
        If _errors.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function Validate(jobRoles As List(Of FEWEmployeeRole)) As Boolean Implements IFEWDataValidator.Validate
        Return True
    End Function

    Public Function Validate(dfeProgrammes As List(Of FEWEmployeeDfeProgramme)) As Boolean Implements IFEWDataValidator.Validate
        Return True
    End Function

    Public Function GetErrors() As List(Of ErrorObject) Implements IFEWDataValidator.GetErrors
        ' The same list instance is returned, so the next employee Validate call clears and
        ' refills what the caller holds.
        Return _errors
    End Function

End Class
