Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class HolidaysData
    Implements IHolidaysData

    Private _mstrEMP_ID As String
    Private _mstrCAT_ID As String
    Private _mstrHOURS As String
    Private mHolidays As Object

    ''' <summary>
    ''' The three backing fields are exposed only through Private properties that implement
    ''' IHolidaysData, so callers can reach them only through an IHolidaysData reference.
    ''' </summary>
    Private Property mstrEMP_ID As String Implements IHolidaysData.mstrEMP_ID
        Get
            Return _mstrEMP_ID
        End Get
        Set(value As String)
            _mstrEMP_ID = value
        End Set
    End Property

    ''' <summary>
    ''' This property reads and writes _mstrCAT_ID, so the interface's CODE_ID value is stored in
    ''' the field named for CAT_ID.
    ''' </summary>
    Private Property mstrCODE_ID As String Implements IHolidaysData.mstrCODE_ID
        Get
            Return _mstrCAT_ID
        End Get
        Set(value As String)
            _mstrCAT_ID = value
        End Set
    End Property

    Private Property mstrHOURS As String Implements IHolidaysData.mstrHOURS
        Get
            Return _mstrHOURS
        End Get
        Set(value As String)
            _mstrHOURS = value
        End Set
    End Property

    ' ----------------------------------------------------------------------
    Public Sub SyncData() Implements IHolidaysData.SyncData
        ' ----------------------------------------------------------------------
        If GlobalEnvironment.mobjEnvironment Is Nothing Then Exit Sub
        ' ExtractData with no arguments returns the recordset that ExtractData(list) also passes
        ' to ConvertRecordsetToList, so this call binds to UpdateData(Recordset). That overload
        ' turns the rows into HolidayBalance objects and hands them to the list overload. Nothing
        ' is extracted or written while GlobalEnvironment.mobjEnvironment is Nothing. The Boolean
        ' taken by ExtractData(list) is never read; it only selects the overload that returns a
        ' list.
        UpdateData(ExtractData)
    End Sub
    ' ----------------------------------------------------------------------
    Public Function ExtractData(list As Boolean) As List(Of HolidayBalance) Implements IHolidaysData.ExtractData
        ' ----------------------------------------------------------------------
        Return ConvertRecordsetToList(Me.ExtractData())
    End Function
    ' ----------------------------------------------------------------------
    Public Sub UpdateData(lstHolidayBalance As List(Of HolidayBalance)) Implements IHolidaysData.UpdateData
        ' ----------------------------------------------------------------------
        Dim objHolidayBalance As HolidayBalance
        Dim strSQL As String

        ' This guard covers both an empty list and the Nothing that ConvertRecordsetToList returns
        ' for a recordset with no rows, so an empty extract issues no statements.
        If lstHolidayBalance Is Nothing OrElse lstHolidayBalance.Count = 0 Then
            Exit Sub
        End If

        ' The upsert statement is a composite format string held as an embedded resource. It is
        ' loaded once and reused for every row.
        strSQL = EmbeddedResources.GetEmbeddedResource("GarraRia.UpsertHolidayBalance").ToString
        ' If the resource is empty, the method ends before any row is written.
        If strSQL.Equals("") Then
            Exit Sub
        End If

        For Each objHolidayBalance In lstHolidayBalance
            ' The argument order fixes the placeholder numbers the resource must use. For example,
            ' {0} is VARIATION_ID, {1} emp_id, {2} hol_start_date, {7} to {13} the Monday to
            ' Sunday hours, and {35} hours_carry_over, giving 36 values in all. From {30} onward
            ' each pair puts days before hours, so {30} is days_bal_year and {31} is
            ' hours_bal_year, the reverse of the earlier pairs. Each value is substituted as the
            ' text stored on the object, and each row is sent as a separate gDataUpdate call.
            Call HRDataFunctions.gDataUpdate(String.Format(strSQL, HRGlobalVariables.VARIATION_ID, objHolidayBalance.emp_id, objHolidayBalance.hol_start_date, objHolidayBalance.default_hours_per_day, objHolidayBalance.hours_wrk_year, objHolidayBalance.days_wrk_week, objHolidayBalance.days_wrk_year,
                                                                       objHolidayBalance.hours_wrk_mon, objHolidayBalance.hours_wrk_tue, objHolidayBalance.hours_wrk_wed, objHolidayBalance.hours_wrk_thu, objHolidayBalance.hours_wrk_fri, objHolidayBalance.hours_wrk_sat, objHolidayBalance.hours_wrk_sun,
                                                                       objHolidayBalance.hours_grd_year, objHolidayBalance.days_grd_year,
                                                                       objHolidayBalance.hours_all_year, objHolidayBalance.days_all_year,
                                                                       objHolidayBalance.hours_adg_year, objHolidayBalance.days_adg_year,
                                                                       objHolidayBalance.hours_add_year, objHolidayBalance.days_add_year,
                                                                       objHolidayBalance.hours_nwd_year, objHolidayBalance.days_nwd_year,
                                                                       objHolidayBalance.hours_exc_year, objHolidayBalance.days_exc_year,
                                                                       objHolidayBalance.hours_tot_year, objHolidayBalance.days_tot_year,
                                                                       objHolidayBalance.hours_tkn_year, objHolidayBalance.days_tkn_year,
                                                                       objHolidayBalance.days_bal_year, objHolidayBalance.hours_bal_year,
                                                                       objHolidayBalance.days_pct_year, objHolidayBalance.hours_pct_year,
                                                                       objHolidayBalance.days_carry_over, objHolidayBalance.hours_carry_over), "")
        Next

    End Sub
    ' ----------------------------------------------------------------------
    Public Sub UpdateData(rsHolidayBalance As ADODB.Recordset) Implements IHolidaysData.UpdateData
        ' ----------------------------------------------------------------------
        Call UpdateData(ConvertRecordsetToList(rsHolidayBalance))
    End Sub
    ' ----------------------------------------------------------------------
    Private Function ConvertRecordsetToList(rsData As ADODB.Recordset) As List(Of HolidayBalance)
        ' ----------------------------------------------------------------------
        Dim lstHolidayBalance As New List(Of HolidayBalance)
        Dim objHolidayBalance As HolidayBalance

        ' The method returns Nothing rather than an empty list when there are no rows. ADO reports
        ' -1 when it cannot determine the count, and that case takes this path too.
        If rsData.RecordCount <= 0 Then
            Return Nothing
        End If

        ' Rewinding first means rows already passed by an earlier read of the same recordset are
        ' still converted.
        rsData.MoveFirst()

        ' Each pass builds one HolidayBalance from the current row, so the list keeps the
        ' recordset's row order.
        While rsData.EOF = False

            objHolidayBalance = New HolidayBalance

            ' Every column goes through gfncGetValue with a second argument of "" and is then
            ' stored as text via ToString. Column names must match the recordset exactly, because
            ' Fields.Item fails for a name the recordset does not hold.
            objHolidayBalance.emp_id = HRDataFunctions.gfncGetValue(rsData.Fields.Item("EMP_ID"), "").ToString
            ' The start date is the only column that is also passed through gfncDateToDB before it
            ' is stored.
            objHolidayBalance.hol_start_date = HRDataFunctions.gfncDateToDB(HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOL_START_DATE"), "").ToString)
            objHolidayBalance.default_hours_per_day = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DEFAULT_HOURS_PER_DAY"), "").ToString
            objHolidayBalance.hours_wrk_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_YEAR"), "").ToString
            objHolidayBalance.days_wrk_week = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_WRK_WEEK"), "").ToString
            objHolidayBalance.days_wrk_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_WRK_YEAR"), "").ToString
            ' These are the per-weekday hours, Monday through Sunday, which fill placeholders {7}
            ' to {13} of the upsert.
            objHolidayBalance.hours_wrk_mon = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_MON"), "").ToString
            objHolidayBalance.hours_wrk_tue = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_TUE"), "").ToString
            objHolidayBalance.hours_wrk_wed = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_WED"), "").ToString
            objHolidayBalance.hours_wrk_thu = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_THU"), "").ToString
            objHolidayBalance.hours_wrk_fri = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_FRI"), "").ToString
            objHolidayBalance.hours_wrk_sat = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_SAT"), "").ToString
            objHolidayBalance.hours_wrk_sun = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_WRK_SUN"), "").ToString
            ' From here the columns come in hours-then-days pairs, which UpdateData passes in the
            ' same order.
            objHolidayBalance.hours_grd_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_GRD_YEAR"), "").ToString
            objHolidayBalance.days_grd_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_GRD_YEAR"), "").ToString
            objHolidayBalance.hours_all_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_ALL_YEAR"), "").ToString
            objHolidayBalance.days_all_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_ALL_YEAR"), "").ToString
            objHolidayBalance.hours_adg_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_ADG_YEAR"), "").ToString
            objHolidayBalance.days_adg_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_ADG_YEAR"), "").ToString
            objHolidayBalance.hours_add_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_ADD_YEAR"), "").ToString
            objHolidayBalance.days_add_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_ADD_YEAR"), "").ToString
            objHolidayBalance.hours_nwd_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_NWD_YEAR"), "").ToString
            objHolidayBalance.days_nwd_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_NWD_YEAR"), "").ToString
            objHolidayBalance.hours_exc_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_EXC_YEAR"), "").ToString
            objHolidayBalance.days_exc_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_EXC_YEAR"), "").ToString
            objHolidayBalance.hours_tot_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_TOT_YEAR"), "").ToString
            objHolidayBalance.days_tot_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_TOT_YEAR"), "").ToString
            objHolidayBalance.hours_tkn_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_TKN_YEAR"), "").ToString
            objHolidayBalance.days_tkn_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_TKN_YEAR"), "").ToString
            ' For the balance, percentage and carry-over pairs, days comes before hours, matching
            ' the order of the arguments in UpdateData.
            objHolidayBalance.days_bal_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_BAL_YEAR"), "").ToString
            objHolidayBalance.hours_bal_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_BAL_YEAR"), "").ToString
            objHolidayBalance.days_pct_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_PCT_YEAR"), "").ToString
            objHolidayBalance.hours_pct_year = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_PCT_YEAR"), "").ToString
            objHolidayBalance.days_carry_over = HRDataFunctions.gfncGetValue(rsData.Fields.Item("DAYS_CARRY_OVER"), "").ToString
            objHolidayBalance.hours_carry_over = HRDataFunctions.gfncGetValue(rsData.Fields.Item("HOURS_CARRY_OVER"), "").ToString

            lstHolidayBalance.Add(objHolidayBalance)

            ' Advancing the cursor is what ends the loop; without it the same row would be added
            ' forever.
            rsData.MoveNext()
        End While

        Return lstHolidayBalance
    End Function
End Class
