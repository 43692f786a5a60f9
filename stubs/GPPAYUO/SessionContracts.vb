' Stand-in for the VB6 update class of session contracts (ProgId GPPAYUO.SessionContracts, created
' by 014 frmSessionContracts): a contract is one PAYCON row (VARIATION_ID, CODE_ID), its dates the
' PAYCONDET rows of CONTRACT_ID. Transaction takes the form's argument list: MODE E reads the
' contract into the list, I/A save it and, when its schedule (dates, day, occurrences) is new or
' changed, lay out its open dates (status O) weekly from START_DATE on DAY_NUMBER (1 Monday .. 7
' Sunday) up to END_DATE, or OCCURENCES times; D deletes it with its dates; DD deletes one open date
' (DELETE_DATE). I writes nothing and returns False when the contract exists.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace GPPAYUO

    <ComVisible(True), ProgId("GPPAYUO.SessionContracts")>
    Public Class SessionContracts
        Inherits UpdateObject

        Public Function Transaction(ByRef strData As String) As Boolean
            Dim args = Arguments(strData)
            Dim strVariation = UCase(Trim(Arg(args, "VARIATION_ID")))
            If strVariation = "" Then strVariation = mstrVariation
            Dim strCode = UCase(Trim(Arg(args, "CODE_ID")))
            Dim key As New Dictionary(Of String, Object) From {{"VARIATION_ID", strVariation}, {"CODE_ID", strCode}}
            Const Contract As String = " WHERE VARIATION_ID = @V AND CODE_ID = @C"
            Select Case UCase(Trim(Arg(args, "MODE")))
                Case "E"
                    Dim table = Rows("SELECT * FROM PAYCON" & Contract, "@V", strVariation, "@C", strCode)
                    If table.Rows.Count = 0 Then Return False
                    strData = ""
                    For Each column As DataColumn In table.Columns
                        Dim value = table.Rows(0)(column)
                        Dim strValue = If(IsDBNull(value), "", If(TypeOf value Is Date, CDate(value).ToString("dd/MM/yyyy"), Convert.ToString(value, CultureInfo.InvariantCulture).TrimEnd()))
                        strData &= "<" & column.ColumnName.ToUpper() & ">" & strValue & "</" & column.ColumnName.ToUpper() & ">"
                    Next
                    Return True
                Case "I", "A"
                    If strCode = "" Then strCode = CStr(CLng(Val(Scalar("", "SELECT MAX(CAST(CODE_ID AS SIGNED)) FROM PAYCON WHERE VARIATION_ID = @V", "@V", strVariation))) + 1)
                    key("CODE_ID") = strCode
                    args("U_VERSION") = "!"
                    Const Schedule As String = "SELECT START_DATE, END_DATE, DAY_NUMBER, OCCURENCES FROM PAYCON" & Contract
                    Dim before = Rows(Schedule, "@V", strVariation, "@C", strCode)
                    If before.Rows.Count > 0 AndAlso UCase(Trim(Arg(args, "MODE"))) = "I" Then Return False
                    WriteRow("PAYCON", key, args)
                    If before.Rows.Count = 0 OrElse Not before.Rows(0).ItemArray.SequenceEqual(Rows(Schedule, "@V", strVariation, "@C", strCode).Rows(0).ItemArray) Then subLayOutDates(strVariation, strCode, args)
                    Return True
                Case "D"
                    Execute("DELETE FROM PAYCONDET WHERE VARIATION_ID = @V AND CONTRACT_ID = @C", "@V", strVariation, "@C", strCode)
                    Return Execute("DELETE FROM PAYCON" & Contract, "@V", strVariation, "@C", strCode) > 0
                Case "DD"
                    Return Execute("DELETE FROM PAYCONDET WHERE VARIATION_ID = @V AND CONTRACT_ID = @C AND CONT_DATE = @D AND STATUS_ID = 'O'",
                                   "@V", strVariation, "@C", strCode, "@D", DbValue(Arg(args, "DELETE_DATE"), "date")) > 0
            End Select
            Return False
        End Function

        ''' <summary>Makes the contract's open dates those its days and dates give: open dates that stay keep their rows (and notes); booked dates stay.</summary>
        Private Sub subLayOutDates(strVariation As String, strCode As String, args As Dictionary(Of String, String))
            Dim start = DbValue(Arg(args, "START_DATE"), "date")
            If IsDBNull(start) Then Return
            Dim finish = DbValue(Arg(args, "END_DATE"), "date")
            Dim intTimes = CInt(Val(Arg(args, "OCCURENCES")))
            Dim d As Date = CDate(start)
            Dim intDay = CInt(Val(Arg(args, "DAY_NUMBER")))
            If intDay >= 1 AndAlso intDay <= 7 Then d = d.AddDays((intDay Mod 7 - d.DayOfWeek + 7) Mod 7)
            Dim dates As New List(Of Date)
            Do While If(IsDBNull(finish), dates.Count < intTimes, d <= CDate(finish))
                dates.Add(d)
                d = d.AddDays(7)
            Loop
            For Each row As DataRow In Rows("SELECT SEQ_ID, CONT_DATE FROM PAYCONDET WHERE VARIATION_ID = @V AND CONTRACT_ID = @C AND STATUS_ID = 'O'", "@V", strVariation, "@C", strCode).Rows
                If Not dates.Contains(CDate(row("CONT_DATE")).Date) Then Execute("DELETE FROM PAYCONDET WHERE VARIATION_ID = @V AND SEQ_ID = @S", "@V", strVariation, "@S", row("SEQ_ID"))
            Next
            For Each d In dates
                If Rows("SELECT SEQ_ID FROM PAYCONDET WHERE VARIATION_ID = @V AND CONTRACT_ID = @C AND CONT_DATE = @D", "@V", strVariation, "@C", strCode, "@D", d).Rows.Count = 0 Then
                    Execute("INSERT INTO PAYCONDET (VARIATION_ID, SEQ_ID, CONTRACT_ID, CONT_DATE, STATUS_ID) VALUES (@V, @S, @C, @D, 'O')",
                            "@V", strVariation, "@S", NextSeq("PAYCONDET", strVariation), "@C", strCode, "@D", d)
                End If
            Next
        End Sub

    End Class

End Namespace
