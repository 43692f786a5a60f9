Imports ADODB
Imports GarraRia.HRDataFunctions

''' <summary>
''' Recordset helpers that the login, company and user screens call.
''' </summary>
Module RecordFunctions

    ''' <summary>True when the recordset is open and holds records; intCount gets how many.</summary>
    Public Function gfncHasRecords(ByVal rsData As Recordset, ByRef intCount As Integer) As Boolean
        intCount = 0
        If rsData Is Nothing OrElse rsData.State <> ObjectStateEnum.adStateOpen Then Return False
        intCount = rsData.RecordCount
        Return Not (rsData.BOF AndAlso rsData.EOF)
    End Function

    Public Function gfncContainsRecords(ByVal rsData As Recordset) As Boolean
        Return gfncHasRecords(rsData, 0)
    End Function

    ''' <summary>Opens a read-only recordset of the query (the enquiry counterpart of rsDataMnt).</summary>
    Public Function rsDataEnq(ByVal strSQL As String, Optional ByVal strConnection As String = "") As Recordset
        Dim rsData As Recordset = Nothing
        gfncEnquiryRecordSet(strSQL, rsData, strConnection)
        Return rsData
    End Function

End Module
