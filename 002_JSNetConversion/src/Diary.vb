' Builds the diary XML for one employee or for every employee linked to a user. GetDiary hands the
' argument string to GetDiaryEntries. GetDiaryEntries reads the flags and calls GetDiaryDates,
' which fills the start and end date strings by reference. It then queries entries through the
' repository, optionally appends bank holidays as non-working days, and serialises the list.
' GetDiaryDates can call GetHolidayYearStart and GetAnniversaryYearStart, which read system
' parameters and employee tables to find the start of an absence or anniversary year. The
' constructor creates the three repositories once, and all calls on the instance use them.
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables

Public Class Diary

    ''' <summary>
    ''' Looked up by user id to list the employee ids of a TEAM diary.
    ''' </summary>
    Private _hrRecordRepository As IHRRecordRepository
    ''' <summary>
    ''' Supplies the diary rows; its GetAll result is extended in place with non-working days.
    ''' </summary>
    Private _diaryEntryRepository As IDiaryEntryRepository
    ''' <summary>
    ''' Consulted only when SHOW_NON_WORKING_DAYS is true.
    ''' </summary>
    Private _bankHolidayRepository As IBankHolidayRepository

    ''' <summary>
    ''' Creates concrete repositories, so a Diary always works against these classes.
    ''' </summary>
    Sub New()
        _hrRecordRepository = New HRRecordRepository
        _diaryEntryRepository = New DiaryEntryRepository
        _bankHolidayRepository = New BankHolidayRepository
    End Sub

    ''' <summary>
    ''' Entry point used by XMLInterface for a DIARY request; returns serialised XML, or an empty
    ''' string when a TEAM has no members.
    ''' </summary>
    Public Function GetDiary(args As String) As String
        Return GetDiaryEntries(args)
    End Function

    Private Function GetDiaryEntries(args As String) As String
        Dim serialiser As New DiaryEntrySerialiser
        Dim records As List(Of HRRecord)
        Dim xml As String
        Dim strID As String, strUserId As String, strActivity As String
        Dim bolTimeSheets As Boolean, bolSessions As Boolean, bolExcludeCourses As Boolean
        Dim strEmployeeIds As New List(Of String)
        Dim strFrom As String = ""
        Dim strTo As String = ""
        Dim startDate As String = ""
        Dim endDate As String = ""
        Dim idList As String = ""

        strID = gfncGetArgument(args, "EMP_ID")
        strUserId = gfncGetArgument(args, "USER_ID")
        strActivity = gfncGetArgument(args, "ACTIVITY")


        ' Flags are read through gfncBoolean and passed straight to the entry repository.
        bolTimeSheets = gfncBoolean(gfncGetArgument(args, "TIME_SHEETS"))
        bolSessions = gfncBoolean(gfncGetArgument(args, "SESSION_CONTRACTS"))
        bolExcludeCourses = gfncBoolean(gfncGetArgument(args, "EXCLUDE_COURSES"))
        Dim bolShowNonWorking As Boolean = gfncBoolean(gfncGetArgument(args, "SHOW_NON_WORKING_DAYS"))

        ' Must run before the queries because it fills startDate and endDate, which both the entry
        ' lookup and the bank holiday lookup use.
        GetDiaryDates(args, startDate, endDate)

        ' TEAM gathers the emp_id of every record for the user into an IN-clause list; any other
        ' activity uses EMP_ID alone.
        If strActivity = "TEAM" Then
            records = _hrRecordRepository.GetAllByUserId(strUserId)
            If records.Count > 0 Then
                For Each record As HRRecord In records
                    strEmployeeIds.Add(record.emp_id)
                Next
                idList = SqlConverter.ConvertListToInClause(strEmployeeIds)
            Else
                ' An empty team returns an empty string before any diary query runs.
                Return ""
            End If
        Else
            ' Apostrophes are doubled and the id wrapped in quotes, so O'NEIL becomes 'O''NEIL',
            ' one quoted literal.
            idList = String.Format("'{0}'", Replace(strID, "'", "''"))
        End If

        Dim diaryEntries = _diaryEntryRepository.GetAll(strActivity, bolTimeSheets, bolSessions, bolExcludeCourses, idList, startDate, endDate)
        'After entries have been retrieved from database add non-working days if required
        If bolShowNonWorking Then
            ' Bank holidays use the same date range; each becomes an entry of type N with only its
            ' labels and date set, appended after the database rows.
            Dim bankHolidays = _bankHolidayRepository.GetAll(startDate, endDate)
            If bankHolidays.Count > 0 Then
                For Each bankHoliday As BankHoliday In bankHolidays
                    diaryEntries.Add(New DiaryEntry With {
                        .type_id = "N",
                        .description = "Non-working day",
                        .knownas = "Non-working day",
                        .Date = bankHoliday.bank_holiday
                    })
                Next
            End If
        End If

        xml = serialiser.Serialise(diaryEntries)

        Return xml

    End Function

    ''' <summary>
    ''' Resolves the query range from the args. A MONTH/YEAR pair, or SELECTED_MONTH/SELECTED_YEAR,
    ''' gives that whole month. Otherwise USER diaries use START_DATE and END_DATE, and other
    ''' activities use a holiday year, an anniversary year, an explicit start or a calendar year.
    ''' String to Date conversions use the current culture, so the day-first strings assume
    ''' day-first order.
    ''' </summary>
    Private Sub GetDiaryDates(args As String, ByRef startDate As String, ByRef endDate As String)

        Dim strEmployeeId As String = RTrim(gfncGetArgument(args, "EMP_ID"))
        Dim xstrStartDate As String = RTrim(gfncGetArgument(args, "START_DATE"))
        Dim xstrEndDate As String = RTrim(gfncGetArgument(args, "END_DATE"))
        Dim xstrMonth As String = RTrim(gfncGetArgument(args, "MONTH"))
        Dim xstrYear As String = RTrim(gfncGetArgument(args, "YEAR"))
        Dim xstrActivity As String = RTrim(gfncGetArgument(args, "ACTIVITY"))

        ' The SELECTED_ values are fallbacks used only when MONTH or YEAR is blank.
        If xstrMonth = "" Then xstrMonth = UCase(Trim(gfncGetArgument(args, "SELECTED_MONTH")))
        If xstrYear = "" Then xstrYear = UCase(Trim(gfncGetArgument(args, "SELECTED_YEAR")))

        If Not xstrMonth.Length = 0 AndAlso Not xstrYear.Length = 0 Then
            ' Month 3 gives 01/03/<year>; adding a month and subtracting a day gives 31/03/<year>,
            ' and month 2 of a leap year ends on day 29.
            xstrStartDate = "01/" & Format(CInt(xstrMonth), "00") & "/" & xstrYear

            Dim myStartDate As Date = xstrStartDate
            Dim myEndDate As Date
            myEndDate = DateAdd("M", 1, myStartDate)
            myEndDate = DateAdd("D", -1, myEndDate)
            xstrEndDate = myEndDate

            ' Both bounds go through gfncDateToDB here and at the end of the non-USER branch, but
            ' not in the USER branch.
            xstrStartDate = gfncDateToDB(xstrStartDate)
            xstrEndDate = gfncDateToDB(xstrEndDate)
        Else
            If xstrActivity = "USER" Then 'User Diary
                ' An invalid START_DATE becomes an empty string, leaving the range open at the
                ' start.
                If Not IsDate(xstrStartDate) Then
                    xstrStartDate = ""
                Else
                    xstrStartDate = Format(CDate(xstrStartDate), "dd/MM/yyyy")
                End If
                ' A missing or invalid END_DATE defaults to 31/12 of the current year.
                If Not IsDate(xstrEndDate) Then xstrEndDate = "31/12/" & DatePart("yyyy", System.DateTime.Now)
                xstrEndDate = Format(CDate(xstrEndDate), "dd/MM/yyyy")
            Else
                xstrYear = Trim(gfncGetArgument(args, "YEAR"))
                ' 0 means no usable year. For example, "24" becomes 2024, while "1850" falls
                ' outside 1990 to 2100, becomes 0 and then the current year.
                Dim lngYear As Double = 0 'All Dates
                If IsNumeric(xstrYear) Then
                    lngYear = xstrYear
                    If lngYear > 0 And lngYear < 100 Then lngYear = 2000 + lngYear
                    If lngYear < 1990 Or lngYear > 2100 Then lngYear = 0
                End If
                If lngYear = 0 Then lngYear = DatePart("yyyy", System.DateTime.Now)

                Dim strDisplayType As String = UCase(Trim(gfncGetArgument(args, "DATE_DISPLAY_TYPE")))
                ' HOL_YEAR and ANN_YEAR fill a start only when no valid one was supplied; ANN_YEAR
                ' also needs an employee id.
                If strDisplayType = "HOL_YEAR" Then
                    ' Called with no absence date, so GetHolidayYearStart skips its year-shifting
                    ' loops.
                    If Not IsDate(xstrStartDate) Then xstrStartDate = GetHolidayYearStart(strEmployeeId, "")
                End If
                If strDisplayType = "ANN_YEAR" Then
                    If Not strEmployeeId = "" Then
                        If Not IsDate(xstrStartDate) Then
                            xstrStartDate = ""
                            xstrStartDate = GetAnniversaryYearStart(strEmployeeId, xstrStartDate)
                        End If
                    End If
                End If
                If IsDate(xstrStartDate) Then
                    If Not IsDate(xstrEndDate) Then 'Default to one year
                        Dim intPos As Integer
                        ' Only when no end date is given, the day is replaced by 01 by keeping
                        ' everything from the first slash. So 15/04/yyyy becomes 01/04/yyyy, and
                        ' the end becomes a year later less a day, 31/03 of the next year.
                        intPos = InStr(1, xstrStartDate, "/", CompareMethod.Text)
                        If intPos > 0 Then
                            xstrStartDate = "01" & Mid(xstrStartDate, intPos)
                        End If
                        Dim myStartDate As Date = Format(CDate(xstrStartDate), "yyyy-MM-dd")
                        Dim myEndDate As Date
                        myEndDate = DateAdd("yyyy", 1, myStartDate)
                        myEndDate = DateAdd("d", -1, myEndDate)
                        xstrEndDate = myEndDate
                    End If
                Else
                    ' Without a valid start from the args or the display type, the range begins on
                    ' 1 January of the chosen year.
                    xstrStartDate = "01/01/" & lngYear
                End If
                ' Round-tripping through DateTime normalises values such as 1/4/yyyy to
                ' dd/MM/yyyy; the invariant culture writes slashes whatever the machine's date
                ' separator.
                Dim dtStartDate As DateTime = Convert.ToDateTime(xstrStartDate)
                xstrStartDate = dtStartDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                If Not IsDate(xstrEndDate) Then
                    ' End defaults to 31 December of the chosen year only when no earlier step set
                    ' a valid one.
                    xstrEndDate = "31/12/" & lngYear
                End If
                Dim dtEndDate As DateTime = Convert.ToDateTime(xstrEndDate)
                xstrEndDate = dtEndDate.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

                Dim fromDate As Date = xstrStartDate
                Dim toDate As Date = xstrEndDate

                xstrStartDate = gfncDateToDB(xstrStartDate)
                xstrEndDate = gfncDateToDB(xstrEndDate)
            End If
        End If

        startDate = xstrStartDate
        endDate = xstrEndDate

    End Sub

    ''' <summary>
    ''' Finds an employee's absence-year start as dd/MM/yyyy, or an empty string when no date is
    ''' found. When ABSYEARAN starts with Y it uses the anniversary year. Otherwise it uses the
    ''' latest PNLEMPHOL start on or before the absence date, or today, for the current variation.
    ''' Failing both, it uses the ABSYEAR parameter.
    ''' </summary>
    Private Function GetHolidayYearStart(Optional strEMP_ID As String = "", Optional strAbsenceStartDate As String = "")
        Dim strYearStart As String

        If strEMP_ID.Length > 0 Then
            If Left(UCase(Trim(gGetParameter("", "PNL", "ABSYEARAN", ""))), 1) = "Y" Then
                strYearStart = GetAnniversaryYearStart(strEMP_ID, "")

                ' Moves the anniversary start forward a year at a time until its year end is no
                ' longer before the absence date.
                If IsDate(strYearStart) And IsDate(strAbsenceStartDate) Then
                    Dim dteAnniversaryYearEnd As Date
                    dteAnniversaryYearEnd = strYearStart
                    dteAnniversaryYearEnd = DateAdd("d", -1, dteAnniversaryYearEnd)
                    dteAnniversaryYearEnd = DateAdd("yyyy", 1, dteAnniversaryYearEnd)
                    Do While dteAnniversaryYearEnd < strAbsenceStartDate
                        strYearStart = DateAdd("yyyy", 1, CDate(strYearStart))
                        dteAnniversaryYearEnd = DateAdd("yyyy", 1, dteAnniversaryYearEnd)
                    Loop
                End If
            Else
                Dim StartDate As String = DateTime.Now.ToString("dd/MM/yyyy")
                If IsDate(strAbsenceStartDate) Then StartDate = strAbsenceStartDate
                ' Values are quoted with apostrophes doubled, and rows are ordered newest first,
                ' so the latest start on or before the date comes first.
                Dim sql As String = "select START_DATE from PNLEMPHOL where VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' and EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "' and START_DATE <= '" & gfncDateToDB(StartDate) & "' order by START_DATE desc"
                StartDate = gfncGetDataItemFromSQL(sql, "", "")
                If StartDate <> "" Then strYearStart = StartDate
            End If
        End If

        If strYearStart = "" Then
            strYearStart = gGetParameter("", "PNL", "ABSYEAR", "dd/MM/yyyy")
            strYearStart = UCase(Trim(strYearStart))
        End If

        ' With an absence date, the start moves by whole years until the date lies between the
        ' start and a year later less a day. For example, a 01/04 start and a February absence
        ' move the start back to 01/04 of the prior year.
        If IsDate(strYearStart) Then 'force year start into the current absence year
            If IsDate(strAbsenceStartDate) Then
                Dim dteStartDate As Date = strAbsenceStartDate
                Dim dteYearStart As Date = strYearStart
                Dim dteYearEnd As Date = DateAdd("yyyy", 1, dteYearStart)
                dteYearEnd = DateAdd("d", -1, dteYearEnd)
                While dteStartDate < dteYearStart
                    dteYearStart = DateAdd("yyyy", -1, dteYearStart)
                End While
                While dteStartDate > dteYearEnd
                    dteYearStart = DateAdd("yyyy", 1, dteYearStart)
                    dteYearEnd = DateAdd("yyyy", 1, dteYearStart)
                    dteYearEnd = DateAdd("d", -1, dteYearEnd)
                End While
                strYearStart = dteYearStart
            End If
            GetHolidayYearStart = Format(CDate(strYearStart), "dd/MM/yyyy")
        Else
            GetHolidayYearStart = ""
        End If

    End Function

    ''' <summary>
    ''' Returns the first of the month of the employee's latest anniversary not after today, or an
    ''' empty string for a blank id or an invalid date. The ANNIVBASED parameter names the source
    ''' column, which is read from PNLEMPMSTX only for CURR_ROLE_START_DATE.
    ''' </summary>
    Private Function GetAnniversaryYearStart(strEMP_ID As String, Optional strSTARTDATE As String = "")

        ' ********************************************************************************
        ' This function is used to get the anniversary year start anniversary based on the
        ' system parameter 'ADMANNIVBASED' if this is empty the ADMANNIVBASED date will
        ' automatically be set to 'DATE_START'.  This should also work if the role_start
        ' field is available if set to 'CURR_ROLE_START_DATE'
        ' ********************************************************************************

        strEMP_ID = UCase(RTrim(strEMP_ID))

        If strEMP_ID = "" Then
            GetAnniversaryYearStart = ""
            Exit Function
        End If

        Dim strANNIVBASED As String

        strANNIVBASED = gGetParameter("", "ADM", "ANNIVBASED", "")
        If strANNIVBASED.Length = 0 Then strANNIVBASED = "DATE_START"

        strSTARTDATE = UCase(Trim(strSTARTDATE))
        ' A start date supplied by the caller skips the table lookup.
        If strSTARTDATE = "" Then
            If strANNIVBASED = "CURR_ROLE_START_DATE" Then
                strSTARTDATE = "" & gfncGetDataItem("PNLEMPMSTX", strEMP_ID, strANNIVBASED, "EMP_ID")
            Else
                strSTARTDATE = "" & gfncGetDataItem("PNLEMPMST", strEMP_ID, strANNIVBASED, "EMP_ID")
            End If
            strSTARTDATE = UCase(Trim(strSTARTDATE))
        End If

        If IsDate(strSTARTDATE) Then
            Dim myStartDate As Date = Format(strSTARTDATE, "yyyy-MM-dd")
            ' Steps forward a year at a time and keeps the last value not after today; for a date
            ' still in the future the loop never runs and the original string stays.
            While myStartDate <= CDate(DateTime.Now.ToString("dd/MM/yyyy"))
                strSTARTDATE = myStartDate
                myStartDate = DateAdd("yyyy", 1, myStartDate)
            End While
            strSTARTDATE = Format(strSTARTDATE, "dd/MM/yyyy")
            ' Keeps everything from the fourth character, so a dd/MM/yyyy value such as 15/04/yyyy
            ' becomes 01/04/yyyy.
            strSTARTDATE = "01/" & Mid(strSTARTDATE, 4)
        Else
            strSTARTDATE = ""
        End If

        GetAnniversaryYearStart = strSTARTDATE

    End Function

End Class
