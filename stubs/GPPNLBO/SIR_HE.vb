' Stand-in for the VB6 business class GPPNLBO.SIR_HE (entity SIR_HE): ExtractData of report
' SIR_DATA checks the HESA person (PNLEMPHESAP) and contract (PNLEMPHESAC) records of the company
' and answers one row per required field that is empty: REPORT_ID, EMP_ID, KNOWNAS, RECORD_TYPE
' (Person, or Contract-<SEQ_ID>), FIELD_ID, FIELD_DESC, VALUE, ERROR.
Imports System.Runtime.InteropServices

Namespace GPPNLBO

    <ComVisible(True), ProgId("GPPNLBO.SIR_HE")>
    Public Class SIR_HE

        Private Shared ReadOnly PersonFields() As String = {"STAFFID", "BIRTHDTE", "DATEFHEI", "SEX", "ETHNIC", "NATION"}
        Private Shared ReadOnly ContractFields() As String = {"CONTID", "TERMS", "MOEMP", "STARTCON"}

        Public Function ExtractData(ByVal environment As Object, ByVal report As String, ByRef parameters As String, ByRef records As ADODB.Recordset) As Boolean
            If UCase(report) <> "SIR_DATA" Then Return False
            Dim checks As New List(Of String)
            For Each field In PersonFields
                checks.Add(Check(field, "'Person'", "PNLEMPHESAP"))
            Next
            For Each field In ContractFields
                checks.Add(Check(field, "CONCAT('Contract-', h.SEQ_ID)", "PNLEMPHESAC"))
            Next
            Dim connection As New ADODB.Connection
            connection.Open(environment.ConnectionString())
            Dim command As New ADODB.Command With {.ActiveConnection = connection,
                .CommandText = "SELECT * FROM (" & String.Join(" UNION ALL ", checks) & ") c ORDER BY EMP_ID, RECORD_TYPE, FIELD_ID"}
            For Each item In checks
                command.Parameters.Append(command.CreateParameter("VARIATION_ID", Value:=environment.CompanyCode))
            Next
            records = command.Execute()
            Return True
        End Function

        ' The records of one table whose field is empty, company given as a parameter.
        Private Shared Function Check(ByVal field As String, ByVal recordType As String, ByVal table As String) As String
            Return "SELECT '0' AS REPORT_ID, h.EMP_ID, m.KNOWNAS, " & recordType & " AS RECORD_TYPE, '" & field & "' AS FIELD_ID, '" & field & "' AS FIELD_DESC, " &
                "CAST(h." & field & " AS CHAR) AS [VALUE], 'Field is empty' AS ERROR FROM " & table & " h LEFT JOIN PNLEMPMST m ON m.VARIATION_ID = h.VARIATION_ID AND m.EMP_ID = h.EMP_ID " &
                "WHERE h.VARIATION_ID = ? AND (h." & field & " IS NULL OR CAST(h." & field & " AS CHAR) = '')"
        End Function

    End Class

End Namespace
