' Loads one week of a working pattern from PNLCATFWP into per-day AM and PM arrays, and writes
' those arrays back as new rows. The constructor reads the rows for a pattern and week into the
' arrays, and the form edits them. Commit then adds two rows per day, AM and PM, for days 1 to 7.
' Hours pass through fncHours on load, so zero hours come back blank. Blank hours in turn make
' Commit store that session as not worked.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmWorkingPatterns
	Inherits System.Windows.Forms.Form


    ' enclosure to handle the weekly pattern data
    Partial Private Class FWP

        ''' <summary>
        ''' Each array is indexed by day number, and only indices 1 to 7 are read or written. A slot
        ''' the constructor never fills stays Nothing, unless the query failed, in which case it
        ''' holds an empty string.
        ''' </summary>
        Public AMStart(7) As String
        Public AMEnd(7) As String
        Public AMHours(7) As String
        Public PMStart(7) As String
        Public PMEnd(7) As String
        Public PMHours(7) As String

        Public Sub New(ByVal strWP As String, ByVal intWeek As Integer)
            ' fetch the working pattern and decode it into the week specific arrays

            Dim strSQL As String
            Dim rsRecordSet As ADODB.Recordset

            ' Single quotes in the pattern id are doubled before the id goes into the SQL. The
            ' week is padded to two digits, so week 3 matches WEEK_ID '03'.
            strSQL = "SELECT * FROM PNLCATFWP " & VARIATION_WHERE() & "AND CAT_ID = '" & Replace(strWP, "'", "''") & "' AND WEEK_ID = '" & Format(intWeek, "00") & "'"
            rsRecordSet = Nothing
            Me.WeekNumber = intWeek

            If gfncEnquiryRecordSet(strSQL, rsRecordSet) Then

                Dim intDay As Integer = 0
                Dim strTime As String = String.Empty
                Dim strStart As String = String.Empty
                Dim strEnd As String = String.Empty
                Dim strHours As String = String.Empty

                While rsRecordSet.EOF = False

                    ' DAY_ID is used directly as the array index, so it must lie between 0 and 7
                    ' or the assignment throws.
                    intDay = CInt(gfncGetValue(rsRecordSet.Fields("DAY_ID")))
                    strTime = CStr(gfncGetValue(rsRecordSet.Fields("TIME_ID")))

                    Dim strHRWorked As String = CStr(gfncGetValue(rsRecordSet.Fields("WORKED")))
                    strStart = CStr(gfncGetValue(rsRecordSet.Fields("START_TIME")))
                    strEnd = CStr(gfncGetValue(rsRecordSet.Fields("END_TIME")))
                    strHours = CStr(gfncGetValue(rsRecordSet.Fields("HOURS")))

                    ' Rows not flagged as worked are skipped, which leaves their slots unset.
                    If gfncBoolean(strHRWorked) = True Then
                        ' TIME_ID is trimmed and upper-cased before matching. Values other than AM
                        ' or PM are ignored.
                        Select Case strTime.ToUpper.Trim
                            Case "AM"
                                Me.AMStart(intDay) = gfncFormatTime(strStart)
                                Me.AMEnd(intDay) = gfncFormatTime(strEnd)
                                Me.AMHours(intDay) = fncHours(strHours)
                            Case "PM"
                                Me.PMStart(intDay) = gfncFormatTime(strStart)
                                Me.PMEnd(intDay) = gfncFormatTime(strEnd)
                                Me.PMHours(intDay) = fncHours(strHours)
                        End Select

                    End If

                    rsRecordSet.MoveNext()

                End While

                gsubCloseRecordSet(rsRecordSet)

            Else

                ' If the enquiry fails, every used slot is set to an empty string, so Commit
                ' writes all fourteen rows as not worked.
                For i As Integer = 1 To 7
                    Me.AMStart(i) = String.Empty
                    Me.AMEnd(i) = String.Empty
                    Me.AMHours(i) = String.Empty
                    Me.PMStart(i) = String.Empty
                    Me.PMEnd(i) = String.Empty
                    Me.PMHours(i) = String.Empty
                Next

            End If ' enquiry recordset

        End Sub

        ''' <summary>
        ''' Nothing and an empty string both give 0 here. Commit can therefore treat unset and blank
        ''' slots alike.
        ''' </summary>
        Private Function fncLength(ByVal item As Object) As Integer
            ' returns a zero if the item is empty, greater than zero if not empty

            If item Is Nothing Then
                fncLength = 0
            Else
                fncLength = item.ToString.Length
            End If

        End Function

        Public Sub Commit(ByVal strWP As String)

            Dim rsRecordSet As ADODB.Recordset = Nothing

            Try

                ' The condition 1 = 0 matches no rows, so the recordset opens empty and only
                ' supplies the table's structure for AddNew.
                rsRecordSet = rsDataMnt("SELECT * FROM PNLCATFWP WHERE 1 = 0")

                For i As Integer = 1 To 7

                    ' Each day adds an AM row and then a PM row, each saved by its own Update,
                    ' giving 14 rows per week.
                    rsRecordSet.AddNew()

                    gsubSetValue(rsRecordSet.Fields("VARIATION_ID"), VARIATION_ID())
                    gsubSetValue(rsRecordSet.Fields("CAT_ID"), strWP)
                    gsubSetValue(rsRecordSet.Fields("WEEK_ID"), Format(Me.WeekNumber, "00"))
                    gsubSetValue(rsRecordSet.Fields("DAY_ID"), i.ToString)
                    gsubSetValue(rsRecordSet.Fields("TIME_ID"), "AM")
                    gsubSetValue(rsRecordSet.Fields("U_VERSION"), "!")
                    ' The row defaults to not worked with blank times and hours. It changes only
                    ' when all three AM values are non-empty.
                    gsubSetValue(rsRecordSet.Fields("WORKED"), "N")
                    gsubSetValue(rsRecordSet.Fields("START_TIME"), "")
                    gsubSetValue(rsRecordSet.Fields("END_TIME"), "")
                    gsubSetValue(rsRecordSet.Fields("HOURS"), "")

                    ' The session is marked worked only when start, end and hours are all present.
                    ' A slot with a start and end but blank hours, such as zero hours blanked on
                    ' load, is saved as not worked.
                    If fncLength(Me.AMStart(i)) > 0 And fncLength(Me.AMEnd(i)) > 0 And fncLength(Me.AMHours(i)) > 0 Then

                        gsubSetValue(rsRecordSet.Fields("WORKED"), "Y")
                        gsubSetValue(rsRecordSet.Fields("START_TIME"), Me.AMStart(i))
                        gsubSetValue(rsRecordSet.Fields("END_TIME"), Me.AMEnd(i))
                        gsubSetValue(rsRecordSet.Fields("HOURS"), Me.AMHours(i))

                    End If

                    rsRecordSet.Update()

                    rsRecordSet.AddNew()

                    gsubSetValue(rsRecordSet.Fields("VARIATION_ID"), VARIATION_ID())
                    gsubSetValue(rsRecordSet.Fields("CAT_ID"), strWP)
                    gsubSetValue(rsRecordSet.Fields("WEEK_ID"), Format(Me.WeekNumber, "00"))
                    gsubSetValue(rsRecordSet.Fields("DAY_ID"), i.ToString)
                    gsubSetValue(rsRecordSet.Fields("TIME_ID"), "PM")
                    gsubSetValue(rsRecordSet.Fields("U_VERSION"), "!")
                    gsubSetValue(rsRecordSet.Fields("WORKED"), "N")
                    gsubSetValue(rsRecordSet.Fields("START_TIME"), "")
                    gsubSetValue(rsRecordSet.Fields("END_TIME"), "")
                    gsubSetValue(rsRecordSet.Fields("HOURS"), "")

                    ' The PM row follows the same rule as the AM row, using the PM arrays.
                    If fncLength(Me.PMStart(i)) > 0 And fncLength(Me.PMEnd(i)) > 0 And fncLength(Me.PMHours(i)) > 0 Then

                        gsubSetValue(rsRecordSet.Fields("WORKED"), "Y")
                        gsubSetValue(rsRecordSet.Fields("START_TIME"), Me.PMStart(i))
                        gsubSetValue(rsRecordSet.Fields("END_TIME"), Me.PMEnd(i))
                        gsubSetValue(rsRecordSet.Fields("HOURS"), Me.PMHours(i))

                    End If

                    rsRecordSet.Update()

                Next

                gsubCloseRecordSet(rsRecordSet)

            Catch ex As Exception
                ' On any failure the full exception is shown, and the recordset is still closed.
                ' Rows already saved by earlier Update calls stay saved.
                MsgBox(ex.ToString)
                gsubCloseRecordSet(rsRecordSet)
            End Try


        End Sub

        Private Function fncHours(ByVal strHours As String) As String
            ' this function is used to setup the hours from the database, suppressing the 0.00

            strHours = VB6.Format(strHours, "Standard")
            ' The Standard format gives two decimals, so "7.5" becomes "7.50" and zero becomes
            ' "0.00", which is then returned as blank.
            If strHours = "0.00" Then
                strHours = ""
            End If

            Return strHours

        End Function

    End Class

End Class
