' Stand-in for HESA's validation toolkit, the funding body's own program that checks a return file
' (registered in HESA > Set Up > Validation Toolkits, run by frmHESAExport's subVerifyFile with the
' registered arguments, -tf for HESA's fixed-length format or -tc for CSV, and the quoted return
' file). It reads the records that PNLEMPHESAP.Submit (stubs/GPPNLUO) wrote and writes beside itself
' the error file <version><record>.err (version: the first two characters of its own file name;
' record: 025 person, 026 contract, 027 grade): a header line, then one line for each field left
' empty in each record, with the record's line number, its staff id, the field's number and name,
' and its value, in the columns that subFeedDataAnalysis reads.
Imports System.IO

Module Program

    ' The fields of each record after its letter and year, in the order Submit writes them: the staff
    ' id, then the columns of PNLEMPHESAP or PNLEMPHESAC (database/schema.sql) but VARIATION_ID,
    ' SEQ_ID, EMP_ID and STAFFID; a grade record holds its GRADID alone.
    Private ReadOnly Fields As New Dictionary(Of String, String()) From {
        {"P", Split("STAFFID BIRTHDTE DATEFHEI DATELEFT SEX ETHNIC NATION DISABLE")},
        {"C", Split("STAFFID CONTID TERMS MOEMP ACEMPFUN STARTCON ENDCON GRADID")},
        {"G", Split("GRADID")}}
    Private ReadOnly Codes As New Dictionary(Of String, String) From {{"P", "025"}, {"C", "026"}, {"G", "027"}}

    Sub Main(ByVal args() As String)
        Dim csv As Boolean = args.Contains("-tc")
        Dim records() As String = File.ReadAllLines(args(args.Length - 1))
        Const Layout As String = "{0,-6}{1,-21}{2,-5}{3,-12}{4,-16}{5}"
        Dim lines As New List(Of String) From {String.Format(Layout, "Rec", "ID", "Fld", "Abbrev", "Error", "Data")}
        Dim letter As String = ""
        For n As Integer = 0 To records.Length - 1
            Dim record As String = records(n)
            If Not Fields.ContainsKey(Left(record, 1)) Then Continue For
            letter = Left(record, 1)
            Dim names() As String = Fields(letter)
            ' Fixed length: 20 characters a field after the letter and year. CSV: the letter, the year,
            ' then the fields, with the employee reference after a person's or contract's staff id.
            Dim parts As List(Of String) = record.Split(","c).Skip(2).ToList()
            If letter <> "G" AndAlso parts.Count > 1 Then parts.RemoveAt(1)
            Dim values = names.Select(Function(name, i) Trim(If(csv, If(i < parts.Count, parts(i), ""), Mid(record, 4 + 20 * i, 20)))).ToList()
            For i As Integer = 0 To names.Length - 1
                If values(i) = "" Then lines.Add(String.Format(Layout, n + 1, Left(values(0), 20), i + 1, names(i), "Field is empty", "<" & values(i) & ">"))
            Next
        Next
        If letter = "" Then Return
        Dim self As String = Reflection.Assembly.GetEntryAssembly().Location
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(self), Left(Path.GetFileName(self), 2) & Codes(letter) & ".err"), String.Join(vbCrLf, lines))
    End Sub

End Module
