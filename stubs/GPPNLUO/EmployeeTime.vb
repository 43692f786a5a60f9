' Stand-in for the VB6 update class of timesheets (entity PNLEMPTIME, data vault Class EmployeeTime,
' so gfncOpenClass creates GPPNLUO.EmployeeTime), which the Net2 time import (GarraRia TTConnection)
' calls: ClockingTimes turns each employee's first and last clocking of a day into a timesheet,
' Transaction writes one (MODE I new, A amend by SEQ_ID) and AccessPointDiaryWorkingDay gives the
' rostered start and hours of a day from the employee's own working pattern (PNLCAT WP_EMP_ID).
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace GPPNLUO

    <ComVisible(True), ProgId("GPPNLUO.EmployeeTime")>
    Public Class EmployeeTime
        Inherits UpdateObject

        ''' <summary>MODE I adds a timesheet (SEQ_ID given back), MODE A amends the one of SEQ_ID.</summary>
        Public Function Transaction(ByRef strData As String) As Boolean
            Dim args = Arguments(strData)
            Dim strMode = Arg(args, "MODE")
            If Arg(args, "EMP_ID") = "" OrElse (strMode = "A" AndAlso Arg(args, "SEQ_ID") = "") Then Return False
            If strMode = "I" Then Return InsertRecord("PNLEMPTIME", mstrVariation, strData)
            If strMode <> "A" Then Return False
            args.Remove("EMP_ID")
            WriteRow("PNLEMPTIME", New Dictionary(Of String, Object) From {{"VARIATION_ID", mstrVariation}, {"SEQ_ID", Arg(args, "SEQ_ID")}}, args)
            Return True
        End Function

        ''' <summary>
        ''' The import's parameters (Timesheet type, WorkingFileLive status, StandardRate) followed by
        ''' the grouped clockings (Table rows of EMP_ID, minTime and maxTime, dd-MM-yyyy HH:mm:ss).
        ''' </summary>
        Public Function ClockingTimes(ByVal strData As String) As Boolean
            Dim params = Arguments(Regex.Match(strData, "<Parameters>(.*?)</Parameters>", RegexOptions.Singleline).Groups(1).Value)
            For Each m As Match In Regex.Matches(strData, "<Table>(.*?)</Table>", RegexOptions.Singleline)
                Dim row = Arguments(m.Groups(1).Value)
                Dim dteIn, dteOut As Date
                If Arg(row, "EMP_ID") = "" OrElse Not Date.TryParseExact(Arg(row, "minTime"), "dd-MM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, dteIn) OrElse
                   Not Date.TryParseExact(Arg(row, "maxTime"), "dd-MM-yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, dteOut) Then Continue For
                Dim strSheet = "<MODE>I</MODE><EMP_ID>" & Arg(row, "EMP_ID") & "</EMP_ID><TYPE_ID>" & Arg(params, "Timesheet") & "</TYPE_ID>" &
                    "<STATUS_ID>" & Arg(params, "WorkingFileLive") & "</STATUS_ID><PAYROLL_ID>" & Arg(params, "StandardRate") & "</PAYROLL_ID>" &
                    "<DESCRIPTION>Imported data from Net2</DESCRIPTION><START_DATE>" & dteIn.ToString("yyyy-MM-dd") & "</START_DATE><START_TIME>" & dteIn.ToString("HH:mm") & "</START_TIME>" &
                    "<END_DATE>" & dteOut.ToString("yyyy-MM-dd") & "</END_DATE><END_TIME>" & dteOut.ToString("HH:mm") & "</END_TIME>" &
                    "<ID_UNITS>" & Math.Round((dteOut - dteIn).TotalHours, 2).ToString(CultureInfo.InvariantCulture) & "</ID_UNITS>"
                InsertRecord("PNLEMPTIME", mstrVariation, strSheet)
            Next
            Return True
        End Function

        ''' <summary>
        ''' True when the date is a working day of the employee's own pattern and not one of its
        ''' non-working dates; strRoster gets the day's first start time, dblHours its hours.
        ''' </summary>
        Public Function AccessPointDiaryWorkingDay(ByVal strDate As String, ByVal strEmpId As String, ByVal strUnused As String, ByRef strRoster As String, ByRef dblHours As Double) As Boolean
            Dim dteDay As Date
            If Not Date.TryParse(strDate, CultureInfo.CurrentCulture, DateTimeStyles.None, dteDay) Then Return False
            Dim strDay = dteDay.ToString("ddd", CultureInfo.InvariantCulture).ToUpper()
            Dim pattern = Rows("SELECT CODE_ID, [" & strDay & "_WORK_DAY] FROM PNLCAT WHERE VARIATION_ID = @V AND WP_EMP_ID = @E", "@V", mstrVariation, "@E", UCase(Trim(strEmpId)))
            If pattern.Rows.Count = 0 OrElse String.Empty & pattern.Rows(0)(1).ToString() <> "Y" Then Return False
            Dim strCat = CStr(pattern.Rows(0)(0))
            If Rows("SELECT 1 FROM PNLCATNW WHERE VARIATION_ID = @V AND CAT_ID = @C AND NW_DATE = @D", "@V", mstrVariation, "@C", strCat, "@D", dteDay).Rows.Count > 0 Then Return False
            Dim times = Rows("SELECT START_TIME, HOURS FROM PNLCATFWP WHERE VARIATION_ID = @V AND CAT_ID = @C AND DAY_ID = @D AND WORKED = 'Y' ORDER BY START_TIME", "@V", mstrVariation, "@C", strCat, "@D", strDay)
            strRoster = If(times.Rows.Count > 0, String.Empty & times.Rows(0)(0).ToString(), "")
            dblHours = times.Rows.Cast(Of DataRow).Sum(Function(r) Val(String.Empty & r(1).ToString()))
            Return True
        End Function

    End Class

End Namespace
