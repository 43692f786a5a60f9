' Stand-in for the VB6 class of holiday balances (entity HOLIDAYS, data vault Class Holidays, so
' gfncOpenClass creates GPHOLUO.Holidays). ExtractData works out an employee's balance for the
' holiday year in force: the entitlement of the latest PNLEMPHOL row started by today (of the
' category, when one is given) less the leave days (PNLEMPDAY TYPE_ID A) taken in that year, in
' days and in hours (at the hours a day given, else the row's DEFAULT_HOURS_PER_DAY).
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace GPHOLUO

    <ComVisible(True), ProgId("GPHOLUO.Holidays")>
    Public Class Holidays
        Inherits UpdateObject

        Private Shared ReadOnly Fields() As String = {"EMP_ID", "HOL_START_DATE", "DEFAULT_HOURS_PER_DAY", "HOURS_WRK_YEAR", "DAYS_WRK_WEEK", "DAYS_WRK_YEAR",
            "HOURS_WRK_MON", "HOURS_WRK_TUE", "HOURS_WRK_WED", "HOURS_WRK_THU", "HOURS_WRK_FRI", "HOURS_WRK_SAT", "HOURS_WRK_SUN",
            "HOURS_GRD_YEAR", "DAYS_GRD_YEAR", "HOURS_ALL_YEAR", "DAYS_ALL_YEAR", "HOURS_ADG_YEAR", "DAYS_ADG_YEAR", "HOURS_ADD_YEAR", "DAYS_ADD_YEAR",
            "HOURS_NWD_YEAR", "DAYS_NWD_YEAR", "HOURS_EXC_YEAR", "DAYS_EXC_YEAR", "HOURS_TOT_YEAR", "DAYS_TOT_YEAR", "HOURS_TKN_YEAR", "DAYS_TKN_YEAR",
            "DAYS_BAL_YEAR", "HOURS_BAL_YEAR", "DAYS_PCT_YEAR", "HOURS_PCT_YEAR", "DAYS_CARRY_OVER", "HOURS_CARRY_OVER"}

        ''' <summary>One record of the balance; none when the employee has no holiday year started.</summary>
        Public Function ExtractData(ByVal strEmpId As String, ByVal strCatId As String, ByVal strHours As String) As ADODB.Recordset
            Dim rs As New ADODB.Recordset
            For Each strField In Fields
                rs.Fields.Append(strField, If(strField = "HOL_START_DATE", ADODB.DataTypeEnum.adDBTimeStamp, ADODB.DataTypeEnum.adVarChar), 30)
            Next
            rs.Open()
            strEmpId = UCase(Trim(strEmpId))
            Dim hol = Rows("SELECT START_DATE, DEFAULT_HOURS_PER_DAY, DAYS_WRK_WEEK, DAYS_GRD_YEAR, DAYS_ADD_YEAR, DAYS_CARRY_OVER FROM PNLEMPHOL " &
                           "WHERE VARIATION_ID = @V AND EMP_ID = @E AND (@C = '' OR CAT_ID = @C) AND START_DATE <= CURDATE() ORDER BY START_DATE DESC",
                           "@V", mstrVariation, "@E", strEmpId, "@C", UCase(Trim(strCatId)))
            If hol.Rows.Count = 0 Then Return rs
            Dim r = hol.Rows(0)
            Dim dteStart As Date = r("START_DATE")
            Dim dblPerDay = If(Val(strHours) > 0, Val(strHours), Number(r("DEFAULT_HOURS_PER_DAY")))
            Dim dblGrd = Number(r("DAYS_GRD_YEAR")), dblAdd = Number(r("DAYS_ADD_YEAR")), dblCarry = Number(r("DAYS_CARRY_OVER"))
            Dim dblTaken = Number(Rows("SELECT COUNT(*) FROM PNLEMPDAY WHERE VARIATION_ID = @V AND EMP_ID = @E AND TYPE_ID = 'A' AND DIARY_DATE >= @S AND DIARY_DATE < @T",
                                       "@V", mstrVariation, "@E", strEmpId, "@S", dteStart, "@T", dteStart.AddYears(1)).Rows(0)(0))
            Dim dblTotal = dblGrd + dblAdd + dblCarry
            Dim days As New Dictionary(Of String, Double) From {{"GRD_YEAR", dblGrd}, {"ADD_YEAR", dblAdd}, {"CARRY_OVER", dblCarry}, {"TOT_YEAR", dblTotal},
                                                                {"TKN_YEAR", dblTaken}, {"BAL_YEAR", dblTotal - dblTaken}}
            rs.AddNew()
            rs.Fields("EMP_ID").Value = strEmpId
            rs.Fields("HOL_START_DATE").Value = dteStart
            rs.Fields("DEFAULT_HOURS_PER_DAY").Value = Text(dblPerDay)
            rs.Fields("DAYS_WRK_WEEK").Value = Text(Number(r("DAYS_WRK_WEEK")))
            For Each d In days
                rs.Fields("DAYS_" & d.Key).Value = Text(d.Value)
                rs.Fields("HOURS_" & d.Key).Value = Text(d.Value * dblPerDay)
            Next
            rs.Fields("DAYS_PCT_YEAR").Value = Text(If(dblTotal = 0, 0, Math.Round(dblTaken / dblTotal * 100, 2)))
            rs.Fields("HOURS_PCT_YEAR").Value = rs.Fields("DAYS_PCT_YEAR").Value
            rs.Update()
            Return rs
        End Function

        Private Shared Function Number(value As Object) As Double
            Return If(IsDBNull(value), 0, Convert.ToDouble(value, CultureInfo.InvariantCulture))
        End Function

        Private Shared Function Text(value As Double) As String
            Return value.ToString(CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
