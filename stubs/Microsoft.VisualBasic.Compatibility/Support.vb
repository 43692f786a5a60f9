' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, not to
' be had under Mono): the members the parts call, VB6.Format and VB6.TwipsPerPixelX.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ''' <summary>
        ''' Formats as VB6 did: "&gt;" and "&lt;" give upper and lower case, numeric or date text is
        ''' converted first, and "m" after an hour or before a second means minutes.
        ''' </summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If Expression Is Nothing OrElse IsDBNull(Expression) Then Return ""
            If Style = ">" Then Return UCase(CStr(Expression))
            If Style = "<" Then Return LCase(CStr(Expression))
            If TypeOf Expression Is String Then
                If IsNumeric(Expression) Then
                    Expression = CDbl(Expression)
                ElseIf IsDate(Expression) Then
                    Expression = CDate(Expression)
                Else
                    Return CStr(Expression)
                End If
            End If
            If TypeOf Expression Is Date Then Style = MinutesStyle(Style)
            Return Strings.Format(Expression, Style)
        End Function

        ' VB6 reads "m"/"mm" as minutes after an hour or before a second, .NET as "m"/"mm" always
        ' minutes and "M"/"MM" month: turn the VB6 style into the .NET one.
        Private Function MinutesStyle(ByVal Style As String) As String
            If Style Is Nothing OrElse Style.Length < 2 Then Return Style
            Dim sb As New System.Text.StringBuilder()
            Dim lastToken As Char = " "c
            Dim i As Integer = 0
            While i < Style.Length
                Dim c As Char = Style(i)
                If Char.ToLower(c) = "m"c Then
                    Dim j As Integer = i
                    While j < Style.Length AndAlso Char.ToLower(Style(j)) = "m"c
                        j += 1
                    End While
                    Dim k As Integer = j
                    While k < Style.Length AndAlso Not Char.IsLetter(Style(k))
                        k += 1
                    End While
                    Dim minutes As Boolean = (j - i <= 2) AndAlso (lastToken = "h"c OrElse (k < Style.Length AndAlso Char.ToLower(Style(k)) = "s"c))
                    sb.Append(If(minutes, "m"c, "M"c), j - i)
                    lastToken = "m"c
                    i = j
                Else
                    If Char.IsLetter(c) Then lastToken = Char.ToLower(c)
                    sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Twips (1/1440 inch) per screen pixel across.</summary>
        Public Function TwipsPerPixelX() As Single
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return 1440.0F / g.DpiX
            End Using
        End Function

    End Module

End Namespace
