''' <summary>
''' Contract for validating an employee, its roles or its programmes, and for reading the errors
''' that validation recorded.
''' </summary>
Public Interface IFEWDataValidator

    Function Validate(employee As FEWEmployee) As Boolean

    Function Validate(jobRoles As List(Of FEWEmployeeRole)) As Boolean

    Function Validate(dfeProgrammes As List(Of FEWEmployeeDfeProgramme)) As Boolean

    Function GetErrors() As List(Of ErrorObject)

End Interface
