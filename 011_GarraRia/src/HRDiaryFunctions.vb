Option Strict Off
Option Explicit On
Imports ADODB

Public Module HRDiaryFunctions

    Public Function WEEK_START() As String

        Dim DEnt As Date
        DEnt = System.DateTime.Now

        ' With Monday as first day, DatePart "w" gives 1 for Monday, so this walks back to Monday.
        ' A Monday returns today, and a Thursday steps back three days.
        Do Until DatePart("w", DEnt, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 1
            DEnt = DateAdd("d", -1, DEnt)
        Loop

        WEEK_START = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function PREV_WEEK_START() As String

        Dim DEnt As Date
        ' Implicit conversion turns the dd/MM/yyyy string back into a Date, reading it in the
        ' current culture's date order.
        DEnt = WEEK_START
        DEnt = DateAdd("d", -7, DEnt)

        PREV_WEEK_START = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function NEXT_WEEK_START() As String

        Dim DEnt As Date
        DEnt = WEEK_START
        DEnt = DateAdd("d", 7, DEnt)

        NEXT_WEEK_START = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function WEEK_END() As String

        Dim DEnt As Date
        DEnt = System.DateTime.Now

        ' This walks forward to Sunday, which is 7; a Sunday returns today.
        Do Until DatePart("w", DEnt, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = 7
            DEnt = DateAdd("d", 1, DEnt)
        Loop

        WEEK_END = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function PREV_WEEK_END() As String

        Dim DEnt As Date
        DEnt = WEEK_END
        DEnt = DateAdd("d", -7, DEnt)

        PREV_WEEK_END = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function NEXT_WEEK_END() As String

        Dim DEnt As Date
        DEnt = WEEK_END
        DEnt = DateAdd("d", 7, DEnt)

        NEXT_WEEK_END = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function MONTH_START() As String

        Dim strTEMP As String
        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        ' The first two characters of the formatted date, the day, are replaced with "01".
        MONTH_START = "01" & Mid(strTEMP, 3)

    End Function

    Public Function PREV_MONTH_START() As String

        Dim DEnt As Date
        DEnt = MONTH_START
        DEnt = DateAdd("m", -1, DEnt)

        PREV_MONTH_START = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function NEXT_MONTH_START() As String

        Dim DEnt As Date
        DEnt = MONTH_START
        DEnt = DateAdd("m", 1, DEnt)

        NEXT_MONTH_START = Format(DEnt, "dd/MM/yyyy")

    End Function

    Public Function MONTH_END(Optional ByVal strDate As String = "") As String

        Dim strTEMP As String
        Dim strMONTH, strYEAR As String
        Dim intYEAR As Integer
        Dim strDAYS As String

        ' A missing or unparsable strDate means the current month.
        If Not IsDate(strDate) Then strDate = System.DateTime.Now
        strTEMP = Format(CDate(strDate), "dd/MM/yyyy")

        strMONTH = Mid(strTEMP, 4, 2)
        strYEAR = Mid(strTEMP, 7)
        strDAYS = "31"

        Select Case strMONTH
            Case "02"
                intYEAR = CInt(strYEAR)
                ' Century years are leap only when divisible by 400, other years when divisible by
                ' 4: 2000 gives 29, 1900 gives 28, 2024 gives 29.
                If IIf(intYEAR Mod 100 = 0, intYEAR Mod 400 = 0, intYEAR Mod 4 = 0) = True Then
                    strDAYS = "29"
                Else
                    strDAYS = "28"
                End If
            Case "04", "06", "09", "11"
                strDAYS = "30"
            Case "01", "03", "05", "07", "08", "10", "12"
                strDAYS = "31"
        End Select

        MONTH_END = strDAYS & "/" & strMONTH & "/" & strYEAR

    End Function

    Public Function PREV_MONTH_END() As String

        Dim DEnt As Date
        DEnt = MONTH_END
        ' DateAdd clamps to the target month's length, so 31/03 minus one month gives 28/02 or
        ' 29/02. MONTH_END then recomputes that month's last day, so the clamp does not affect the
        ' result.
        DEnt = DateAdd("m", -1, DEnt)

        PREV_MONTH_END = MONTH_END(CStr(DEnt))

    End Function

    Public Function NEXT_MONTH_END() As String

        Dim DEnt As Date
        DEnt = MONTH_END
        ' For example, 30/04 plus one month is 30/05, and MONTH_END turns it into 31/05.
        DEnt = DateAdd("m", 1, DEnt)

        NEXT_MONTH_END = MONTH_END(CStr(DEnt))

    End Function

    Public Function ACA_YEAR_START() As String

        Dim strTEMP As String

        ' The academic year start is the PAY WEEK1START parameter as stored. An empty parameter
        ' gives empty, and the PREV and NEXT helpers pass that empty on.
        strTEMP = HRDataFunctions.gGetParameter(String.Empty, "PAY", "WEEK1START", "", "")
        If strTEMP = String.Empty Then
            ACA_YEAR_START = String.Empty
        Else
            ACA_YEAR_START = strTEMP
        End If

    End Function

    Public Function PREV_ACA_YEAR_START() As String

        Dim DEnt As String
        Dim strDate As String = ACA_YEAR_START()

        ' An empty or non-date parameter gives empty rather than an error.
        If IsDate(strDate) Then
            DEnt = CDate(strDate)
            DEnt = DateAdd("yyyy", -1, DEnt)
            PREV_ACA_YEAR_START = Format(DEnt, "dd/MM/yyyy")
        Else
            PREV_ACA_YEAR_START = String.Empty
        End If

    End Function

    Public Function NEXT_ACA_YEAR_START() As String

        Dim DEnt As String
        Dim strDate As String = ACA_YEAR_START()

        If IsDate(strDate) Then
            DEnt = CDate(strDate)
            DEnt = DateAdd("yyyy", 1, DEnt)
            NEXT_ACA_YEAR_START = Format(DEnt, "dd/MM/yyyy")
        Else
            NEXT_ACA_YEAR_START = String.Empty
        End If

    End Function

    Public Function ACA_YEAR_END() As String

        Dim DEnt As Date
        Dim strTEMP As String

        strTEMP = HRDataFunctions.gGetParameter(String.Empty, "PAY", "WEEK1START", "", "")
        If strTEMP = String.Empty Or IsDate(strTEMP) = False Then
            ACA_YEAR_END = String.Empty
        Else
            ' The end is one year on, less one day: a start of 01/09/2023 gives 31/08/2024.
            DEnt = CDate(strTEMP)
            DEnt = DateAdd("yyyy", 1, DEnt)
            DEnt = DateAdd("d", -1, DEnt)
            strTEMP = Format(DEnt, "dd/MM/yyyy")
            ACA_YEAR_END = strTEMP
        End If

    End Function

    Public Function PREV_ACA_YEAR_END() As String

        Dim DEnt As String
        Dim strDate As String = ACA_YEAR_END()

        PREV_ACA_YEAR_END = String.Empty
        If IsDate(strDate) Then
            DEnt = CDate(strDate)
            DEnt = DateAdd("yyyy", -1, DEnt)
            PREV_ACA_YEAR_END = Format(DEnt, "dd/MM/yyyy")
        Else
            PREV_ACA_YEAR_END = String.Empty
        End If

    End Function

    Public Function NEXT_ACA_YEAR_END() As String

        Dim DEnt As String
        Dim strDate As String = ACA_YEAR_END()

        If IsDate(strDate) Then
            DEnt = CDate(strDate)
            DEnt = DateAdd("yyyy", 1, DEnt)
            NEXT_ACA_YEAR_END = Format(DEnt, "dd/MM/yyyy")
        Else
            NEXT_ACA_YEAR_END = String.Empty
        End If

    End Function

    Public Function CAL_YEAR_START() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        CAL_YEAR_START = "01/01/" & strTEMP

    End Function

    Public Function PREV_CAL_YEAR_START() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        ' The year text is turned into a number so it can step by one; for example, year 2024
        ' gives 01/01/2023.
        strTEMP = CStr(CDbl(strTEMP) - 1)
        PREV_CAL_YEAR_START = "01/01/" & strTEMP

    End Function

    Public Function PREV_YEAR_START() As String
        PREV_YEAR_START = PREV_CAL_YEAR_START
    End Function

    Public Function NEXT_YEAR_START() As String
        NEXT_YEAR_START = NEXT_CAL_YEAR_START
    End Function

    Public Function NEXT_CAL_YEAR_START() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        strTEMP = CStr(CDbl(strTEMP) + 1)
        NEXT_CAL_YEAR_START = "01/01/" & strTEMP

    End Function

    Public Function CAL_YEAR_END() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        CAL_YEAR_END = "31/12/" & strTEMP

    End Function

    Public Function PREV_YEAR_END() As String
        PREV_YEAR_END = PREV_CAL_YEAR_END
    End Function

    Public Function NEXT_YEAR_END() As String
        NEXT_YEAR_END = NEXT_CAL_YEAR_END
    End Function

    Public Function PREV_CAL_YEAR_END() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        strTEMP = CStr(CDbl(strTEMP) - 1)

        PREV_CAL_YEAR_END = "31/12/" & strTEMP

    End Function

    Public Function NEXT_CAL_YEAR_END() As String

        Dim strTEMP As String

        strTEMP = Format(System.DateTime.Now, "dd/MM/yyyy")
        strTEMP = Mid(strTEMP, 7)
        strTEMP = CStr(CDbl(strTEMP) + 1)

        NEXT_CAL_YEAR_END = "31/12/" & strTEMP

    End Function

    'gsubDiaryDelete IS THE ROUTINE USED TO DELETE RECORDS FROM THE
    'PNLEMPDAY TABLE WHICH ARE DIARY ENTRIES AUTOMATICALLY CREATED
    'BY DIARY RULES.
    '
    'OPTIONAL PARAMETERS INDICATE COMBINATIONS OF PRIMARY KEY VALUES
    'TO ALLOW THE FUNCTION TO DELETE INDIVIDUAL OR MULTIPLE RECORDS.
    'IF ALL KEY PARAMETERS ARE OMITTED NOTHING IS DELETED.
    '
    'EXAMPLES:-
    'gsubDiaryDelete(strEMP_ID:="123456", strSEQ_ID:="10", strTYPE_ID:="AB")
    'To delete a single record.
    '
    'gsubDiaryDelete(strEMP_ID:="123456", strTYPE_ID:="AB")
    'To delete all diary entries created from the employee absence(AB)
    'diary type for 123456.
    '
    'Entity was added as an option which can be used to find the records based upon the entityID.
    'It was added for the letter producing programs.  If Entity is passed without a type then
    'the letter diary type of that entity is used.
    Public Sub gsubDiaryDelete(Optional ByVal strEMP_ID As String = "", Optional ByVal strSEQ_ID As String = "", Optional ByVal strEntity As String = "", Optional ByVal strTYPE_ID As String = "", Optional ByVal strDIARY_TYPE_ID As String = "")

        Dim strENTITY_WHERE As String = ""  'clause that states the entity the diary belongs to (PNL or PAY)
        Dim strSQL As String                'SQL Query.

        'THE FUNCTION USES AN SQL 'WHERE' CLAUSE TO BUILD THE STRING USED
        'TO DELETE THE RECORDS.
        'AT LEAST ONE OF THE PRIMARY KEY FIELDS IN THE 'WHERE' CLAUSE IS REQUIRED
        'TO ENSURE A VALID TABLE LOOKUP.
        strEMP_ID = UCase(RTrim(strEMP_ID))
        ' EMP_ID loses only its trailing spaces while the other keys are fully trimmed, so leading
        ' spaces stay part of the EMP_ID compared.
        strSEQ_ID = UCase(Trim(strSEQ_ID))
        strTYPE_ID = UCase(Trim(strTYPE_ID))
        strEntity = UCase(Trim(strEntity))

        'IF THE ENTITY WAS PASSED WITHOUT A TYPE, USE THE LETTER DIARY TYPE OF THE ENTITY.
        If strEntity <> "" And strTYPE_ID = "" Then
            ' gfncDiaryType may return empty here; the guard below then treats the call as having
            ' no key.
            strTYPE_ID = UCase(Trim(gfncDiaryType(strEntity, "LETTER")))
        End If

        ' At least one of EMP_ID, SEQ_ID or TYPE_ID must be non-empty. An entity alone counts only
        ' through its letter type, so if that lookup is empty nothing is deleted. DIARY_TYPE_ID
        ' alone never allows a delete.
        If Not (strEMP_ID = "" And strSEQ_ID = "" And strTYPE_ID = "") Then

            strDIARY_TYPE_ID = UCase(Trim(strDIARY_TYPE_ID))
            ' Only A and D are kept; any other value counts as not given.
            If strDIARY_TYPE_ID <> "A" And strDIARY_TYPE_ID <> "D" Then
                strDIARY_TYPE_ID = ""
            End If

            'NOTE: SINCE EMP_ID IS THE COMPOSITE OF BOTH THE PROFESSIONAL ID
            'AND THE PAY ROLL ID, UPPING THE CASE ALLOWS THE VARIABLE TO
            'BE PASSED AS EITHER PROF OR PAY.
            'THIS ROUTINE IS CALLED FROM BOTH PNLSTAFF AND PAYSTAFF.

            'ADD TO THE SQL, VARIABLE BY VARIABLE.
            'THE REASON FOR THIS IS A DIARY TYPE 'AB' MAY BE ASSOCIATED
            'WITH MANY ABSENCE RECORDS.

            strSQL = "from PNLEMPDAY where VARIATION_ID = '" & VARIATION_ID() & "'"
            ' Every filter is added to a statement already limited to the current VARIATION_ID.
            ' Single quotes are doubled so a value cannot end the SQL literal.
            If strEMP_ID <> "" Then
                strSQL = strSQL & " and EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'"
            End If
            If strSEQ_ID <> "" Then
                strSQL = strSQL & " and SEQ_ID = '" & Replace(strSEQ_ID, "'", "''") & "'"
            End If
            If strTYPE_ID <> "" Then
                ' A comma turns TYPE_ID into an IN list. Items may be bare or already
                ' single-quoted. Quoted items are unwrapped and their doubled quotes undone before
                ' being escaped once, so "AB, CD" and "'AB','CD'" both give IN ('AB','CD').
                If InStr(1, strTYPE_ID, ",", CompareMethod.Text) > 0 Then
                    Dim strTYPE_LIST As String = ""
                    For Each strTYPE_ITEM As String In Split(strTYPE_ID, ",")
                        Dim strTYPE_VALUE As String = Trim(strTYPE_ITEM)
                        If Len(strTYPE_VALUE) >= 2 And Left(strTYPE_VALUE, 1) = "'" And Right(strTYPE_VALUE, 1) = "'" Then
                            strTYPE_VALUE = Replace(Mid(strTYPE_VALUE, 2, Len(strTYPE_VALUE) - 2), "''", "'")
                        End If
                        If strTYPE_LIST <> "" Then strTYPE_LIST = strTYPE_LIST & ","
                        strTYPE_LIST = strTYPE_LIST & "'" & Replace(strTYPE_VALUE, "'", "''") & "'"
                    Next
                    strSQL = strSQL & " and TYPE_ID IN (" & strTYPE_LIST & ")"
                Else
                    strSQL = strSQL & " and TYPE_ID = '" & Replace(strTYPE_ID, "'", "''") & "'"
                End If
            End If
            If strEntity <> "" Then
                strENTITY_WHERE = strENTITY_WHERE & " and ENTITY_ID = '" & Replace(strEntity, "'", "''") & "'"
            End If

            If strDIARY_TYPE_ID <> "" Then
                strENTITY_WHERE = strENTITY_WHERE & " and DIARY_TYPE_ID = '" & strDIARY_TYPE_ID & "'"
            End If
            strSQL = strSQL & strENTITY_WHERE

            'CHECK IF THERE ARE ANY RECORDS TO DELETE.
            If strDataExists("select SEQ_ID " & strSQL, "") = "Y" Then
                'IF THERE ARE RECORDS TO DELETE BUILD A PROPER DELETE QUERY STRING.
                gDataUpdate("delete " & strSQL, "")
            End If
        End If
    End Sub

    'gfncDiaryType RETURNS A DIARY BIT STRING FROM A MAIN PARAMETER STRING.

    'THIS FUNCTION WILL QUERY EITHER THE PNL OR PAY PARAMETER STRING AND RETURN
    'A LIST OF VALUES.
    'THE VALUES ARE STORED IN THE PARAMETER RECORD AS
    '<PROCESS TITLE>=ENTITY-TITLE-ADMIN FORM - OTHER ATTRIBUTES- LETTER
    'THE "DIARY BIT" IDENTIFIES WHICH ONE OF THE VALUES THE CALLER IS INTERESTED IN.
    'SINCE THIS FUNCTION IS CALLED BY VARIOUS DIFFERENT ROUTINES, IT READS THE
    'PNL PARAMETERS FIRST, AND IF IT DOES NOT FIND THE PROCESS TITLE THERE
    'THEN IT READS THE PAY PARAMETERS.

    Public Function gfncDiaryType(ByRef strIn As String, ByRef strBit As String) As String

        Dim strENTRY As String     'STRING RETURNED FROM THE PARAMETER FILE.

        gfncDiaryType = ""

        ' Both parameters are ByRef, so the caller's variables come back trimmed and upper-cased.
        strBit = Trim(UCase(strBit))
        strIn = UCase(Trim(strIn))
        Dim intBIT As Integer = 0   'NUMERIC EQUIVALENT.
        ' These pick a field of the "=" separated entry: ENTITY 1, TITLE 2, FORM 3, LETTER 5.
        ' Fields 0 and 4 cannot be chosen by name. Any other bit name leaves 0, which returns an
        ' empty string.
        If strBit = "ENTITY" Then intBIT = 1
        If strBit = "TITLE" Then intBIT = 2
        If strBit = "FORM" Then intBIT = 3
        If strBit = "LETTER" Then intBIT = 5

        'READ THE STRING FROM THE PARAMETERS FILE.
        If Not (intBIT = 0 Or strIn = "") Then
            ' PAY is read only when PNL has no entry for this title.
            strENTRY = gfncGetEntry("PNL", strIn)
            If strENTRY = "" Then strENTRY = gfncGetEntry("PAY", strIn)

            'IF AN ENTRY WAS FOUND EXTRACT RECOURSE VALUES FROM THE PARAMETER STRING.
            If strENTRY <> "" Then gfncDiaryType = Split(strENTRY, "=")(intBIT)
        End If
    End Function

    'gfncSystemDateVariables RETURNS A DICTIONARY OF SYSTEM RESERVED DATE VARIABLES
    Public Function gfncSystemDateVariables(Optional ByVal bolIncludeDiaryRules As Boolean = False) As Generic.Dictionary(Of String, String)

        ' Each key here is a name gfncParseDate resolves. PREV_YEAR_START and PREV_YEAR_END are
        ' resolved there but are not listed.
        gfncSystemDateVariables = New Generic.Dictionary(Of String, String)
        gfncSystemDateVariables.Add("TODAY", "Today")
        gfncSystemDateVariables.Add("WEEK_START", "Week Start")
        gfncSystemDateVariables.Add("WEEK_END", "Week End")
        gfncSystemDateVariables.Add("MONTH_START", "Month Start")
        gfncSystemDateVariables.Add("MONTH_END", "Month End")
        gfncSystemDateVariables.Add("ACA_YEAR_START", "Academic Start Year")
        gfncSystemDateVariables.Add("ACA_YEAR_END", "Academic End Year")
        gfncSystemDateVariables.Add("CAL_YEAR_START", "Calendar Start Year")
        gfncSystemDateVariables.Add("CAL_YEAR_END", "Calendar End Year")

        gfncSystemDateVariables.Add("PREV_WEEK_START", "Previous Start Week")
        gfncSystemDateVariables.Add("PREV_WEEK_END", "Previous End Week")
        gfncSystemDateVariables.Add("PREV_MONTH_START", "Previous Start Month")
        gfncSystemDateVariables.Add("PREV_MONTH_END", "Previous End Month")
        gfncSystemDateVariables.Add("PREV_ACA_YEAR_START", "Previous Academic Start Year")
        gfncSystemDateVariables.Add("PREV_ACA_YEAR_END", "Previous Academic End Year")
        gfncSystemDateVariables.Add("PREV_CAL_YEAR_START", "Previous Calendar Start Year")
        gfncSystemDateVariables.Add("PREV_CAL_YEAR_END", "Previous Calendar End Year")
        gfncSystemDateVariables.Add("NEXT_WEEK_START", "Next Start Week")
        gfncSystemDateVariables.Add("NEXT_WEEK_END", "Next End Week")
        gfncSystemDateVariables.Add("NEXT_MONTH_START", "Next Start Month")
        gfncSystemDateVariables.Add("NEXT_MONTH_END", "Next Month End")
        gfncSystemDateVariables.Add("NEXT_YEAR_START", "Next Start Year")
        gfncSystemDateVariables.Add("NEXT_YEAR_END", "Next End Year")
        gfncSystemDateVariables.Add("NEXT_ACA_YEAR_START", "Next Academic Start Year")
        gfncSystemDateVariables.Add("NEXT_ACA_YEAR_END", "Next Academic End Year")
        gfncSystemDateVariables.Add("NEXT_CAL_YEAR_START", "Next Calendar Start Year")
        gfncSystemDateVariables.Add("NEXT_CAL_YEAR_END", "Next Calendar End Year")

        If bolIncludeDiaryRules Then
            Dim rsTemp As New Recordset
            ' Only rules with BASE_ON_DATE 'WF' are added, keyed by SEQ_ID with the description as
            ' the label.
            Dim strSQL As String = "SELECT SEQ_ID, DESCRIPTION FROM PNLDRYRULE " & VARIATION_WHERE() & "AND BASE_ON_DATE = 'WF'"
            If gfncEnquiryRecordSet(strSQL, rsTemp, "") Then
                While rsTemp.EOF = False
                    ' Dictionary.Add throws ArgumentException on a repeated key. A rule SEQ_ID
                    ' equal to a reserved name above, or repeated across rules, stops the build.
                    gfncSystemDateVariables.Add(gfncGetValue(rsTemp.Fields("SEQ_ID"), ""), gfncGetValue(rsTemp.Fields("DESCRIPTION"), ""))
                    rsTemp.MoveNext()
                End While
                Call gsubCloseRecordSet(rsTemp)
            End If
        End If

    End Function

    'gfncParseDate TRANSLATES SYSTEM RESERVED DATE VARIABLE NAMES INTO ACTUAL
    '	DATES, RETURNING THE ADO DATAFUNCTION STRING
    '	USED IN PNLEMPDAY AND PNLDRYRULE PROCESSING.
    Public Function gfncParseDate(ByVal strDate As String) As String

        Dim strRET As String
        Dim strReturnVal As String
        strReturnVal = String.Empty

        strRET = String.Empty

        strDate = UCase(Trim(strDate))

        ' Bracketed markers such as "<WEEK_START>" are accepted; the brackets are removed before
        ' matching.
        If Left(strDate, 1) = "<" And Right(strDate, 1) = ">" Then
            strDate = Mid(strDate, 2)
            strDate = Left(strDate, Len(strDate) - 1)
        End If

        ' Empty input and a bare "<>" both end here and give the SQL literal NULL.
        If strDate = "NULL" Or strDate = String.Empty Then
            strReturnVal = "NULL"
        Else
            If strDate = "TODAY" Then
                strRET = Date.Now
            ElseIf strDate = "WEEK_START" Then
                strRET = WEEK_START()
            ElseIf strDate = "WEEK_END" Then
                strRET = WEEK_END()
            ElseIf strDate = "MONTH_START" Then
                strRET = MONTH_START()
            ElseIf strDate = "MONTH_END" Then
                strRET = MONTH_END()
            ElseIf strDate = "ACA_YEAR_START" Then
                strRET = ACA_YEAR_START()
            ElseIf strDate = "ACA_YEAR_END" Then
                strRET = ACA_YEAR_END()
            ElseIf strDate = "CAL_YEAR_START" Then
                strRET = CAL_YEAR_START()
            ElseIf strDate = "CAL_YEAR_END" Then
                strRET = CAL_YEAR_END()

            ElseIf strDate = "PREV_WEEK_START" Then
                strRET = PREV_WEEK_START()
            ElseIf strDate = "PREV_WEEK_END" Then
                strRET = PREV_WEEK_END()
            ElseIf strDate = "PREV_MONTH_START" Then
                strRET = PREV_MONTH_START()
            ElseIf strDate = "PREV_MONTH_END" Then
                strRET = PREV_MONTH_END()
            ElseIf strDate = "PREV_YEAR_START" Then
                strRET = PREV_YEAR_START()
            ElseIf strDate = "PREV_YEAR_END" Then
                strRET = PREV_YEAR_END()
            ElseIf strDate = "PREV_ACA_YEAR_START" Then
                strRET = PREV_ACA_YEAR_START()
            ElseIf strDate = "PREV_ACA_YEAR_END" Then
                strRET = PREV_ACA_YEAR_END()
            ElseIf strDate = "PREV_CAL_YEAR_START" Then
                strRET = PREV_CAL_YEAR_START()
            ElseIf strDate = "PREV_CAL_YEAR_END" Then
                strRET = PREV_CAL_YEAR_END()

            ElseIf strDate = "NEXT_WEEK_START" Then
                strRET = NEXT_WEEK_START()
            ElseIf strDate = "NEXT_WEEK_END" Then
                strRET = NEXT_WEEK_END()
            ElseIf strDate = "NEXT_MONTH_START" Then
                strRET = NEXT_MONTH_START()
            ElseIf strDate = "NEXT_MONTH_END" Then
                strRET = NEXT_MONTH_END()
            ElseIf strDate = "NEXT_YEAR_START" Then
                strRET = NEXT_YEAR_START()
            ElseIf strDate = "NEXT_YEAR_END" Then
                strRET = NEXT_YEAR_END()
            ElseIf strDate = "NEXT_ACA_YEAR_START" Then
                strRET = NEXT_ACA_YEAR_START()
            ElseIf strDate = "NEXT_ACA_YEAR_END" Then
                strRET = NEXT_ACA_YEAR_END()
            ElseIf strDate = "NEXT_CAL_YEAR_START" Then
                strRET = NEXT_CAL_YEAR_START()
            ElseIf strDate = "NEXT_CAL_YEAR_END" Then
                strRET = NEXT_CAL_YEAR_END()
            End If

            ' A name that matched no reserved variable is tried here as a PNLDRYRULE SEQ_ID
            ' applied to the current time. So is a reserved name whose helper returned empty, such
            ' as ACA_YEAR_START with no WEEK1START parameter. This happens before the literal date
            ' test, so a rule whose SEQ_ID looks like a date wins over that date.
            If strRET = String.Empty And strDate <> String.Empty Then
                'Check if the passed dates is a diary date rule.
                'calculate it's date.
                strRET = gfncDiaryRuleDate(strDate, System.DateTime.Now)
            End If

            If strRET = String.Empty And IsDate(strDate) Then
                strRET = strDate
            End If

            ' Only a valid date reaches gfncDateToDB. Unmatched non-date input returns an empty
            ' string, while empty or NULL input returns the text NULL.
            If IsDate(strRET) Then
                strReturnVal = gfncDateToDB(strRET)
            End If

        End If

        gfncParseDate = strReturnVal

    End Function
    'gfncDiaryRuleDate IS USED TO EVALUATE THE DATE RULES ADDED TO THE
    'DIARY RULES MAINTENANCE DIALOG.
    'THE TWO INPUT VALUES ARE A SEQUENCE NUMBER, WHICH POINTS TO AN
    'INSTANCE OF PNLDRYRULE, AND A DATE.
    '
    'IF THE DATE PARAMETER IS PASSED AND IS VALID, THE FUNCTION WILL
    'READ PNLDRYRULE USING THE SEQUENCE NUMBER, APPLY THE DIARY RULE TO
    'THE PASSED DATE, AND RETURN THE NEWLY CALUCLATED DATE AS THE
    'FUNCTION RESULT TYPE STRING.
    '
    'IF THE DATE PASSED IS INVALID, OR THE SEQUENCE NUMBER DOES NOT EXIST
    'ON PNLDRYRULE, AN EMPTY STRING IS RETURNED.
    '
    'THE FIRST TEST USED IS TO CHECK THE 'UNIT' FIELD.
    'A VALID VALUE IS 'D' FOR DAY, 'W' FOR WEEK, 'M' FOR MONTH AND 'Y' FOR YEAR.
    'IF THE UNIT IS 'N', THEN THE NEXT FIGURE, IN DR_NUMBER IS USED AS AN ABSOLUTE DATE
    'FOR EXAMPLE DR_UNITS = N AND DR_NUMBER = 20 MEANS THE DIARY DATE IS THE 20TH
    'OF THE PASSED MONTH.
    '
    'THE FUNCTION WILL THEN TAKE ANY ADJUSTMENT AS DEFINED ON PNLDRYRULE, AND DEDUCT THE
    'ADJUSTMENT IN 'DAYS'.
    'A DIARY DATE CANNOT FALL ON EITHER THE 6TH OR THE 7TH DAY OF WEEK,
    'SATURDAY AND SUNDAY, SO IF THE DATE FALLS ON A NON-WORKING DAY, THE FUNCTION WILL
    'RETURN THE PRECEDING FRIDAY.
    Public Function gfncDiaryRuleDate(ByVal strDiaryRule As String, ByVal strStartDate As String) As String

        Dim rsDATA As New ADODB.Recordset   'READ ONLY POINTER FOR PNLDRYRULE.
        Dim DEnt As Date                'LOCAL DATE VARIABLE.
        Dim strSQL As String                'LOCAL SQL QUERY.
        Dim strDR_UNITS As String           'PNLDRYRULE FIELDS TO CONTROL THE RATE OF PROGRESS
        Dim dblDR_NUMBER As Double         '   THROUGH THE TIME DOMAIN FROM DATE TO FIXED DIARY_DATE.
        Dim dblDR_FWD As Double           'THIS ADJUSTMENT FIELD ON PNLDRYRULE IS DEDUCTED FROM THE
        'DATE TO ALLOW FOR ADVANCE WARNING.
        Dim strDR_HOLD As String            'THE MONTH ON PNLDRYRULE THAT THE DIARY DATE MUST FALL IN.
        Dim bolRecordFound As Boolean = False

        'ASSUME FAILURE UNLESS VALIDATED
        gfncDiaryRuleDate = String.Empty

        strDiaryRule = UCase(Trim(strDiaryRule))
        If strDiaryRule = String.Empty Then
            gfncDiaryRuleDate = String.Empty
        Else
            strStartDate = UCase(Trim(strStartDate))
            If strStartDate = String.Empty Then
                gfncDiaryRuleDate = String.Empty
            ElseIf IsDate(strStartDate) = False Then
                gfncDiaryRuleDate = String.Empty
            Else
                DEnt = CDate(strStartDate)
                'CONSTRUCT SQL
                'SELECTS ONLY ONE VALID RULE SEQ.
                strSQL = "select * from PNLDRYRULE where VARIATION_ID = '" & VARIATION_ID() & "' and SEQ_ID = '" & Replace(strDiaryRule, "'", "''") & "'"

                If gfncEnquiryRecordSet(strSQL, rsDATA, String.Empty) Then

                    rsDATA.MoveFirst()
                    bolRecordFound = True

                    'VALIDATE PARTS WITHIN RECORD.
                    strDR_UNITS = UCase(Trim(gfncGetValue(rsDATA.Fields("DR_UNITS"), "")))
                    ' Only the first character of DR_UNITS counts, so "DAYS" and "D" both mean
                    ' days.
                    strDR_UNITS = Left(strDR_UNITS, 1)
                    Select Case strDR_UNITS
                        Case "D" : strDR_UNITS = "d"
                        Case "W" : strDR_UNITS = "ww"
                        Case "M" : strDR_UNITS = "m"
                        Case "Y" : strDR_UNITS = "yyyy"
                        Case "N" : strDR_UNITS = "N"
                        Case Else : strDR_UNITS = String.Empty
                    End Select

                    dblDR_NUMBER = gfncGetValue(rsDATA.Fields("DR_NUMBER"), "")
                    dblDR_FWD = gfncGetValue(rsDATA.Fields("DR_FWD"), "")
                    strDR_HOLD = UCase(Trim(gfncGetValue(rsDATA.Fields("DR_HOLD"), "")))
                    strDR_HOLD = Left(strDR_HOLD, 2)
                    Select Case strDR_HOLD
                        ' Only the exact strings "1" to "12" count as a hold month. "01" or "13"
                        ' are discarded, and no hold applies.
                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"
                            strDR_HOLD = strDR_HOLD
                        Case Else
                            strDR_HOLD = String.Empty
                    End Select

                    ' N units skip DR_FWD, DR_HOLD and the weekend step; only the day-of-month
                    ' rule applies.
                    If strDR_UNITS = "N" Then
                        Dim strRET As String
                        'DETERMINE IF WE HAVE OVER CROSSED OR EXACTLY ON THE SPECIFIED DATE.
                        Dim strDR_NUMBER As String = CStr(CInt(Mid(CStr(DEnt), 1, 2)))

                        Do
                            'WORK OUT THE NEXT DATE
                            If CDbl(strDR_NUMBER) < dblDR_NUMBER Then
                                strRET = CStr(dblDR_NUMBER) & Mid(CStr(DEnt), 3)
                            Else
                                'MUST BE NEXT MONTH
                                strRET = CStr(DateAdd("m", 1, DEnt))
                            End If
                            ' When the built date does not exist, setting strDR_NUMBER to
                            ' DR_NUMBER sends the next pass to the next-month branch. That branch
                            ' always gives a valid date, so the loop ends.
                            If Not IsDate(strRET) Then strDR_NUMBER = CStr(dblDR_NUMBER)
                        Loop Until IsDate(strRET)
                        DEnt = CDate(strRET)
                    Else
                        ' A zero offset or unknown unit leaves the start date unchanged. "W" maps
                        ' to the DateAdd interval "ww", which adds whole weeks.
                        If dblDR_NUMBER <> 0 And strDR_UNITS <> String.Empty Then
                            DEnt = DateAdd(strDR_UNITS, dblDR_NUMBER, DEnt)
                        End If
                        ' Only a positive DR_FWD moves the date, back by that many days; zero or
                        ' negative values are ignored. For example, DR_FWD 7 turns 20/05 into
                        ' 13/05.
                        If dblDR_FWD > 0 Then
                            dblDR_FWD = 0 - dblDR_FWD
                            DEnt = DateAdd("d", dblDR_FWD, DEnt)
                        End If
                        'MAKE SURE THAT THE DIARY DATE JUST FOUND IS ALREADY IN THE
                        'HOLD MONTH.
                        If strDR_HOLD <> String.Empty Then

                            ' The date steps forward a whole month at a time until the month
                            ' matches, so at most eleven steps. A day clamped on one step stays
                            ' clamped: 31/01 with hold month 4 ends on 28/04 in a non-leap year.
                            Do Until DatePart("m", DEnt, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) = CDbl(strDR_HOLD)
                                DEnt = DateAdd("m", 1, DEnt)
                            Loop

                        End If
                        'CHECK IF DIARY DATE STILL FALLS ON THE WEEKEND.
                        'IF IT DOES TAKE THE PRECEDING FRIDAY AS THE DIARY DATE.
                        If DatePart("w", DEnt, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = "7" Then
                            DEnt = DateAdd("d", -1, DEnt)
                        End If
                        If DatePart("w", DEnt, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1) = "6" Then
                            DEnt = DateAdd("d", -1, DEnt)
                        End If
                    End If
                End If
                'CLEAR THE RECORDSET IF IT IS OPEN.
                Call gsubCloseRecordSet(rsDATA)

                ' A rule that is not found returns empty even when the start date was valid.
                If bolRecordFound Then
                    gfncDiaryRuleDate = Format(DEnt, "dd/MM/yyyy")
                Else
                    gfncDiaryRuleDate = String.Empty
                End If
            End If
        End If
    End Function


End Module
