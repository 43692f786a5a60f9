Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables

''' <summary>
''' Diary entries (PNLEMPDAY) of the employees in inList (a quoted list as SqlConverter builds
''' it) within the range; an empty bound leaves that side open. Training courses (TYPE_ID T) are
''' left out on excludeCourses.
''' </summary>
Public Class DiaryEntryRepository
    Implements IDiaryEntryRepository

    Public Function GetAll(activity As String, timesheets As Boolean, sessionContracts As Boolean, excludeCourses As Boolean, inList As String, startDate As String, endDate As String) As List(Of DiaryEntry) Implements IDiaryEntryRepository.GetAll
        ' inList is pasted into the SQL text rather than bound, so it must already be a quoted,
        ' comma-separated list. The left join keeps entries whose employee has no PNLEMPMST row;
        ' their KNOWNAS then comes back null.
        Dim sql As String = "select d.SEQ_ID, d.EMP_ID, d.DIARY_DATE, d.TYPE_ID, d.DESCRIPTION, m.KNOWNAS from PNLEMPDAY d left join PNLEMPMST m on m.VARIATION_ID = d.VARIATION_ID and m.EMP_ID = d.EMP_ID where d.VARIATION_ID = ? and d.EMP_ID in (" & inList & ")"
        Dim values As New List(Of Object) From {VARIATION_ID()}
        ' CAST to DATE drops the time of day, so an end bound of 1 March still keeps an entry at 1
        ' March 14:00.
        If gfncDateToDB(startDate) <> "" Then sql &= " and CAST(d.DIARY_DATE AS DATE) >= ?" : values.Add(gfncDateToDB(startDate))
        If gfncDateToDB(endDate) <> "" Then sql &= " and CAST(d.DIARY_DATE AS DATE) <= ?" : values.Add(gfncDateToDB(endDate))
        ' The course exclusion is a fixed literal with no placeholder, so it leaves the order of
        ' values unchanged.
        If excludeCourses Then sql &= " and d.TYPE_ID <> 'T'"
        Dim entries As New List(Of DiaryEntry)
        ' Rows come sorted by date and then by employee, and the returned list keeps that order.
        Dim rs = gfncExecute(sql & " order by d.DIARY_DATE, d.EMP_ID", "", values.ToArray)
        While Not rs.EOF
            Dim diaryDate As Date = rs.Fields("DIARY_DATE").Value
            entries.Add(New DiaryEntry With {
                .seq_id = "" & gfncGetValue(rs.Fields("SEQ_ID")),
                .emp_id = "" & gfncGetValue(rs.Fields("EMP_ID")),
                .date = diaryDate.ToString("yyyy-MM-dd"),
                .am_pm = If(diaryDate.Hour < 12, "AM", "PM"),
                .type_id = "" & gfncGetValue(rs.Fields("TYPE_ID")),
                .description = "" & gfncGetValue(rs.Fields("DESCRIPTION")),
                .knownas = "" & gfncGetValue(rs.Fields("KNOWNAS")),
                .tool_tip_text = "" & gfncGetValue(rs.Fields("DESCRIPTION"))})
            rs.MoveNext()
        End While
        gsubCloseRecordSet(rs)
        Return entries
    End Function

End Class
