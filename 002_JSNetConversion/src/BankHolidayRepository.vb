Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables

''' <summary>
''' Non-working days of the company calendar (PNLCATNW), each date once, within the range; an
''' empty bound leaves that side open.
''' </summary>
Public Class BankHolidayRepository
    Implements IBankHolidayRepository

    ''' <summary>
    ''' Placeholders are filled by position from values, so each bound adds its SQL clause and its
    ''' value in the same statement and the two lists stay in step; VARIATION_ID() always fills the
    ''' first placeholder.
    ''' </summary>
    Public Function GetAll(startDate As String, endDate As String) As List(Of BankHoliday) Implements IBankHolidayRepository.GetAll
        Dim sql As String = "select distinct NW_DATE from PNLCATNW where VARIATION_ID = ?"
        Dim values As New List(Of Object) From {VARIATION_ID()}
        ' A bound whose converted form is empty adds nothing, leaving that side open; when only
        ' endDate converts, the SQL gets just "and NW_DATE <= ?" and values holds two items.
        If gfncDateToDB(startDate) <> "" Then sql &= " and NW_DATE >= ?" : values.Add(gfncDateToDB(startDate))
        If gfncDateToDB(endDate) <> "" Then sql &= " and NW_DATE <= ?" : values.Add(gfncDateToDB(endDate))
        Dim holidays As New List(Of BankHoliday)
        Dim rs = gfncExecute(sql & " order by NW_DATE", "", values.ToArray)
        While Not rs.EOF
            Dim nwDate As Date = rs.Fields("NW_DATE").Value
            ' In .NET custom formats "/" is the current culture's date separator, so under en-GB
            ' 25 December 2026 gives "25/12/2026", while yyyy-MM-dd gives "2026-12-25".
            holidays.Add(New BankHoliday With {.bank_holiday = nwDate.ToString("yyyy-MM-dd"), .bank_holiday_formatted = nwDate.ToString("dd/MM/yyyy")})
            rs.MoveNext()
        End While
        ' The recordset is closed only once every row has been copied into plain strings.
        gsubCloseRecordSet(rs)
        Return holidays
    End Function

End Class
