Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables

''' <summary>
''' The employees of a user's team: those whose manager (PNLEMPMST.MAN_ID) is the employee the
''' user logs in as (ADMUSER.EMP_ID).
''' </summary>
Public Class HRRecordRepository
    Implements IHRRecordRepository

    Public Function GetAllByUserId(id As String) As List(Of HRRecord) Implements IHRRecordRepository.GetAllByUserId
        Return Read("select m.EMP_ID from PNLEMPMST m inner join ADMUSER u on u.EMP_ID = m.MAN_ID where m.VARIATION_ID = ? and u.USER_ID = ? order by m.EMP_ID", VARIATION_ID(), Trim(id))
    End Function

    ''' <summary>No caller asks for a query's employees; saved queries run on the query engine.</summary>
    Public Function GetAllByQueryId(id As String) As List(Of HRRecord) Implements IHRRecordRepository.GetAllByQueryId
        Throw New NotSupportedException("GetAllByQueryId")
    End Function

    Private Function Read(sql As String, ParamArray values() As Object) As List(Of HRRecord)
        Dim records As New List(Of HRRecord)
        Dim rs = gfncExecute(sql, "", values)
        While Not rs.EOF
            records.Add(New HRRecord With {.emp_id = "" & gfncGetValue(rs.Fields("EMP_ID"))})
            rs.MoveNext()
        End While
        gsubCloseRecordSet(rs)
        Return records
    End Function

End Class
