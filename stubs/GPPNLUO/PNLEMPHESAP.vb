' Stand-in for the VB6 update class of the HESA records (entity PNLEMPHESAP, data vault Class
' PNLEMPHESAP, so gfncOpenClass creates GPPNLUO.PNLEMPHESAP): the person records (PNLEMPHESAP) and
' contract records (PNLEMPHESAC) of the company. CreateEmpty adds the records that are missing,
' SetHESAReference gives staff identifiers, Flood and Mapping set a data item over many records and
' Submit writes the return file (person, contract or grade records). Arguments come and go as
' "<NAME>value</NAME>" lists.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace GPPNLUO

    <ComVisible(True), ProgId("GPPNLUO.PNLEMPHESAP")>
    Public Class PNLEMPHESAP
        Inherits UpdateObject

        ''' <summary>
        ''' RECORDS PERSON: a person record for each employee of EMP_ID_LIST ("-!-" separated) that has
        ''' none; CONTRACT: a contract record for each employee and contract (CON_ID_LIST, in step)
        ''' not yet recorded. The number made is added to the arguments as PERSONS or CONTRACTS.
        ''' </summary>
        Public Sub CreateEmpty(ByRef strArguments As String)
            Dim args = Arguments(strArguments)
            Dim emps() As String = Split(Arg(args, "EMP_ID_LIST"), "-!-"), cons() As String = Split(Arg(args, "CON_ID_LIST"), "-!-")
            Dim contracts As Boolean = UCase(Arg(args, "RECORDS")) = "CONTRACT"
            Dim made As Integer = 0
            For i = 0 To emps.Length - 1
                Dim emp As String = UCase(Trim(emps(i)))
                If emp = "" Then Continue For
                If Rows("SELECT EMP_ID FROM PNLEMPHESAP WHERE VARIATION_ID = @V AND EMP_ID = @E", "@V", mstrVariation, "@E", emp).Rows.Count = 0 Then
                    Execute("INSERT INTO PNLEMPHESAP (VARIATION_ID, EMP_ID) VALUES (@V, @E)", "@V", mstrVariation, "@E", emp)
                    If Not contracts Then made += 1
                End If
                Dim con As String = If(i < cons.Length, Trim(cons(i)), "")
                If contracts AndAlso Rows("SELECT SEQ_ID FROM PNLEMPHESAC WHERE VARIATION_ID = @V AND EMP_ID = @E AND CONTID = @C", "@V", mstrVariation, "@E", emp, "@C", con).Rows.Count = 0 Then
                    Execute("INSERT INTO PNLEMPHESAC (VARIATION_ID, SEQ_ID, EMP_ID, CONTID) VALUES (@V, @S, @E, @C)", "@V", mstrVariation, "@S", NextSeq("PNLEMPHESAC", mstrVariation), "@E", emp, "@C", con)
                    made += 1
                End If
            Next
            strArguments &= "<" & If(contracts, "CONTRACTS", "PERSONS") & ">" & made & "</" & If(contracts, "CONTRACTS", "PERSONS") & ">"
        End Sub

        ''' <summary>
        ''' A staff identifier for each person record without one that has a start date (DATEFHEI):
        ''' the start year (2 digits), the institution's UKPRN (System Definitions, last 4 digits), a
        ''' 6-digit number from the PNL HESAREF counter and a check digit (weights 13..2, modulus 11,
        ''' 10 as 0); kept as STAFFID and as the employee's HESA_ID. strReference is the last one made.
        ''' </summary>
        Public Sub SetHESAReference(ByRef strReference As String)
            Dim ukprn As String = Scalar("", "SELECT PARAM_VALUE FROM ADMCNTRL WHERE CONTROL_TYPE = 'P' AND VARIATION_ID = @V AND LANGUAGE_ID = 'UK' AND MODULE_ID = 'PNL' AND PARAM_ID = 'UKPRN'", "@V", mstrVariation)
            If Trim(ukprn) = "" Then Return
            For Each r As DataRow In Rows("SELECT EMP_ID, DATEFHEI FROM PNLEMPHESAP WHERE VARIATION_ID = @V AND COALESCE(STAFFID, '') = '' AND DATEFHEI IS NOT NULL ORDER BY EMP_ID", "@V", mstrVariation).Rows
                Dim id As String = CDate(r("DATEFHEI")).ToString("yy") & Right("0000" & Trim(ukprn), 4) & Right("000000" & NextCounter(mstrVariation, "PNL", "HESAREF"), 6)
                Dim sum As Integer = 0
                For i = 0 To 11
                    sum += Val(id(i)) * (13 - i)
                Next
                strReference = id & ((11 - sum Mod 11) Mod 11) Mod 10
                Execute("UPDATE PNLEMPHESAP SET STAFFID = @S WHERE VARIATION_ID = @V AND EMP_ID = @E", "@S", strReference, "@V", mstrVariation, "@E", r("EMP_ID"))
                Execute("UPDATE PNLEMPMST SET HESA_ID = @S WHERE VARIATION_ID = @V AND EMP_ID = @E", "@S", strReference, "@V", mstrVariation, "@E", r("EMP_ID"))
            Next
        End Sub

        ''' <summary>
        ''' Sets DATA_ITEM to TO on the person (RECORDS PERSON) or contract records of the employees of
        ''' EMP_ID_LIST whose value is FROM (an empty FROM: those with no value). FLOODED is the number
        ''' of employees amended.
        ''' </summary>
        Public Sub Flood(ByRef strArguments As String)
            Dim args = Arguments(strArguments)
            Dim table As String = If(UCase(Arg(args, "RECORDS")) = "CONTRACT", "PNLEMPHESAC", "PNLEMPHESAP")
            Dim item As String = UCase(Trim(Arg(args, "DATA_ITEM")))
            Dim flooded As Integer = 0
            If Columns(table).ContainsKey(item) Then
                For Each emp In Split(Arg(args, "EMP_ID_LIST"), "-!-")
                    If Execute("UPDATE " & table & " SET [" & item & "] = @T WHERE VARIATION_ID = @V AND EMP_ID = @E AND COALESCE([" & item & "], '') = @F",
                               "@T", DbValue(Arg(args, "TO"), Columns(table)(item)), "@V", mstrVariation, "@E", UCase(Trim(emp)), "@F", Arg(args, "FROM")) > 0 Then flooded += 1
                Next
            End If
            strArguments &= "<FLOODED>" & flooded & "</FLOODED>"
        End Sub

        ''' <summary>
        ''' Runs flood template TEMPLATE_ID (PNLSIRTT) over the rows of a recordset: each row's
        ''' SOURCE_DATA_ITEM value is carried as it is (DIRECT_TRANSFER), or through the template's
        ''' rules (PNLSIRTR), else DEFAULT_DATA_ITEM, into DEST_DATA_ITEM of the employee's person
        ''' record (RECORD_ID A or P) or of the employee's contract named by CONTRACT_DATA_ITEM.
        ''' </summary>
        Public Sub Mapping(ByRef strArguments As String, ByRef rs As Object)
            Dim template As DataTable = Rows("SELECT * FROM PNLSIRTT WHERE VARIATION_ID = @V AND CODE_ID = @C", "@V", mstrVariation, "@C", Arg(Arguments(strArguments), "TEMPLATE_ID"))
            If template.Rows.Count = 0 Then Return
            Dim t As DataRow = template.Rows(0)
            Dim person As Boolean = Text(t("RECORD_ID")) = "A" OrElse Text(t("RECORD_ID")) = "P"
            Dim table As String = If(person, "PNLEMPHESAP", "PNLEMPHESAC")
            Dim dest As String = UCase(Text(t("DEST_DATA_ITEM")))
            If Not Columns(table).ContainsKey(dest) Then Return
            Dim rules As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each r As DataRow In Rows("SELECT SOURCE_VALUE, DEST_VALUE FROM PNLSIRTR WHERE VARIATION_ID = @V AND TEMPLATE_ID = @C", "@V", mstrVariation, "@C", t("CODE_ID")).Rows
                rules(Text(r(0))) = Text(r(1))
            Next
            If Not rs.EOF Then rs.MoveFirst()
            Do While Not rs.EOF
                Dim source As String = Text(rs.Fields(Text(t("SOURCE_DATA_ITEM"))).Value)
                Dim value As String = Text(t("DEFAULT_DATA_ITEM"))
                If Val(Text(t("DIRECT_TRANSFER"))) <> 0 Then
                    value = source
                ElseIf rules.ContainsKey(source) Then
                    value = rules(source)
                End If
                Dim sql As String = "UPDATE " & table & " SET [" & dest & "] = @D WHERE VARIATION_ID = @V AND EMP_ID = @E"
                If Not person Then sql &= " AND CONTID = @C"
                Execute(sql, "@D", DbValue(value, Columns(table)(dest)), "@V", mstrVariation, "@E", UCase(Text(rs.Fields(Text(t("EMP_ID_DATA_ITEM"))).Value)),
                        "@C", If(person, "", Text(rs.Fields(Text(t("CONTRACT_DATA_ITEM"))).Value)))
                rs.MoveNext()
            Loop
        End Sub

        ''' <summary>
        ''' Writes the return file FILE_NAME: one line per PERSON or CONTRACT record of the company (or
        ''' of EMP_ID), starting with the record type letter and YEAR. FORMAT CSV gives the type, year,
        ''' staff identifier, employee reference, then the record's fields; else fixed length: type and
        ''' year, then each field in 20 characters (a contract's CONTID at column 24). GRADE: one line
        ''' per grade identifier (GRADID) of the company's contract records: type G, YEAR, then GRADID.
        ''' </summary>
        Public Sub Submit(ByRef strArguments As String)
            Dim args = Arguments(strArguments)
            If UCase(Arg(args, "RECORDS")) = "GRADE" Then
                Dim grades = Rows("SELECT DISTINCT GRADID FROM PNLEMPHESAC WHERE VARIATION_ID = @V AND COALESCE(GRADID, '') <> '' ORDER BY GRADID", "@V", mstrVariation).Rows.Cast(Of DataRow)
                Dim year As String = Right("00" & Arg(args, "YEAR"), 2)
                File.WriteAllText(Arg(args, "FILE_NAME"), String.Concat(grades.Select(Function(r) If(UCase(Arg(args, "FORMAT")) = "CSV", "G," & year & ",", "G" & year) & Text(r(0)) & vbCrLf)))
                Return
            End If
            Dim contracts As Boolean = UCase(Arg(args, "RECORDS")) = "CONTRACT"
            If Not contracts AndAlso UCase(Arg(args, "RECORDS")) <> "PERSON" Then Return
            Dim sql As String = If(contracts, "SELECT p.STAFFID, c.* FROM PNLEMPHESAC c LEFT JOIN PNLEMPHESAP p ON p.VARIATION_ID = c.VARIATION_ID AND p.EMP_ID = c.EMP_ID", "SELECT * FROM PNLEMPHESAP c") &
                " WHERE c.VARIATION_ID = @V AND (@E = '' OR c.EMP_ID = @E) ORDER BY c.EMP_ID" & If(contracts, ", c.SEQ_ID", "")
            Dim data As DataTable = Rows(sql, "@V", mstrVariation, "@E", UCase(Trim(Arg(args, "EMP_ID"))))
            Dim fields = data.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) Not {"VARIATION_ID", "SEQ_ID", "EMP_ID", "STAFFID"}.Contains(c.ToUpper())).ToList()
            Dim csv As Boolean = UCase(Arg(args, "FORMAT")) = "CSV"
            Dim lines As New List(Of String)
            For Each r As DataRow In data.Rows
                Dim values As New List(Of String)(fields.Select(Function(f) Text(r(f))))
                Dim head As String = If(contracts, "C", "P") & Right("00" & Arg(args, "YEAR"), 2)
                If csv Then
                    lines.Add(String.Join(",", {head.Substring(0, 1), head.Substring(1), Text(r("STAFFID")), Text(r("EMP_ID"))}.Concat(values)))
                Else
                    lines.Add(head & String.Concat({Text(r("STAFFID"))}.Concat(values).Select(Function(v) Left(v, 20).PadRight(20))).TrimEnd())
                End If
            Next
            File.WriteAllText(Arg(args, "FILE_NAME"), String.Join(vbCrLf, lines) & vbCrLf)
        End Sub

        Private Shared Function Text(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Date Then Return CDate(value).ToString("yyyy-MM-dd")
            Return Trim(CStr(value))
        End Function

    End Class

End Namespace
