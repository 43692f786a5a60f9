''' <summary>
''' Contract for fetching the bank holidays between two dates given as strings.
''' </summary>
Public Interface IBankHolidayRepository
    Function GetAll(startDate As String, endDate As String) As List(Of BankHoliday)
End Interface
