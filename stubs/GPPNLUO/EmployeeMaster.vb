' Stand-in for the VB6 update class of the employee master (entity PNLEMPMST, data vault Class
' EmployeeMaster, so gfncOpenClass creates GPPNLUO.EmployeeMaster). Its callers read and write one
' item of an employee at a time; writing to an employee not yet on PNLEMPMST creates the employee
' (Recruitment's Appoint). HOME_ items that PNLEMPMST has no column for are read from the
' employee's home address (HOME_ADD_ID, ADMADRES), e.g. HOME_PHONE_HOME.
Imports System.Runtime.InteropServices

Namespace GPPNLUO

    <ComVisible(True), ProgId("GPPNLUO.EmployeeMaster")>
    Public Class EmployeeMaster
        Inherits UpdateObject

        ''' <summary>One item of the employee as text (dates in strFormat, else dd/MM/yyyy); "" when absent.</summary>
        Public Function GetDataItem(ByVal strEmpId As String, ByVal strField As String, Optional ByVal strFormat As String = "") As String
            strField = UCase(Trim(strField))
            Dim cols = Columns("PNLEMPMST")
            If cols.ContainsKey(strField) Then
                Return Scalar(strFormat, "SELECT [" & strField & "] FROM PNLEMPMST WHERE VARIATION_ID = @V AND EMP_ID = @E", "@V", mstrVariation, "@E", UCase(Trim(strEmpId)))
            End If
            If strField.StartsWith("HOME_") AndAlso Columns("ADMADRES").ContainsKey(Mid(strField, 6)) Then
                Return Scalar(strFormat, "SELECT A.[" & Mid(strField, 6) & "] FROM PNLEMPMST E JOIN ADMADRES A ON A.SEQ_ID = E.HOME_ADD_ID WHERE E.VARIATION_ID = @V AND E.EMP_ID = @E", "@V", mstrVariation, "@E", UCase(Trim(strEmpId)))
            End If
            Return ""
        End Function

        ''' <summary>Sets one item of the employee, adding the employee when not yet on file.</summary>
        Public Function UpdateDataItem(ByVal strEmpId As String, ByVal strField As String, ByVal strValue As Object) As Boolean
            WriteRow("PNLEMPMST", New Dictionary(Of String, Object) From {{"VARIATION_ID", mstrVariation}, {"EMP_ID", UCase(Trim(strEmpId))}},
                     New Dictionary(Of String, String) From {{UCase(Trim(strField)), If(IsDBNull(strValue) OrElse strValue Is Nothing, "", If(TypeOf strValue Is Date, CDate(strValue).ToString("yyyy-MM-dd HH:mm:ss"), CStr(strValue)))}})
            Return True
        End Function

    End Class

End Namespace
