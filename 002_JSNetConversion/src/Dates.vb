''' <summary>
''' Converts date strings between output patterns and compares them. The first two functions accept
''' only a fixed list of exact input patterns. The rest parse leniently with the current culture.
''' Every function returns an empty string, or False, when parsing fails.
''' </summary>
Public Module Dates
    Public Function FormatDateStandard(ByVal sdate As String) As String
        ' A value with a time, such as the dd/MM/yyyy HH:mm:ss form, still matches and the time is
        ' simply dropped. A slash in these patterns stands for the current culture's date
        ' separator, not always a literal slash.
        Dim Formats = {"yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy",
                       "yyyy-MM-dd HH:mm:ss"}
        Dim result As DateTime

        If DateTime.TryParseExact(sdate, Formats, Nothing,
                    Globalization.DateTimeStyles.None, result) Then
            FormatDateStandard = result.ToString("yyyy-MM-dd")
        Else
            FormatDateStandard = ""
        End If

    End Function
    Public Function FormatDateTimeIso8601(ByVal sdate As String) As String
        ' Unlike FormatDateStandard, this list lacks the dash form with a time, so that input
        ' returns an empty string. Date-only input gets midnight and ends in T00:00:00.
        Dim Formats = {"yyyy-MM-dd", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd", "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}
        Dim result As DateTime

        If DateTime.TryParseExact(sdate, Formats, Nothing,
                    Globalization.DateTimeStyles.None, result) Then
            FormatDateTimeIso8601 = result.ToString("yyyy-MM-ddTHH:mm:ss")
        Else
            FormatDateTimeIso8601 = ""
        End If

    End Function
    Public Function FormatDateTimeStandard(ByVal sdatetime As String) As String
        ' TryParse only checks the input. Convert.ToDateTime then converts it again with the same
        ' current culture, so the two agree.
        If Not DateTime.TryParse(sdatetime, Nothing) Then Return ""
        Dim d As New Date
        d = Convert.ToDateTime(sdatetime)
        FormatDateTimeStandard = d.ToString("yyyy-MM-dd HH:mm:ss")
    End Function
    Public Function FormatDateTimeUk(ByVal sdatetime As String) As String
        If Not DateTime.TryParse(sdatetime, Nothing) Then Return ""
        Dim d As New Date
        d = Convert.ToDateTime(sdatetime)
        ' The slash in this output pattern becomes the culture's date separator, so output differs
        ' where that separator is not a slash.
        FormatDateTimeUk = d.ToString("dd/MM/yyyy HH:mm:ss")
    End Function
    Public Function FormatDateUk(ByVal sdatetime As String) As String
        If Not DateTime.TryParse(sdatetime, Nothing) Then Return ""
        Dim d As New Date
        d = Convert.ToDateTime(sdatetime)
        FormatDateUk = d.ToString("dd/MM/yyyy")
    End Function
    Public Function IsDateEqual(ByVal sDate1 As String, ByVal sDate2 As String) As Boolean
        If Not DateTime.TryParse(sDate1, Nothing) OrElse Not DateTime.TryParse(sDate2, Nothing) Then
            Return False
        End If
        Dim d1 As Date = Date.Parse(sDate1)
        Dim d2 As Date = Date.Parse(sDate2)
        ' Compare includes the time of day, so the same calendar date with different times is not
        ' equal.
        Return Date.Compare(d1, d2) = 0
    End Function
End Module
