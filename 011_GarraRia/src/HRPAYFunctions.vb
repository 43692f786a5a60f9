Option Strict Off
Option Explicit On
Imports ADODB
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Module HRPAYFunctions
#Region "Legislation"
    Public Sub gsubPayrollParameters()
        '-------------------------------------------------------------------------------------------------- 
        ' PROCEDURE   :   gubsPayrollParameters
        ' PURPOSE     :   Ask the user whether they wish to install the new statutory changes to 
        '                 the payroll legislations
        ' PARAMETERS  :   None
        ' RETURNS     :   Nothing
        '-------------------------------------------------------------------------------------------------- 
        ' REVISION HISTORY
        ' REVISION    : 
        '-------------------------------------------------------------------------------------------------- 
        'Definition of variables 
        Dim strSQLDefault As String
        Dim strFileName As String
        Dim strArguments As String
        Dim strCurrentVersion As String
        Dim strNewVersion As String
        Dim strThreshold As String
        Dim blnImport As Boolean

        ' Only default system administrators can import new statutory changes
        strSQLDefault = "SELECT * FROM PAYTMPLT " & VARIATION_WHERE()
        ' The import is offered only when the user passes gfncAdministrator and at least one
        ' PAYTMPLT row exists for the current variation.
        If gfncAdministrator(USER_ID()) And strDataExists(strSQLDefault, "") = "Y" Then
            ' Check whether there is a new legislation file
            strFileName = fncLatestParamFile()
            If gfncFileExists(strFileName) Then
                ' The file contents are wrapped in a single Arguments element before VERSION and
                ' THRESHOLD are read from them.
                strArguments = "<Arguments>" & gfncGetFileContents(strFileName) & "</Arguments>"

                ' Compare the version of the file with the version already installed
                strCurrentVersion = gGetParameter("", "PAY", "PARAM_VER", "", "")
                strNewVersion = gfncGetArgument(strArguments, "VERSION")
                strThreshold = gfncGetArgument(strArguments, "THRESHOLD")
                blnImport = False

                ' Only offer the import once the threshold date has been reached
                If IsDate(strThreshold) AndAlso CDate(strThreshold) <= Now Then
                    Dim strMessage As String = "New payroll legislation parameters have been found." & vbCrLf & vbCrLf & _
                        "Warning - You should only import these when you have fully completed your year end processing." & vbCrLf & vbCrLf & _
                        "You will now be given the option to import the new legislation. Click OK to continue with the import or Cancel to login without importing."

                    ' With no version installed yet, any file found is offered.
                    If strCurrentVersion.Length = 0 Then
                        blnImport = True
                    Else
                        ' The versions are compared as numbers rather than text, so version 10
                        ' counts as newer than 9. An equal or older file ends the check without a
                        ' prompt.
                        If CLng(strNewVersion) <= CLng(strCurrentVersion) Then
                            Exit Sub
                        End If
                        blnImport = True
                    End If

                    ' On Cancel nothing is stored here, so the same file is offered again on the
                    ' next call.
                    If blnImport AndAlso gfncContinue(strMessage, False) Then
                        ' AUTOPARAMS is overwritten with the file actually found, which may be the
                        ' look-ahead file. The next look-ahead then starts from this name.
                        gSetParameter("", "PAY", "AUTOPARAMS", strFileName)
                        gsubLaunch("frmMPAY227", 0, "", "", "", "", "", "", "", "", "")
                    End If
                End If
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Looks one version past the configured file, in case the newer file arrived without the
    ''' parameter being updated. Example: "PP1234.xml" is tested as "PP1235.xml". Only one step
    ''' ahead is checked. If the newer file is missing or the name is not numbered, the configured
    ''' name is returned.
    ''' </summary>
    Private Function fncLatestParamFile() As String
        ' -------------------------------------------------------------------------------------------------
        ' FUNCTION   :  fncLatestParamFile
        ' PURPOSE     :  Find the latest version of the parameter file, in case the latest file was not
        '                downloaded automatically due to failed permissions
        ' PARAMETERS  :  None
        ' RETURNS     :  Filename of latest param file
        '---------------------------------------------------------------------------------------------------
        ' REVISION HISTORY
        ' REVISION : 1
        ' DATE         : 06/09/2010
        ' DESCRIPTION  : The name of the upgrade files has been changed from PP000.IPP to PP000.xml
        ' REF          : WR/IPF3_3_2/212
        ' REVISION : 2
        ' DATE        : 19/06/2019
        ' DESCRIPTION : Fix issue where Auto Param Filename in PAY Parameter goes blank
        ' REF         : FA-66
        ' ---------------------------------------------------------------------------------------------------
        Dim strFileName As String = "" ' Filename to be returned
        Dim strDefinedFile As String ' File specified in parameter file
        Dim strVersion As String ' Version number for look-ahead
        Dim strBaseFileName As String ' Filename less version

        ' Get name of parameter file
        strDefinedFile = Trim(gGetParameter("", "PAY", "AUTOPARAMS", "", "") & "")

        strBaseFileName = ""

        If strDefinedFile.Length = 0 Then
            fncLatestParamFile = "" ' No file defined
            Exit Function
        Else
            ' A base name shorter than four characters, or a numbered name with no extension,
            ' raises an error. The Catch then returns the configured name unchanged.
            Try
                ' Get base file name without extension
                strBaseFileName = Split(strDefinedFile, ".")(0)

                ' Extract last four characters (should be version number)
                strVersion = strBaseFileName.Substring(strBaseFileName.Length - 4)
                If IsNumeric(strVersion) Then
                    ' Increment version number
                    strVersion = (CLng(strVersion) + 1).ToString("0000")

                    ' Replace old with incremented version number
                    strBaseFileName = strBaseFileName.Substring(0, strBaseFileName.Length - 4) & strVersion & "." & Split(strDefinedFile, ".")(1)

                    ' Test if file exists, and return if found
                    If gfncFileExists(strBaseFileName) Then
                        fncLatestParamFile = strBaseFileName
                        Exit Function
                    End If
                End If
            Catch ex As Exception
                ' Some kind of error, so just return the defined file name
                fncLatestParamFile = strDefinedFile
                Exit Function
            End Try
        End If
        ' No newer file exists, so the configured name is returned as it stands.
        fncLatestParamFile = strDefinedFile
    End Function
#End Region

#Region "Template"
    '----------------------------    P A Y R O L L   T E M P L A T E   F U N C T I O N S    -------------------------------------
    Public Function CAT_ID(Optional strEMP_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022
        '                         This function gets the employee's CAT_ID  
        '                         will return string.empty if no employee cat_id found otherwise the cat_id
        '
        '---------------------------------------------------------------------------

        CAT_ID = String.Empty
        ' Default to logged in user if no id supplied
        strEMP_ID = UCase(RTrim(strEMP_ID))
        ' A blank id falls back to the logged-in user. If that is also blank, an empty string is
        ' returned.
        If strEMP_ID = String.Empty Then strEMP_ID = EMP_ID()

        ' Get cat_id for the user.  If they are not in the table PNLEMPMST
        ' - (e.g. already exited) or the category has been deleted, return an empty string
        If strEMP_ID <> String.Empty Then
            ' Single quotes are doubled so the id stays inside the SQL string literal.
            CAT_ID = gfncGetDataItemFromSQL( _
                    "select PAY_CAT_ID from PNLEMPMST" _
                    & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                    & " and EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'", "", "")
            CAT_ID = UCase(Trim(CAT_ID))

            If CAT_ID <> String.Empty Then
                ' A category code that no longer exists in PAYCAT gives an empty string rather
                ' than a stale code.
                If strDataExists("select CODE_ID from PAYCAT" _
                        & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                        & " and CODE_ID = '" & Replace(CAT_ID, "'", "''") & "'", "") = "N" _
                    Then
                    CAT_ID = String.Empty
                End If
            End If
        End If
    End Function

    Public Function EMP_TEMPLATE_ID(Optional strEMP_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date  03/03/2022
        '                         This function returns the template id or an empty string if none is found
        EMP_TEMPLATE_ID = String.Empty

        ' Default to logged in user if no id supplied
        strEMP_ID = UCase(RTrim(strEMP_ID))
        If strEMP_ID = String.Empty Then strEMP_ID = EMP_ID()

        ' Get template id for the user.  If they are not in the table PNLEMPMST
        ' - (e.g. already exited) or the template has been deleted, return an empty string
        If strEMP_ID <> String.Empty Then
            EMP_TEMPLATE_ID = UCase(Trim(CStr(gfncGetDataItemFromSQL( _
                    "select TEMPLATE_ID from PNLEMPMST" _
                    & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                    & " and EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'", "", ""))))
            If EMP_TEMPLATE_ID <> "" Then
                ' A template code that no longer exists in PAYTMPLT gives an empty string, so
                ' callers never resolve periods against a deleted template.
                If strDataExists("select CODE_ID from PAYTMPLT" _
                        & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                        & " and CODE_ID = '" & Replace(EMP_TEMPLATE_ID, "'", "''") & "'", "") = "N" _
                    Then
                    EMP_TEMPLATE_ID = ""
                End If
            End If
        End If
    End Function

    Public Function PERIOD_ID(Optional strEMP_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date:03/03/2022 
        ' 
        '---------------------------------------------------------------------------
        strEMP_ID = UCase(RTrim(strEMP_ID))
        If strEMP_ID = "" Then strEMP_ID = EMP_ID()
        ' This is the employee's template year followed by the period, for example "202305". It
        ' comes out empty when the employee has no valid template.
        PERIOD_ID = TEMPLATE_PERIOD_ID(EMP_TEMPLATE_ID(strEMP_ID))
    End Function

    ''' <summary>
    ''' Returns the period, as year and period text, of the first period end on or after the given
    ''' date for the payroll. The payroll code is matched on LANGUAGE_ID. Nothing is returned for a
    ''' blank payroll, a blank or invalid date, or no matching row.
    ''' </summary>
    Public Function gfncGetPeriodFromDate(strPAYROLL_ID As String, strDate As String) As String
        '-------------------------------------------------------------------------------------------------- 
        ' PROCEDURE : gfncGetPeriodFromDate()
        ' PURPOSE   : Return template period
        ' INPUTS    : PAYROLL_ID
        ' RETURNS   : System Code
        '--------------------------------------------------------------------------- 
        '   REVISION HISTORY  :   REV.00
        '                         Date: 04/03/2022 
        '---------------------------------------------------------------------------
        ' Define variables
        Dim rsEnquiry As New Recordset
        Dim strSQL2 As String
        Dim strYEAR_ID As String = ""
        Dim strPERIOD_ID As String = ""
        Dim strPERIOD_DATE As String = ""
        Dim strPeriod As String = ""

        strPAYROLL_ID = UCase(Trim(strPAYROLL_ID))
        If strPAYROLL_ID = "" Then
            Return Nothing
        End If

        strDate = UCase(Trim(strDate))
        If strDate = "" Then
            Return Nothing
        End If

        If Not IsDate(strDate) Then
            Return Nothing
        End If

        strSQL2 = "select * from PAYPRDEND" _
                & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                & " and LANGUAGE_ID = '" & Replace(strPAYROLL_ID, "'", "''") & "'" _
                & " and PERIOD_DATE >= '" & CDate(strDate).ToString("yyyy-MM-dd") & "'" _
                & " order by PERIOD_DATE asc"
        ' Only the first row is read. Because of the ascending order, that is the earliest period
        ' end not before the date.
        If gfncEnquiryRecordSet(strSQL2, rsEnquiry, "") Then
            strYEAR_ID = gfncGetValue(rsEnquiry.Fields("YEAR_ID"), "")
            strPERIOD_ID = gfncGetValue(rsEnquiry.Fields("PERIOD_ID"), "")
            strPERIOD_DATE = gfncGetValue(rsEnquiry.Fields("period_date"), "")
            rsEnquiry.Close()

            ' The year is cut to 4 characters and the period to 2, then left-padded with zeros.
            ' Example: YEAR_ID 2023 and PERIOD_ID 5 give "202305".
            strPERIOD_ID = Mid(strPERIOD_ID, 1, 2)
            strYEAR_ID = Mid(strYEAR_ID, 1, 4)
            Do While Mid(strPERIOD_ID, 2, 1) = ""
                strPERIOD_ID = "0" & strPERIOD_ID
            Loop

            Do While Mid(strYEAR_ID, 4, 1) = ""
                strYEAR_ID = "0" & strYEAR_ID
            Loop
            strPeriod = strYEAR_ID & strPERIOD_ID

            If strPeriod <> "" Then
                Return strPeriod
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function
    'TEMPLATE YEAR
    Public Function TEMPLATE_YEAR(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))

        TEMPLATE_YEAR = String.Empty

        If strTEMPLATE_ID <> String.Empty Then
            'gGetParameter() returns empty string if the parameter row or parameter doesn't exist.
            TEMPLATE_YEAR = gGetParameter(strTEMPLATE_ID, "PAY", "YEAR", "", "")

            TEMPLATE_YEAR = Mid(TEMPLATE_YEAR, 1, 4)
            ' PadLeft means a template with no YEAR parameter yields "0000", not an empty string.
            ' Callers that range-check the year (2000 to 9999) treat it as unset, and "23" becomes
            ' "0023".
            TEMPLATE_YEAR = TEMPLATE_YEAR.PadLeft(4, "0")
        End If
    End Function

    '   TEMPLATE PERIOD
    Public Function TEMPLATE_PERIOD(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))

        TEMPLATE_PERIOD = String.Empty

        If strTEMPLATE_ID <> String.Empty Then
            'gGetParameter() returns empty string if the parameter row or parameter doesn't exist.
            TEMPLATE_PERIOD = gGetParameter(strTEMPLATE_ID, "PAY", "PERIOD", "", "")

            TEMPLATE_PERIOD = Mid(TEMPLATE_PERIOD, 1, 2)
            ' As with the year, a missing PERIOD parameter yields "00", and "5" becomes "05".
            TEMPLATE_PERIOD = TEMPLATE_PERIOD.PadLeft(2, "0")
        End If
    End Function

    '   TEMPLATE PERIOD_ID
    Public Function TEMPLATE_PERIOD_ID(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022  
        ' 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))

        TEMPLATE_PERIOD_ID = String.Empty

        If strTEMPLATE_ID <> String.Empty Then
            ' Year and period are each padded, so the result is always six characters, for example
            ' "202305".
            TEMPLATE_PERIOD_ID = TEMPLATE_YEAR(strTEMPLATE_ID) & TEMPLATE_PERIOD(strTEMPLATE_ID)
        End If
    End Function

    'TEMPLATE TOTAL PERIODS
    Public Function TEMPLATE_TOTAL_PERIODS(Optional strTEMPLATE_ID As String = "") As Integer
        '--------------------------------------------------------------------------- 
        ' REVISION HISTORY
        ' REVISION : 1
        ' DATE         : 19/08/2022
        ' DESCRIPTION  : Revert to using gGetParameter
        '---------------------------------------------------------------------------
        '   Revision History  :   REV.00
        '                         Date: 12/07/2022 
        '                         gGetParameter() returns empty string if the parameter row or parameter doesn't exist.
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        ' A blank id falls back to the logged-in employee's template.
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")
        TEMPLATE_TOTAL_PERIODS = CInt(gGetParameter(strTEMPLATE_ID, "PAY", "TOTPERIODS", "", ""))
    End Function

    '   TEMPLATE PREVIOUS PERIOD
    Public Function TEMPLATE_PREVIOUS_PERIOD(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0, Optional intPeriod As Integer = 0) As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022
        ' 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        If strTEMPLATE_ID = String.Empty Then
            ' Six zeros stand for "no previous period" when neither the argument nor the employee
            ' gives a template.
            TEMPLATE_PREVIOUS_PERIOD = "000000"
        Else
            ' A year or period outside the accepted range, including the default 0, is replaced by
            ' the template's current value. Passing 0 therefore means "current".
            If intYear < 2000 Or intYear > 9999 Then intYear = CInt(TEMPLATE_YEAR(strTEMPLATE_ID))
            If intPeriod < 1 Or intPeriod > 9999 Then intPeriod = CInt(TEMPLATE_PERIOD(strTEMPLATE_ID))

            ' Period 1 wraps to the last period of the previous year. Example: year 2023 period 1
            ' with 12 total periods gives year 2022 period 12. Year 2023 period 5 gives year 2023
            ' period 4.
            If intPeriod < 2 Then
                intPeriod = TEMPLATE_TOTAL_PERIODS(strTEMPLATE_ID)
                intYear = intYear - 1
            Else
                intPeriod = intPeriod - 1
            End If

            TEMPLATE_PREVIOUS_PERIOD = Format(intYear, "0000") & Format(intPeriod, "00")
        End If
    End Function

    '   TEMPLATE PERIOD START
    Public Function TEMPLATE_PERIOD_START(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0, Optional intPeriod As Integer = 0) As Date
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022
        ' 
        '---------------------------------------------------------------------------
        Dim datPeriod As Date

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")
        If strTEMPLATE_ID = String.Empty Then Exit Function

        If intYear < 2000 Or intYear > 9999 Then intYear = CInt(TEMPLATE_YEAR(strTEMPLATE_ID))
        If intPeriod < 1 Or intPeriod > 9999 Then intPeriod = CInt(TEMPLATE_PERIOD(strTEMPLATE_ID))

        ' A period starts the day after the previous period ends, so the previous period's end
        ' date is looked up, with period 1 wrapping to the prior year. Example: if period 4 ends
        ' on 30 April, period 5 starts on 1 May.
        If intPeriod < 2 Then
            intPeriod = TEMPLATE_TOTAL_PERIODS(strTEMPLATE_ID)
            intYear = intYear - 1
        Else
            intPeriod = intPeriod - 1
        End If

        datPeriod = TEMPLATE_PERIOD_DATE(strTEMPLATE_ID, intYear, intPeriod)

        ' The day is added only when a date was found. Otherwise the default Date is returned
        ' unchanged.
        If datPeriod <> Nothing AndAlso Not IsDBNull(datPeriod) Then
            datPeriod = DateAdd("D", 1, datPeriod)
        End If

        TEMPLATE_PERIOD_START = datPeriod
    End Function

    '   TEMPLATE PERIOD END
    Public Function TEMPLATE_PERIOD_END(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0, Optional intPeriod As Integer = 0) As Date
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        If strTEMPLATE_ID <> String.Empty Then
            If intYear < 2000 Or intYear > 9999 Then
                intYear = 0
                Dim tmpDate = TEMPLATE_YEAR(strTEMPLATE_ID)
                ' The IsNumeric check keeps a non-numeric YEAR parameter from being converted.
                ' Such a year stays 0 and fails the range check below.
                If IsNumeric(tmpDate) Then
                    intYear = tmpDate
                End If
            End If
            ' This range check also rejects the "0000" that TEMPLATE_YEAR returns for an unset
            ' year. In that case the function returns the default Date rather than querying
            ' PAYPRDEND.
            If Not (intYear < 2000 Or intYear > 9999) Then
                If intPeriod < 1 Or intPeriod > 9999 Then intPeriod = TEMPLATE_PERIOD(strTEMPLATE_ID)

                TEMPLATE_PERIOD_END = TEMPLATE_PERIOD_DATE(strTEMPLATE_ID, intYear, intPeriod)
            End If

        End If
    End Function

    '   TEMPLATE YEAR START
    Public Function TEMPLATE_YEAR_START(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0) As Date
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        '                        
        '---------------------------------------------------------------------------
        Dim intPeriod As Integer
        Dim datPeriod As Date

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")
        If strTEMPLATE_ID <> String.Empty Then
            If intYear < 2000 Or intYear > 9999 Then
                intYear = 0
                Dim tmpDate = TEMPLATE_YEAR(strTEMPLATE_ID)
                If IsNumeric(tmpDate) Then
                    intYear = tmpDate
                End If
            End If
            ' An unresolved or out-of-range year leaves the default Date as the result.
            If Not (intYear < 2000 Or intYear > 9999) Then
                ' The year starts the day after the last period of the previous year ends.
                ' Example: for 2023 with 12 periods, the end of 2022 period 12 plus one day.
                intYear = intYear - 1
                intPeriod = TEMPLATE_TOTAL_PERIODS(strTEMPLATE_ID)

                datPeriod = TEMPLATE_PERIOD_DATE(strTEMPLATE_ID, intYear, intPeriod)

                If datPeriod <> Nothing AndAlso Not IsDBNull(datPeriod) Then
                    datPeriod = DateAdd("D", 1, datPeriod)
                End If

                TEMPLATE_YEAR_START = datPeriod
            End If

        End If

    End Function

    '   TEMPLATE FINANCIAL PERIOD
    Public Function TEMPLATE_FINANCIAL_PERIOD(Optional strTEMPLATE_ID As String = "", Optional intPeriod As Integer = 0) As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '---------------------------------------------------------------------------
        Dim FinancialPeriod As String

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        ' When the template period is not numeric, the period stays 0 and the query looks up
        ' TAX_PERIOD 0.
        If intPeriod < 1 Or intPeriod > 9999 Then
            Dim tmpDate = TEMPLATE_PERIOD(strTEMPLATE_ID)
            If IsNumeric(tmpDate) Then
                intPeriod = tmpDate
            End If
        End If

        ' The tax period is mapped to its financial period through PAYPPER. The template code is
        ' matched on LANGUAGE_ID.
        FinancialPeriod = gfncGetDataItemFromSQL( _
                "select FIN_PERIOD from PAYPPER" _
                & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                & " and LANGUAGE_ID = '" & Replace(strTEMPLATE_ID, "'", "''") & "'" _
                & " and TAX_PERIOD = " & intPeriod, "", "")

        ' Concatenation turns a Nothing result into an empty string.
        TEMPLATE_FINANCIAL_PERIOD = vbNullString & FinancialPeriod
    End Function

    '   TEMPLATE TYPE (WEEKLY or MONTHLY)
    Public Function TEMPLATE_TYPE(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022  
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        TEMPLATE_TYPE = String.Empty
        If strTEMPLATE_ID <> String.Empty Then
            ' Only the first letter is kept, uppercased, so "Weekly" gives "W".
            TEMPLATE_TYPE = Left(UCase(Trim(gGetParameter(strTEMPLATE_ID, "PAY", "PAYTYPE", "", ""))), 1)
        End If
    End Function

    '   TEMPLATE YEAR END
    Public Function TEMPLATE_YEAR_END(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0) As Date
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        '                       
        '---------------------------------------------------------------------------
        Dim intPeriod As Integer

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        If strTEMPLATE_ID = String.Empty Then
            ' Without any template the current date and time are returned, not a period date.
            TEMPLATE_YEAR_END = Now
        Else
            If intYear < 2000 Or intYear > 9999 Then intYear = CInt(TEMPLATE_YEAR(strTEMPLATE_ID))

            ' The year ends with its last period, whose number is the template's total period
            ' count.
            intPeriod = TEMPLATE_TOTAL_PERIODS(strTEMPLATE_ID)

            TEMPLATE_YEAR_END = TEMPLATE_PERIOD_DATE(strTEMPLATE_ID, intYear, intPeriod)
        End If
    End Function

    '   TEMPLATE PERIOD DATE
    Public Function TEMPLATE_PERIOD_DATE(Optional strTEMPLATE_ID As String = "", Optional intYear As Integer = 0, Optional intPeriod As Integer = 0) As Date
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '---------------------------------------------------------------------------
        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        If strTEMPLATE_ID = String.Empty Then Exit Function

        ' Out-of-range arguments, including the default 0, fall back to the template's current
        ' year and period.
        If intYear < 2000 Or intYear > 9999 Then intYear = CInt(TEMPLATE_YEAR(strTEMPLATE_ID))
        If intPeriod < 1 Or intPeriod > 9999 Then intPeriod = CInt(TEMPLATE_PERIOD(strTEMPLATE_ID))

        Dim datTemplatePeriodDate As Date

        ' The period end date is looked up in PAYPRDEND. The template code is matched against the
        ' LANGUAGE_ID column.
        datTemplatePeriodDate = gfncGetDataItemFromSQL( _
                "select PERIOD_DATE from PAYPRDEND" _
                & " where VARIATION_ID = '" & VARIATION_ID() & "'" _
                & " and LANGUAGE_ID = '" & Replace(strTEMPLATE_ID, "'", "''") & "'" _
                & " and YEAR_ID = " & intYear _
                & " and PERIOD_ID = " & intPeriod, "", "")

        If Not IsDBNull(datTemplatePeriodDate) Then TEMPLATE_PERIOD_DATE = datTemplatePeriodDate
    End Function

    '   TEMPLATE TAX REFERENCE
    ' ----------------------------------------------------------------------------------------
    ' REVISION HISTORY
    ' REVISION   : 00
    ' DATE       : 18/10/2021
    ' DESCRIPTION: Add capability to strip off the " 000" that was previously added to tax office numbers less than 3 digits
    ' REFERENCE  : HRPRO-2489
    ' ----------------------------------------------------------------------------------------
    '   TEMPLATE TAX REFERENCE
    Public Function TEMPLATE_TAX_REFERENCE(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022  
        ' 
        '---------------------------------------------------------------------------
        Dim lngPosition As Integer
        Dim strTaxReference As String

        TEMPLATE_TAX_REFERENCE = String.Empty
        strTaxReference = String.Empty

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        ' A template-level TOREF takes precedence. The employer TAXREF is used only when the
        ' template gives none.
        If strTEMPLATE_ID <> String.Empty Then
            'First try get from the template
            strTaxReference = gGetParameter(strTEMPLATE_ID, "PAY", "TOREF", "", "")
            strTaxReference = UCase(Trim(strTaxReference))
        End If

        If strTaxReference = String.Empty Then
            'Now use the employers tax reference - should always be defined
            strTaxReference = gGetParameter("", "PAY", "TAXREF", "", "")
            strTaxReference = UCase(Trim(strTaxReference))
            ' The employer reference is split at the first "/", or at the first space if there is
            ' no "/". The part after it is the reference: "123/AB456" gives "AB456". With neither
            ' separator the whole value is kept.
            lngPosition = InStr(1, strTaxReference, "/", CompareMethod.Text)
            If lngPosition > 0 Then
                lngPosition = lngPosition + 1
                strTaxReference = Mid(strTaxReference, lngPosition)
            Else
                lngPosition = InStr(1, strTaxReference, " ", CompareMethod.Text)
                If lngPosition > 0 Then
                    lngPosition = lngPosition + 1
                    strTaxReference = Mid(strTaxReference, lngPosition)
                End If
            End If
        End If
        TEMPLATE_TAX_REFERENCE = UCase(Trim(strTaxReference))
    End Function

    '   TEMPLATE TAX OFFICE NUMBER
    ' ----------------------------------------------------------------------------------------
    ' REVISION HISTORY
    ' REVISION   : 00
    ' DATE       : 18/10/2021
    ' DESCRIPTION: Add ability to strip off the " 000" that was previously added to tax office numbers less than 3 digits
    '              Add TOSARequired global variable to replace the calculation of TOSA requirements as the calculation is complicated.
    ' REFERENCE  : HRPRO-2489
    ' ----------------------------------------------------------------------------------------
    Public Function TEMPLATE_TAX_OFFICE_NUMBER(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022
        ' 
        '---------------------------------------------------------------------------

        Dim lngPosition As Integer
        Dim strTaxNumber As String

        TEMPLATE_TAX_OFFICE_NUMBER = String.Empty
        strTaxNumber = String.Empty

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        ' A template-level TONUM takes precedence over the employer TAXREF.
        If strTEMPLATE_ID <> String.Empty Then
            'First try get from the template
            strTaxNumber = gGetParameter(strTEMPLATE_ID, "PAY", "TONUM", "", "")
            strTaxNumber = UCase(Trim(strTaxNumber))
        End If

        If strTaxNumber = String.Empty Then
            'Now use the employers tax number - should always be defined
            strTaxNumber = gGetParameter("", "PAY", "TAXREF", "", "")
            strTaxNumber = UCase(Trim(strTaxNumber))
            ' This mirrors TEMPLATE_TAX_REFERENCE, but keeps the part before the first "/" or
            ' space: "123/AB456" gives "123".
            lngPosition = InStr(1, strTaxNumber, "/", CompareMethod.Text)
            If lngPosition > 0 Then
                lngPosition = lngPosition - 1
                strTaxNumber = Left(strTaxNumber, lngPosition)
            Else
                lngPosition = InStr(1, strTaxNumber, " ", CompareMethod.Text)
                If lngPosition > 0 Then
                    lngPosition = lngPosition - 1
                    strTaxNumber = Left(strTaxNumber, lngPosition)
                End If
            End If
        End If

        ' Only numeric office numbers are reformatted to the three-digit pattern. Other text is
        ' kept as found.
        If IsNumeric((strTaxNumber)) Then
            strTaxNumber = Trim(Format(CDbl(strTaxNumber), "000"))
        End If

        TEMPLATE_TAX_OFFICE_NUMBER = UCase(Trim(strTaxNumber))

    End Function

    '   TEMPLATE TAX OFFICE NAME
    Public Function TEMPLATE_TAX_OFFICE_NAME(Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '---------------------------------------------------------------------------
        Dim strTaxName As String = String.Empty

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))
        If strTEMPLATE_ID = String.Empty Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        ' The office name always comes from the employer-level TAXDIST parameter.
        TEMPLATE_TAX_OFFICE_NAME = UCase(Trim(UCase(Trim(gGetParameter("", "PAY", "TAXDIST", "", "")))))

    End Function

    '   TEMPLATE VARIABLES
    Public Function gfncTemplateVariables() As Dictionary(Of String, String)
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        ' 
        '--------------------------------------------------------------------------- 
        'Return a list of pairs, CODE_ID and TEMPLATE_VARIABLE
        'The list is a list of tuples of template variable expression and meanings 

        Dim dicVariables As Dictionary(Of String, String) = New Dictionary(Of String, String) From
        {
            {"TEMPLATE_ID", "Template ID"},
            {"TEMPLATE_YEAR", "Template Year"},
            {"TEMPLATE_PERIOD", "Template Period"},
            {"TEMPLATE_PERIOD_ID", "Template Period ID"},
            {"TEMPLATE_TOTAL_PERIODS", "Template Total Periods"},
            {"TEMPLATE_PREVIOUS_PERIOD", "Template Previous Period"},
            {"TEMPLATE_PERIOD_START", "Template Start Period"},
            {"TEMPLATE_PERIOD_END", "Template End Period"},
            {"TEMPLATE_YEAR_START", "Template Start Year"},
            {"TEMPLATE_FINANCIAL_PERIOD", "Template Financial Period"},
            {"TEMPLATE_TYPE", "Template Type"},
            {"TEMPLATE_YEAR_END", "Template End Year"},
            {"TEMPLATE_PERIOD_DATE", "Template Period Date"},
            {"TEMPLATE_TAX_REFERENCE", "Template Tax Reference"},
            {"TEMPLATE_TAX_OFFICE_NUMBER", "Template Tax Office Number"},
            {"TEMPLATE_TAX_OFFICE_NAME", "Template Tax Office Name"}
        }
        ' The keys must match the Case labels in gfncParseTemplate. A variable added in one place
        ' and not the other returns "NULL" when parsed.
        Return dicVariables

    End Function

    '   TEMPLATE PARSER
    Public Function gfncParseTemplate(strTemplateFunction As String, Optional strTEMPLATE_ID As String = "") As String
        '--------------------------------------------------------------------------- 
        '   Revision History  :   REV.00
        '                         Date: 04/03/2022 
        '                        
        ' DATE        : 19/12/2022
        ' DESCRIPTION : use gfncReturnCodes
        '---------------------------------------------------------------------------
        ' PROCEDURE   :   gfncParseTemplate()
        ' PURPOSE     :   Parse the template parameter
        ' PARAMETERS  :   strTemplatefunction  : Template function to be executed in the following format
        '                                       '<'Function name'>'
        '                                           Available functions as follows: 
        '                                           TEMPLATE_ID
        '                                           TEMPLATE_YEAR
        '                                           TEMPLATE_PERIOD
        '                                           TEMPLATE_PERIOD_ID
        '                                           TEMPLATE_TOTAL_PERIODS
        '                                           TEMPLATE_PREVIOUS_PERIOD
        '                                           TEMPLATE_PERIOD_START
        '                                           TEMPLATE_PERIOD_END
        '                                           TEMPLATE_YEAR_START
        '                                           TEMPLATE_FINANCIAL_PERIOD
        '                                           TEMPLATE_TYPE
        '                                           TEMPLATE_YEAR_END
        '                                           TEMPLATE_PERIOD_DATE
        '                                           TEMPLATE_TAX_REFERENCE
        '                                           TEMPLATE_TAX_OFFICE_NUMBER
        '                                           TEMPLATE_TAX_OFFICE_NAME
        '               strTEMPLATE_ID       : Code ID for the template
        ' RETURNS     :   Value of the template function, or NULL
        '--------------------------------------------------------------------------- 

        ' Reformat the script name and remove the braces
        strTemplateFunction = UCase(Trim(strTemplateFunction))
        ' Brackets are removed only when both are present, so "<TEMPLATE_YEAR" stays unmatched and
        ' gives "NULL".
        If Left(strTemplateFunction, 1) = "<" And Right(strTemplateFunction, 1) = ">" Then
            strTemplateFunction = Mid(strTemplateFunction, 2)
            strTemplateFunction = Left(strTemplateFunction, Len(strTemplateFunction) - 1)
        End If

        ' The text "NULL" is returned for an empty or NULL name, and for any name not listed
        ' below.
        If strTemplateFunction = "NULL" Or strTemplateFunction = vbNullString Then
            gfncParseTemplate = "NULL"
            Exit Function
        End If

        ' A blank template id means the logged-in employee's template. The functions called below
        ' also fall back to it.
        If strTEMPLATE_ID = vbNullString Then strTEMPLATE_ID = EMP_TEMPLATE_ID("")

        ' Switch for the different template variables
        Select Case strTemplateFunction
            Case "TEMPLATE_ID"
                ' The id is returned as passed, without the uppercasing the other functions apply.
                gfncParseTemplate = strTEMPLATE_ID
            Case "TEMPLATE_YEAR"
                gfncParseTemplate = TEMPLATE_YEAR(strTEMPLATE_ID)
            Case "TEMPLATE_PERIOD"
                gfncParseTemplate = TEMPLATE_PERIOD(strTEMPLATE_ID)
            Case "TEMPLATE_PERIOD_ID"
                gfncParseTemplate = TEMPLATE_PERIOD_ID(strTEMPLATE_ID)
            Case "TEMPLATE_TOTAL_PERIODS"
                gfncParseTemplate = TEMPLATE_TOTAL_PERIODS(strTEMPLATE_ID)
            Case "TEMPLATE_PREVIOUS_PERIOD"
                gfncParseTemplate = TEMPLATE_PREVIOUS_PERIOD(strTEMPLATE_ID, 0, 0)
            Case "TEMPLATE_PERIOD_START"
                ' Date results are converted to text implicitly, so their format follows the
                ' current culture.
                gfncParseTemplate = TEMPLATE_PERIOD_START(strTEMPLATE_ID, 0, 0)
            Case "TEMPLATE_PERIOD_END"
                gfncParseTemplate = TEMPLATE_PERIOD_END(strTEMPLATE_ID, 0, 0)
            Case "TEMPLATE_YEAR_START"
                gfncParseTemplate = TEMPLATE_YEAR_START(strTEMPLATE_ID, 0)
            Case "TEMPLATE_FINANCIAL_PERIOD"
                gfncParseTemplate = TEMPLATE_FINANCIAL_PERIOD(strTEMPLATE_ID, 0)
            Case "TEMPLATE_TYPE"
                gfncParseTemplate = TEMPLATE_TYPE(strTEMPLATE_ID)
            Case "TEMPLATE_YEAR_END"
                gfncParseTemplate = TEMPLATE_YEAR_END(strTEMPLATE_ID, 0)
            Case "TEMPLATE_PERIOD_DATE"
                gfncParseTemplate = TEMPLATE_PERIOD_DATE(strTEMPLATE_ID, 0, 0)
            Case "TEMPLATE_TAX_REFERENCE"
                gfncParseTemplate = TEMPLATE_TAX_REFERENCE(strTEMPLATE_ID)
            Case "TEMPLATE_TAX_OFFICE_NUMBER"
                gfncParseTemplate = TEMPLATE_TAX_OFFICE_NUMBER(strTEMPLATE_ID)
            Case "TEMPLATE_TAX_OFFICE_NAME"
                gfncParseTemplate = TEMPLATE_TAX_OFFICE_NAME(strTEMPLATE_ID)
            Case Else
                gfncParseTemplate = "NULL"
        End Select
    End Function
#End Region
End Module
