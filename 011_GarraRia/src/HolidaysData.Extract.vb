Option Strict Off
Option Explicit On

''' <summary>
''' The employee, holiday category and hours a balance sync is for, and the balances themselves,
''' which the HOLIDAYS business class works out (opened through gfncOpenClass into mHolidays).
''' </summary>
Partial Public Class HolidaysData

    Public Sub New(ByVal strEmpId As String, ByVal strCatId As String, ByVal strHours As String)
        mstrEMP_ID = strEmpId
        mstrCODE_ID = strCatId
        mstrHOURS = strHours
    End Sub

    ''' <summary>The balance records; empty when the HOLIDAYS class cannot be opened.</summary>
    Private Function ExtractData() As ADODB.Recordset
        If gfncOpenClass("HOLIDAYS", mHolidays) Then
            Return mHolidays.ExtractData(mstrEMP_ID, mstrCODE_ID, mstrHOURS)
        End If
        Return New ADODB.Recordset
    End Function

End Class
