' Stand-in for the ADODB COM library: before the SQL goes to MariaDB, the T-SQL forms that the
' parts' SQL uses and MariaDB lacks are rewritten (MSSQL sql_mode already takes [names]):
' backslashes in literals, [dbo]./dbo. prefixes, N'..' literals, SELECT TOP n, ISNULL(a, b) (of
' a date column a date, as in T-SQL), ISNUMERIC(x), STR(x), CONVERT(type, x[, style]),
' CAST(x AS numeric/money/...), and + between strings (CONCAT).
Imports System.Text.RegularExpressions

Namespace ADODB

    Friend Module TSql

        Private Class Tok
            Public Text As String
            Public Kind As Char     ' ' literal, w name, n number, space, x rewritten expression, else the punctuation itself
        End Class

        ' columnType gives the type of a column the SQL names (table.column or column), "" if unknown.
        Friend Function Translate(sql As String, Optional columnType As Func(Of String, String) = Nothing) As String
            Dim t = Tokens(sql)
            For i = 0 To t.Count - 1
                If t(i).Kind = "'"c Then t(i).Text = t(i).Text.Replace("\", "\\")     ' a backslash is plain text in T-SQL
                If t(i).Kind <> "w"c Then Continue For
                t(i).Text = Regex.Replace(t(i).Text, "^(\[dbo\]|dbo)\.", "", RegexOptions.IgnoreCase)
                If t(i).Text.ToUpperInvariant() = "N" AndAlso i + 1 < t.Count AndAlso t(i + 1).Kind = "'"c Then t(i).Text = ""
            Next
            ' SELECT TOP n / TOP(n) of the outer query: LIMIT n at its end.
            Dim top = t.FindIndex(Function(x) x.Kind = "w"c AndAlso x.Text.ToUpperInvariant() = "TOP")
            If top > 0 AndAlso Not t.Take(top).Any(Function(x) x.Kind = "("c) Then
                Dim n = NextTok(t, top), last = If(n >= 0 AndAlso t(n).Kind = "("c, Match(t, n), n)
                If last >= 0 Then
                    Dim count = Text(t, n, last).Trim("("c, ")"c)
                    t.RemoveRange(top, last - top + 1)
                    t.Add(New Tok With {.Text = " LIMIT " & count, .Kind = "x"c})
                End If
            End If
            ' Calls, from the last back, so that a call inside another is rewritten first.
            For i = t.Count - 1 To 0 Step -1
                Dim open = NextTok(t, i)
                If t(i).Kind <> "w"c OrElse open < 0 OrElse t(open).Kind <> "("c Then Continue For
                Dim close = Match(t, open), callArgs = Args(t, open, close)
                Select Case t(i).Text.ToUpperInvariant()
                    Case "ISNULL"
                        If callArgs.Count = 2 Then t(i).Text = "IFNULL"
                        ' T-SQL's result has the first argument's type: of a date column, a date ('' is 1900-01-01).
                        Dim first = Text(t, callArgs(0)(0), callArgs(0)(1))
                        If callArgs.Count = 2 AndAlso columnType IsNot Nothing AndAlso Regex.IsMatch(columnType(first), "^(datetime|date|timestamp)$", RegexOptions.IgnoreCase) Then
                            Put(t, i, close, "COALESCE(" & first & ", CAST(" & Text(t, callArgs(1)(0), callArgs(1)(1)) & " AS DATETIME), TIMESTAMP '1900-01-01 00:00:00')")
                        End If
                    Case "STR"
                        Dim length = If(callArgs.Count > 1, Text(t, callArgs(1)(0), callArgs(1)(1)), "10")
                        Dim places = If(callArgs.Count > 2, Text(t, callArgs(2)(0), callArgs(2)(1)), "0")
                        ' T-SQL's STR fills the field with asterisks when the number needs more
                        ' than length characters (STR(12345, 3) gives ***), while LPAD here cuts
                        ' the text to length and gives 123.
                        Put(t, i, close, "LPAD(ROUND(" & Text(t, callArgs(0)(0), callArgs(0)(1)) & ", " & places & "), " & length & ", ' ')")
                    Case "ISNUMERIC"
                        ' T-SQL's ISNUMERIC also gives 1 for forms this pattern rejects, such as
                        ' '1e5' or '$', and gives 0 for NULL, where REGEXP gives NULL.
                        Put(t, i, close, "(" & Text(t, open + 1, close - 1) & " REGEXP '^[-+]?[0-9]+([.][0-9]+)?$')")
                    Case "CONVERT"
                        ' Any third, style argument is dropped: CONVERT(varchar, d, 103) gives
                        ' dd/mm/yyyy text in T-SQL, but here it gives the default yyyy-mm-dd form
                        ' of CAST.
                        If callArgs.Count >= 2 Then Put(t, i, close, "CAST(" & Text(t, callArgs(1)(0), callArgs(1)(1)) & " AS " & SqlType(Text(t, callArgs(0)(0), callArgs(0)(1))) & ")")
                    Case "CAST"
                        Dim asAt = t.FindLastIndex(close, close - open, Function(x) x.Kind = "w"c AndAlso x.Text.ToUpperInvariant() = "AS")
                        If asAt > open Then Put(t, i, close, "CAST(" & Text(t, open + 1, asAt - 1) & " AS " & SqlType(Text(t, asAt + 1, close - 1)) & ")")
                End Select
            Next
            ' a + 'b' + c: a chain of operands joined by + with a string (a literal or a string
            ' function's result) among them.
            Dim k = -1
            While k + 1 < t.Count
                k += 1
                If t(k).Kind <> "+"c Then Continue While
                Dim last = PrevTok(t, k), first = OperandStart(t, last)
                If first < 0 Then Continue While
                Dim ops As New List(Of String) From {Text(t, first, last)}
                Dim literal = IsText(t, first, last), plus = k
                While plus >= 0 AndAlso t(plus).Kind = "+"c
                    Dim a = NextTok(t, plus), b = OperandEnd(t, a)
                    If b < 0 Then Exit While
                    ops.Add(Text(t, a, b))
                    literal = literal OrElse IsText(t, a, b)
                    last = b
                    plus = NextTok(t, b)
                End While
                If literal AndAlso ops.Count > 1 Then
                    Put(t, first, last, "CONCAT(" & String.Join(", ", ops) & ")")
                    k = first
                End If
            End While
            Return String.Concat(t.Select(Function(x) x.Text))
        End Function

        Private Function Tokens(sql As String) As List(Of Tok)
            Dim list As New List(Of Tok), i = 0
            While i < sql.Length
                Dim c = sql(i), j = i + 1, kind = c
                If c = "'"c Then
                    While j < sql.Length
                        If sql(j) = "'"c AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = "'"c Then
                            j += 2
                        ElseIf sql(j) = "'"c Then
                            j += 1 : Exit While
                        Else
                            j += 1
                        End If
                    End While
                ElseIf Char.IsWhiteSpace(c) Then
                    kind = " "c
                    While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                ElseIf Char.IsDigit(c) Then
                    kind = "n"c
                    While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                ElseIf Char.IsLetter(c) OrElse "_@#[""`".IndexOf(c) >= 0 Then
                    kind = "w"c : j = i
                    While j < sql.Length
                        Dim q = "[""`".IndexOf(sql(j))
                        If q >= 0 Then
                            j = sql.IndexOf("]""`"(q), j + 1) + 1
                            If j = 0 Then j = sql.Length
                        ElseIf Char.IsLetterOrDigit(sql(j)) OrElse "_@#$.".IndexOf(sql(j)) >= 0 Then
                            j += 1
                        Else
                            Exit While
                        End If
                    End While
                End If
                list.Add(New Tok With {.Text = sql.Substring(i, j - i), .Kind = kind})
                i = j
            End While
            Return list
        End Function

        Private Function NextTok(t As List(Of Tok), i As Integer) As Integer
            Do : i += 1 : Loop While i < t.Count AndAlso t(i).Kind = " "c
            Return If(i < t.Count, i, -1)
        End Function

        Private Function PrevTok(t As List(Of Tok), i As Integer) As Integer
            Do : i -= 1 : Loop While i >= 0 AndAlso t(i).Kind = " "c
            Return i
        End Function

        ' The ")" that closes the "(" at i, or "(" that opens the ")" at i.
        Private Function Match(t As List(Of Tok), i As Integer) As Integer
            Dim depth = 0, stepBy = If(t(i).Kind = "("c, 1, -1)
            While i >= 0 AndAlso i < t.Count
                If t(i).Kind = "("c Then depth += stepBy
                If t(i).Kind = ")"c Then depth -= stepBy
                If depth = 0 Then Return i
                i += stepBy
            End While
            Return If(stepBy = 1, t.Count - 1, 0)
        End Function

        Private Function Args(t As List(Of Tok), open As Integer, close As Integer) As List(Of Integer())
            Dim list As New List(Of Integer()), start = open + 1, i = open + 1
            While i < close
                If t(i).Kind = "("c Then i = Match(t, i)
                If t(i).Kind = ","c Then list.Add({start, i - 1}) : start = i + 1
                i += 1
            End While
            list.Add({start, close - 1})
            Return list
        End Function

        ' An operand of +: a name, number, literal, rewritten expression, (group) or call.
        Private Function OperandStart(t As List(Of Tok), last As Integer) As Integer
            If last < 0 Then Return -1
            If t(last).Kind = ")"c Then
                Dim open = Match(t, last)
                Return If(open > 0 AndAlso t(open - 1).Kind = "w"c, open - 1, open)
            End If
            Return If("w'nx".IndexOf(t(last).Kind) >= 0, last, -1)
        End Function

        Private Function OperandEnd(t As List(Of Tok), first As Integer) As Integer
            If first < 0 Then Return -1
            If t(first).Kind = "("c Then Return Match(t, first)
            If t(first).Kind = "w"c AndAlso first + 1 < t.Count AndAlso t(first + 1).Kind = "("c Then Return Match(t, first + 1)
            Return If("w'nx".IndexOf(t(first).Kind) >= 0, first, -1)
        End Function

        Private Function IsText(t As List(Of Tok), first As Integer, last As Integer) As Boolean
            If t(first).Kind = "'"c Then Return first = last
            Return Regex.IsMatch(t(first).Text, "^(RTRIM|LTRIM|LPAD|UPPER|LOWER|SUBSTRING|LEFT|RIGHT|REPLACE|CONCAT)(\(|$)", RegexOptions.IgnoreCase)
        End Function

        Private Function Text(t As List(Of Tok), first As Integer, last As Integer) As String
            Return String.Concat(t.Skip(first).Take(last - first + 1).Select(Function(x) x.Text)).Trim()
        End Function

        Private Sub Put(t As List(Of Tok), first As Integer, last As Integer, text As String)
            t.RemoveRange(first, last - first + 1)
            t.Insert(first, New Tok With {.Text = text, .Kind = "x"c})
        End Sub

        Private Function SqlType(name As String) As String
            Dim m = Regex.Match(name, "^\[?(\w+)\]?\s*(\(.*\))?$")
            Dim size = m.Groups(2).Value
            Select Case m.Groups(1).Value.ToUpperInvariant()
                ' In T-SQL's CAST and CONVERT, a char type without a size holds 30 characters and
                ' cuts longer values, while CHAR with no size here sets no such limit.
                Case "VARCHAR", "NVARCHAR", "CHAR", "NCHAR" : Return "CHAR" & If(size.ToUpperInvariant() = "(MAX)", "", size)
                Case "INT", "INTEGER", "BIGINT", "SMALLINT" : Return "SIGNED"
                Case "NUMERIC", "DECIMAL" : Return "DECIMAL" & If(size = "", "(18,0)", size)
                Case "MONEY" : Return "DECIMAL(19,4)"
                Case "DATETIME", "SMALLDATETIME" : Return "DATETIME"
            End Select
            Return name
        End Function

    End Module

End Namespace
