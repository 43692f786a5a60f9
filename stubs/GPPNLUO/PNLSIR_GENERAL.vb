' Stand-in for the VB6 update class of the HESA general processes (entity PNLSIR_GENERAL, data vault
' Class PNLSIR_GENERAL, so gfncOpenClass creates GPPNLUO.PNLSIR_GENERAL). ImportFromCSV reads a
' CSV file whose first line names its columns and writes the values of the columns that ENTITY
' (PNLEMPHESAP or PNLEMPHESAC) has into the record of the employee named in column EMP_REF (and,
' for contracts, of the contract named in column CON_REF).
Imports System.IO
Imports System.Runtime.InteropServices

Namespace GPPNLUO

    <ComVisible(True), ProgId("GPPNLUO.PNLSIR_GENERAL")>
    Public Class PNLSIR_GENERAL
        Inherits UpdateObject

        Public Sub ImportFromCSV(ByRef strArguments As String)
            Dim args = Arguments(strArguments)
            Dim table As String = If(UCase(Arg(args, "ENTITY")) = "PNLEMPHESAC", "PNLEMPHESAC", "PNLEMPHESAP")
            Dim cols = Columns(table)
            Dim lines() As String = File.ReadAllLines(Arg(args, "FILENAME"))
            Dim heads() As String = lines(0).Split(","c).Select(Function(h) Trim(h)).ToArray()
            For Each line In lines.Skip(1).Where(Function(l) Trim(l) <> "")
                Dim values() As String = line.Split(","c)
                Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For i = 0 To Math.Min(heads.Length, values.Length) - 1
                    row(heads(i)) = Trim(values(i))
                Next
                Dim sets As New List(Of String), sqlArgs As New List(Of Object) From {"@V", mstrVariation, "@E", UCase(row(Arg(args, "EMP_REF"))), "@C", If(table = "PNLEMPHESAC", row(Arg(args, "CON_REF")), "")}
                For Each head In heads.Where(Function(h) cols.ContainsKey(h) AndAlso Not {"VARIATION_ID", "EMP_ID", "SEQ_ID", "CONTID"}.Contains(UCase(h)))
                    sets.Add("[" & UCase(head) & "] = @P" & sets.Count)
                    sqlArgs.AddRange({"@P" & (sets.Count - 1), DbValue(row(head), cols(head))})
                Next
                If sets.Count > 0 Then Execute("UPDATE " & table & " SET " & String.Join(", ", sets) & " WHERE VARIATION_ID = @V AND EMP_ID = @E" & If(table = "PNLEMPHESAC", " AND CONTID = @C", ""), sqlArgs.ToArray())
            Next
        End Sub

    End Class

End Namespace
