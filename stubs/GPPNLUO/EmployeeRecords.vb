' Stand-ins for the VB6 update classes of three employee record entities (data vault Classes
' EmployeeHistory, EmployeeA75 and EmployeeQualification, created by gfncOpenClass as GPPNLUO.<Class>):
' PNLEMPHST (employment history: a job), PNLEMPA75 (personal details, one row an employee) and
' PNLEMPQUA (qualifications). Recruitment's Appoint sends each a Transaction with MODE I: the
' arguments that name a column of the table are written as a new row (PNLEMPA75: the employee's row).
Imports System.Runtime.InteropServices

Namespace GPPNLUO

    <ComVisible(True), ProgId("GPPNLUO.EmployeeHistory")>
    Public Class EmployeeHistory
        Inherits UpdateObject

        Public Function Transaction(ByRef strData As String) As Boolean
            Return InsertRecord("PNLEMPHST", mstrVariation, strData)
        End Function
    End Class

    <ComVisible(True), ProgId("GPPNLUO.EmployeeA75")>
    Public Class EmployeeA75
        Inherits UpdateObject

        Public Function Transaction(ByRef strData As String) As Boolean
            Dim args = Arguments(strData)
            If Arg(args, "MODE") <> "I" OrElse Arg(args, "EMP_ID") = "" Then Return False
            WriteRow("PNLEMPA75", New Dictionary(Of String, Object) From {{"VARIATION_ID", mstrVariation}, {"EMP_ID", UCase(args("EMP_ID"))}}, args)
            Return True
        End Function
    End Class

    <ComVisible(True), ProgId("GPPNLUO.EmployeeQualification")>
    Public Class EmployeeQualification
        Inherits UpdateObject

        Public Function Transaction(ByRef strData As String) As Boolean
            Return InsertRecord("PNLEMPQUA", mstrVariation, strData)
        End Function
    End Class

    Friend Module EmployeeRecord
        ''' <summary>MODE I: a new row of the employee (SEQ_ID given or the next free), written back into SEQ_ID.</summary>
        Friend Function InsertRecord(strTable As String, strVariation As String, ByRef strData As String) As Boolean
            Dim args = Arguments(strData)
            If Arg(args, "MODE") <> "I" OrElse Arg(args, "EMP_ID") = "" Then Return False
            Dim strSeq = Arg(args, "SEQ_ID")
            If strSeq = "" Then strSeq = NextSeq(strTable, strVariation)
            args("EMP_ID") = UCase(args("EMP_ID"))
            WriteRow(strTable, New Dictionary(Of String, Object) From {{"VARIATION_ID", strVariation}, {"SEQ_ID", strSeq}}, args)
            strData = Text.RegularExpressions.Regex.Replace(strData, "<SEQ_ID>.*?</SEQ_ID>", "") & "<SEQ_ID>" & strSeq & "</SEQ_ID>"
            Return True
        End Function
    End Module

End Namespace
