''' <summary>
''' Contract for fetching HR records either by a user id or by a query id.
''' </summary>
Public Interface IHRRecordRepository
    Function GetAllByUserId(id As String) As List(Of HRRecord)
    Function GetAllByQueryId(id As String) As List(Of HRRecord)
End Interface
