''' <summary>
''' Contract for fetching diary entries in a date range, filtered by activity, three flags and a
''' list string.
''' </summary>
Public Interface IDiaryEntryRepository
    Function GetAll(activity As String, timesheets As Boolean, sessionContracts As Boolean, excludeCourses As Boolean, inList As String, startDate As String, endDate As String) As List(Of DiaryEntry)
End Interface
