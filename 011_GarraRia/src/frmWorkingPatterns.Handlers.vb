' Event handlers for the working pattern form: checking a pattern before it is saved, allocating
' the next numeric pattern code, keeping the non-working dates of a pattern in PNLCATNW, stepping
' through the weeks of a flexible pattern, working out shift durations from start and end times,
' and keeping the start and end date pickers in order. The current week is kept as a string in
' lblWeekOf.Tag, and the pattern length in weeks is kept in txtLENGTH. The week buttons and the
' length handlers share these two values. FWPProfile gets one entry per week, and subWeeks
' rebuilds the "Week n of m" label from the same two values. mstrMode governs saving: "A" saves
' each flexible week's profile before moving on, and "I" adds a duplicate-key check on insert.
Option Strict Off
Option Explicit On

Imports ADODB
Imports GarraRia.enumGlobal
Imports Infragistics.Win.UltraWinExplorerBar
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmWorkingPatterns
    Inherits System.Windows.Forms.Form

#Region " FWP Class "
    Partial Private Class FWP
        ''' <summary>
        ''' Holds a week number. txtLENGTH_LostFocus creates FWP entries with week indexes that run
        ''' from 1 up to the pattern length.
        ''' </summary>
        Public WeekNumber As Integer
    End Class
#End Region

#Region "Working Pattern fuctions"
    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first one that fails, showing its message.
    ''' The employee is checked first, then the code (which may be generated), then the description,
    ''' then the working days, and last the duplicate key. Any exception is shown and gives False.
    ''' </summary>
    Private Function ValidRecord() As Boolean
        Try
            ' Check required fields
            Dim strCodeDescription As String = String.Empty
            ValidRecord = True

            ' The code and description are trimmed in place, so what is checked and later saved is
            ' the trimmed text.
            txtDESCRIPTION.Text = Trim(txtDESCRIPTION.Text)
            txtCODE_ID.Text = Trim(txtCODE_ID.Text)
            Dim lintNextCode As Long
            Dim blnGeneric As Boolean = optTypeGeneric.Checked
            If blnGeneric = False Then
                If txtWP_EMP_ID.Text.Length = 0 Then
                    MsgBox("No employee has been selected.")
                    ValidRecord = False
                    Exit Function
                End If
            End If
            ' Only employee patterns get a generated code. A generic pattern must have its code
            ' typed in, so a blank code raises error 011.
            If txtCODE_ID.Text.Length = 0 Then
                If blnGeneric = False Then
                    lintNextCode = GetNextWorkingPatternCode()
                    If lintNextCode = -1 Then
                        MsgBox("Maximum number of employee working patterns reached.", , "Working Pattern")
                        ValidRecord = False
                        Exit Function
                    Else
                        ' The code is padded to five digits, so a next code of 42 is stored as
                        ' "00042".
                        txtCODE_ID.Text = Format(lintNextCode, "00000")
                    End If
                Else
                    gsubError("011", True)
                    ValidRecord = False
                    Exit Function
                End If
            End If
            If txtDESCRIPTION.Text.Length = 0 Then
                'Description
                gsubError("012", True)
                ValidRecord = False
                Exit Function
            End If

            ' Working days are needed only for a fixed pattern. When Flexible Working Pattern is
            ' ticked, the weekly profile takes their place.
            If Not chkFWP.Checked Then
                If Not cbxMON_WORK_DAY.Checked And Not cbxTUE_WORK_DAY.Checked And Not cbxWED_WORK_DAY.Checked And Not cbxTHU_WORK_DAY.Checked And Not cbxFRI_WORK_DAY.Checked And Not cbxSAT_WORK_DAY.Checked And Not cbxSUN_WORK_DAY.Checked Then
                    gsubError("You need to select the working days or tick to enable Flexible Working Pattern", True)
                    ValidRecord = False
                    Exit Function
                End If
            End If


            'Check for duplicate key
            If mstrMode = "I" And gfncCodeExists(mstrEntity, txtCODE_ID.Text, strCodeDescription) = True Then
                'DUPLICATE KEY VIOLATION
                gsubError("002", True)
                ValidRecord = False
                Exit Function
            End If

            'End of validation checks
        Catch err As Exception
            MsgBox(err.ToString)
            ValidRecord = False
        End Try
    End Function

    ''' <summary>
    ''' Finds the highest all-digit CODE_ID in PNLCAT and adds one. An empty result starts at 1, and
    ''' a result past 99999 gives -1, which ValidRecord reports as the limit being reached. For
    ''' example, a highest code of 00041 gives 42, while 99999 gives -1.
    ''' </summary>
    Private Function GetNextWorkingPatternCode() As String
        Dim strsql As String
        Dim strCode As String
        Dim lintLastCode As Long = 0

        ' Each branch picks only numeric codes in its own dialect. The second branch removes every
        ' digit with translate and keeps the rows whose remainder has a null length, which is what
        ' happens when nothing but digits was there and an empty string reads as null.
        If DATABASE_TYPE() = "SQLOLEDB" Then
            strsql = "select MAX(CAST(CODE_ID as numeric)) from PNLCAT where isnumeric(CODE_ID) = 1"
        Else
            strsql = "select MAX(CAST(CODE_ID as integer)) from PNLCAT where length(translate(CODE_ID,' 0123456789',' ')) is null"
        End If

        strCode = gfncGetDataItemFromSQL(strsql)

        'If table is empty then start at one
        If strCode.Length = 0 Then
            lintLastCode = 1
        Else
            lintLastCode = CLng(strCode)
            If (lintLastCode + 1) > 99999 Then
                lintLastCode = -1
            Else
                lintLastCode = lintLastCode + 1
            End If
        End If

        Return lintLastCode
    End Function

    ''' <summary>
    ''' Loads the pattern's non-working dates, oldest first, into the grid and sets the date column
    ''' as a centred, non-editable column. If the query fails, the grid structure is cleared. Single
    ''' quotes in the code are doubled before the code goes into the SQL.
    ''' </summary>
    Private Sub subDisplayNWDates()
        Dim mdsDataset As DataSet
        Dim strSQL As String

        strSQL = "SELECT NW_DATE FROM PNLCATNW " & VARIATION_WHERE() _
            & "AND CAT_ID = '" & Replace(mstrCODE_ID, "'", "''") & "' ORDER BY NW_DATE ASC"

        mdsDataset = New DataSet
        If gfncEnquiryDataSet(strSQL, mdsDataset) = True Then
            gexNWD.DataSource = mdsDataset.Tables("DATASET")
            With gexNWD
                Call .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                .GroupByBoxVisible = False
                .ColumnAutoResize = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                .RootTable.Columns(0).Caption = "Non-Working Date"
                .RootTable.Columns(0).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(0).HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
                .RootTable.Columns(0).TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
            End With
        Else
            gexNWD.ClearStructure()
        End If
    End Sub

    ''' <summary>
    ''' Moves back one week, and does nothing at week 1. In mode "A", a flexible pattern saves the
    ''' profile of the week being left before the Tag is lowered, and the week index changes only in
    ''' that mode. The week held in the Tag is then redisplayed.
    ''' </summary>
    Private Sub cmdWeekBackwards_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWeekBackwards.Click
        If lblWeekOf.Tag = "1" Then
            'Do nothing
        Else
            ' Update the profile
            If mstrMode = "A" Then
                'UPDATE THE PROFILE
                If lblWeekOf.Tag Is Nothing Then
                    If chkFWP.Checked = True Then subUpdateProfile(0)
                    lblWeekOf.Tag = "0"
                Else
                    If chkFWP.Checked = True Then subUpdateProfile(lblWeekOf.Tag)
                    lblWeekOf.Tag = (CInt(lblWeekOf.Tag) - 1).ToString
                End If
            End If
            subDisplayWeek(lblWeekOf.Tag.ToString)

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the backward button, with the upper stop being the length typed in txtLENGTH. With a
    ''' length of 4, a Tag of "4" stays put, and "3" moves to "4" after the week-3 profile is saved.
    ''' </summary>
    Private Sub cmdWeekForwards_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWeekForwards.Click
        If lblWeekOf.Tag = txtLENGTH.Text Then
            ' Do nothing
        Else
            ' Update the profile
            If mstrMode = "A" Then
                'UPDATE THE PROFILE
                If lblWeekOf.Tag Is Nothing Then
                    If chkFWP.Checked = True Then subUpdateProfile(0)
                    lblWeekOf.Tag = "0"
                Else
                    If chkFWP.Checked = True Then subUpdateProfile(lblWeekOf.Tag)
                    lblWeekOf.Tag = (CInt(lblWeekOf.Tag) + 1).ToString
                End If
            End If
            subDisplayWeek(lblWeekOf.Tag.ToString)

        End If
    End Sub

    ''' <summary>
    ''' A generic pattern takes a code typed by the user and has no employee, so the employee box is
    ''' cleared and disabled.
    ''' </summary>
    Private Sub optTypeGeneric_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTypeGeneric.CheckedChanged
        If optTypeGeneric.Checked = True Then
            txtWP_EMP_ID.Enabled = False
            txtCODE_ID.Enabled = True
            txtWP_EMP_ID.Text = ""
        Else
            txtCODE_ID.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' An employee pattern gets its code from GetNextWorkingPatternCode during validation, so the
    ''' code box is locked.
    ''' </summary>
    Private Sub optTypeEmployee_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTypeEmployee.CheckedChanged
        If optTypeEmployee.Checked = True Then
            txtWP_EMP_ID.Enabled = True
            txtCODE_ID.Enabled = False
        Else
            txtWP_EMP_ID.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Text that is not a number is put back to the current week, or to 1 if there is none. A
    ''' number outside 1 to 52 makes this handler stop, and the range message comes from
    ''' txtLENGTH_Leave.
    ''' </summary>
    Private Sub txtLENGTH_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLENGTH.LostFocus
        If IsNumeric(txtLENGTH.Text) = False Then
            If lblWeekOf.Tag Is Nothing = False Then
                If IsNumeric(lblWeekOf.Tag) = True Then
                    txtLENGTH.Text = lblWeekOf.Tag.ToString
                Else
                    txtLENGTH.Text = "1"
                End If
            Else
                txtLENGTH.Text = "1"
            End If
        ElseIf CInt(txtLENGTH.Text) < 1 Or CInt(txtLENGTH.Text) > 52 Then
            'Length can be only between 1 and 52
            Exit Sub
        End If

        Dim ind As Integer
        ' Grows FWPProfile until it holds one entry per week; if the count is 2 and the length is
        ' 4, weeks 3 and 4 are added. A shorter length does not remove entries, because the loop
        ' does not run when the start is past the end.
        For ind = FWPProfile.Count + 1 To txtLENGTH.Text
            FWPProfile.Add(New FWP(mstrCODE_ID, ind))
        Next ind
        subWeeks()
        UpdateFWPProfile()

    End Sub

    ''' <summary>
    ''' Fills the description with the selected employee's description from PNLEMPMST when an
    ''' employee ID has been entered.
    ''' </summary>
    Private Sub txtWP_EMP_ID_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWP_EMP_ID.LostFocus
        If txtWP_EMP_ID.Text.Length > 0 Then
            txtDESCRIPTION.Text = gfncDescription("PNLEMPMST", "EMP_ID", txtWP_EMP_ID.Text, False)
        End If
    End Sub

    ''' <summary>
    ''' Makes sure both values behind the label are set: a blank length falls back to the current
    ''' week or 1, and a missing or empty Tag becomes "1". It then writes the label, for example
    ''' "Week 2 of 4".
    ''' </summary>
    Private Sub subWeeks()
        If txtLENGTH.Text = "" Then
            If lblWeekOf.Tag Is Nothing = False Then
                If IsNumeric(lblWeekOf.Tag) = True Then
                    txtLENGTH.Text = lblWeekOf.Tag.ToString
                Else
                    txtLENGTH.Text = "1"
                End If
            Else
                txtLENGTH.Text = "1"
            End If
        End If
        If lblWeekOf.Tag = Nothing Then lblWeekOf.Tag = ""
        If lblWeekOf.Tag.ToString.Length = 0 Then
            lblWeekOf.Tag = "1"
        End If
        lblWeekOf.Text = "Week " & lblWeekOf.Tag.ToString & " of " & txtLENGTH.Text
    End Sub

    ''' <summary>
    ''' Deletes the grid's selected non-working date for this variation and code, and only does so
    ''' when the cell holds a real date. The grid is reloaded either way.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim NwDate As String = gfncColumnValue(gexNWD, "NW_DATE")
        If IsDate(NwDate) Then
            gDataUpdate("DELETE FROM PNLCATNW " & VARIATION_WHERE() & "AND CAT_ID = '" & Replace(txtCODE_ID.Text, "'", "''") & "' AND NW_DATE = '" & gfncDateToDB(NwDate) & "'")
        End If
        subDisplayNWDates()
    End Sub

    ''' <summary>
    ''' Adds the calendar's selected start date as a non-working date. A row is added only when no
    ''' row exists yet for the same variation, code and date, so the same date added twice is stored
    ''' once. The recordset is closed before the grid is reloaded.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim strSelectedDate As String = calNWD.SelectionRange.Start.ToString
        If IsDate(strSelectedDate) = False Then
            Exit Sub
        End If

        Dim rsNWDate As Recordset = rsDataMnt("select * from PNLCATNW " & VARIATION_WHERE() _
            & "and CAT_ID = '" & Replace(txtCODE_ID.Text, "'", "''") & "' and NW_DATE = '" & gfncDateToDB(strSelectedDate) & "'")


        ' A new row needs the variation, the code, a version marker and the date. The code goes
        ' through NullCheck before it is stored.
        If rsNWDate.RecordCount < 1 Then
            rsNWDate.AddNew()
            gsubSetValue(rsNWDate.Fields("VARIATION_ID"), VARIATION_ID)
            gsubSetValue(rsNWDate.Fields("CAT_ID"), NullCheck(txtCODE_ID.Text))
            gsubSetValue(rsNWDate.Fields("U_VERSION"), "!")
            gsubSetValue(rsNWDate.Fields("NW_DATE"), strSelectedDate)
            rsNWDate.Update()
        End If
        gsubCloseRecordSet(rsNWDate)
        subDisplayNWDates()
    End Sub

    ''' <summary>
    ''' Every day has a morning and an evening handler, each shared by its start and end boxes. Each
    ''' one first formats the time in whichever box lost focus, then recomputes the duration for
    ''' that pair.
    ''' </summary>
    Private Sub MondayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMON_MORN_ST.LostFocus, txtMON_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtMON_MORN_ST, txtMON_MORN_ET, txtMON_MORN_DUR)

    End Sub

    Private Sub MondayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMON_EVE_ST.LostFocus, txtMON_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtMON_EVE_ST, txtMON_EVE_ET, txtMON_EVE_DUR)

    End Sub

    Private Sub TuesdayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTUE_MORN_ST.LostFocus, txtTUE_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtTUE_MORN_ST, txtTUE_MORN_ET, txtTUE_MORN_DUR)

    End Sub

    Private Sub TuesdayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTUE_EVE_ST.LostFocus, txtTUE_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtTUE_EVE_ST, txtTUE_EVE_ET, txtTUE_EVE_DUR)

    End Sub

    Private Sub WednesdayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWED_MORN_ST.LostFocus, txtWED_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtWED_MORN_ST, txtWED_MORN_ET, txtWED_MORN_DUR)

    End Sub

    Private Sub WednesdayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWED_EVE_ST.LostFocus, txtWED_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtWED_EVE_ST, txtWED_EVE_ET, txtWED_EVE_DUR)

    End Sub

    Private Sub ThursdayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTHU_MORN_ST.LostFocus, txtTHU_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtTHU_MORN_ST, txtTHU_MORN_ET, txtTHU_MORN_DUR)

    End Sub

    Private Sub ThursdayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTHU_EVE_ST.LostFocus, txtTHU_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtTHU_EVE_ST, txtTHU_EVE_ET, txtTHU_EVE_DUR)

    End Sub

    Private Sub FridayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFRI_MORN_ST.LostFocus, txtFRI_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtFRI_MORN_ST, txtFRI_MORN_ET, txtFRI_MORN_DUR)

    End Sub

    Private Sub FridayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFRI_EVE_ST.LostFocus, txtFRI_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtFRI_EVE_ST, txtFRI_EVE_ET, txtFRI_EVE_DUR)

    End Sub

    Private Sub SaturdayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSAT_MORN_ST.LostFocus, txtSAT_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtSAT_MORN_ST, txtSAT_MORN_ET, txtSAT_MORN_DUR)

    End Sub

    Private Sub SaturdayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSAT_EVE_ST.LostFocus, txtSAT_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtSAT_EVE_ST, txtSAT_EVE_ET, txtSAT_EVE_DUR)

    End Sub

    Private Sub SundayMorning_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSUN_MORN_ST.LostFocus, txtSUN_MORN_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtSUN_MORN_ST, txtSUN_MORN_ET, txtSUN_MORN_DUR)

    End Sub

    Private Sub SundayEvening_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSUN_EVE_ST.LostFocus, txtSUN_EVE_ET.LostFocus
        gsubFormatTime(eventSender)
        subHOURS(txtSUN_EVE_ST, txtSUN_EVE_ET, txtSUN_EVE_DUR)

    End Sub


    ''' <summary>
    ''' Fills the duration box for one start/end pair. If either time is blank, the duration is
    ''' cleared. A positive duration already in the box is kept, so a hand-entered value survives.
    ''' Otherwise fncDuration works it out, and the result is shown in the "Standard" number format,
    ''' where zero becomes blank. Errors are swallowed.
    ''' </summary>
    Private Sub subHOURS(ByVal StartTime As DrarovikTextBox, ByVal EndTime As DrarovikTextBox, ByVal Hours As DrarovikTextBox)
        'Calculate the Duration
        Dim DurationStr As String
        Dim DurationNum As Double

        Try
            If StartTime.Text.Length = 0 Or EndTime.Text.Length = 0 Then
                Hours.Text = ""
                Exit Sub
            End If

            DurationStr = Hours.Text.Trim.ToUpper
            If IsNumeric(DurationStr) = True Then
                DurationNum = CDbl(DurationStr)
            Else
                DurationNum = 0
            End If

            'Only calculate after lost focus if the duration shows less than or = 0
            If DurationNum <= 0 Then
                DurationStr = fncDuration(StartTime.Text, EndTime.Text)
                Hours.Text = UCase(Trim(DurationStr))
            End If

            ' The "Standard" format gives two decimals, so 7.75 shows as "7.75" and 8 shows as
            ' "8.00". That is why zero is tested as "0.00" just below.
            Hours.Text = VB6.Format(Hours.Text, "Standard")

            'If hours = 0 then set the field to null.
            If Hours.Text = "0.00" Then Hours.Text = ""


        Catch Exc As Exception
            'No error routine
        End Try

    End Sub

    ''' <summary>
    ''' Turns "HH:MM" or "HH.MM" times into decimal hours rounded to two places and returns end
    ''' minus start. An end at or before the start is treated as crossing midnight and has 24 added.
    ''' For example, 09:30 to 17:15 gives 17.25 minus 9.5, which is 7.75; 22:00 to 06:00 gives 6
    ''' minus 22 plus 24, which is 8; and equal times give 24.
    ''' </summary>
    Private Function fncDuration(ByVal strStartTime As String, ByVal strEndTime As String) As Double
        'Error null routine - no need to see these errors
        Try
            fncDuration = 0

            ' Remove colon and replace with point
            strStartTime = Replace(strStartTime, ":", ".")
            strEndTime = Replace(strEndTime, ":", ".")

            Dim strMinutes1 As String
            Dim strMinutes2 As String
            Dim dblMinutes1 As Double
            Dim dblMinutes2 As Double
            Dim intSeparatorPoint As Integer

            ' time is format HH.MM
            Dim strHour1 As String
            Dim strHour2 As String
            Dim dblHour1 As Double
            Dim dblHour2 As Double

            intSeparatorPoint = InStr(1, strStartTime, ".", CompareMethod.Text)
            If intSeparatorPoint > 0 Then
                strHour1 = Mid(strStartTime, 1, intSeparatorPoint - 1)
                strMinutes1 = Mid(strStartTime, intSeparatorPoint + 1)
            Else
                ' A time with no separator gives 0, and subHOURS then shows that as blank.
                Exit Function
            End If

            intSeparatorPoint = InStr(1, strEndTime, ".", CompareMethod.Text)
            If intSeparatorPoint > 0 Then
                strHour2 = Mid(strEndTime, 1, intSeparatorPoint - 1)
                strMinutes2 = Mid(strEndTime, intSeparatorPoint + 1)
            Else
                Exit Function
            End If

            dblHour1 = CDbl(strHour1)
            dblMinutes1 = CDbl(strMinutes1)

            dblHour2 = CDbl(strHour2)
            dblMinutes2 = CDbl(strMinutes2)

            ' The minutes become fractions of an hour, so 10 minutes is 0.1667, which rounds below
            ' to 0.17.
            dblMinutes1 = dblMinutes1 / 60
            dblMinutes2 = dblMinutes2 / 60

            dblHour1 = dblHour1 + dblMinutes1
            dblHour2 = dblHour2 + dblMinutes2

            dblHour1 = System.Math.Round(dblHour1, 2)
            dblHour2 = System.Math.Round(dblHour2, 2)

            If dblHour2 > dblHour1 Then
                fncDuration = dblHour2 - dblHour1
            Else
                fncDuration = dblHour2 - dblHour1 + 24
            End If

        Catch Exc As Exception
            'No error routine
        End Try
    End Function

    ''' <summary>
    ''' Checks the length when the box is left. A value outside 1 to 52 reports an error, and text
    ''' that will not convert to an integer is caught and reported. In both cases the length goes
    ''' back to the current week, or to 1, and the handler stops after refreshing the label.
    ''' </summary>
    Private Sub txtLENGTH_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLENGTH.Leave
        Dim strMsg As String
        Dim intWeekLength As Integer = 0
        Try
            intWeekLength = txtLENGTH.Text
            If intWeekLength > 52 Or intWeekLength < 1 Then
                strMsg = "Weeks must be between 1 and 52"
                gsubError(strMsg, True)
                If lblWeekOf.Tag Is Nothing = False Then
                    If IsNumeric(lblWeekOf.Tag) = True Then
                        txtLENGTH.Text = lblWeekOf.Tag.ToString
                    Else
                        txtLENGTH.Text = "1"
                    End If
                Else
                    txtLENGTH.Text = "1"
                End If
                subWeeks()
                Exit Sub
            End If
        Catch err As Exception
            strMsg = "Weeks must be a numerical value"
            gsubError(strMsg, True)
            If lblWeekOf.Tag Is Nothing = False Then
                If IsNumeric(lblWeekOf.Tag) = True Then
                    txtLENGTH.Text = lblWeekOf.Tag.ToString
                Else
                    txtLENGTH.Text = "1"
                End If
            Else
                txtLENGTH.Text = "1"
            End If
            subWeeks()
            Exit Sub
        End Try


        'Before workingpattern is saved, weeks cant be changed through the week of from code field cbx.Text. therefore two nested try catch
        'to capture the invalid cbx.text condition
        Try
            ' A current week beyond the new length goes back to week 1; with a length of 4,
            ' week 6 shows week 1. A Tag that will not convert also gives week 1.
            If CInt(lblWeekOf.Tag) > CInt(txtLENGTH.Text) Then
                lblWeekOf.Tag = "1"
            End If
        Catch err As Exception
            lblWeekOf.Tag = "1"
        End Try

        ' Once the length is valid, the label and non-working dates are refreshed. A flexible
        ' pattern also has its profile synced and the current week redisplayed, and the screen
        ' layout is then refreshed.
        subWeeks()
        subDisplayNWDates()

        If chkFWP.Checked Then
            UpdateFWPProfile()
            subDisplayWeek(CInt(lblWeekOf.Tag))
        End If

        subScreenFormat("")
    End Sub

    ''' <summary>
    ''' A value at or before the OLE Automation base date (FromOADate(0)) stands for "no date". The
    ''' picker shows a blank custom format and holds that base value, while any later date shows as
    ''' yyyy-MM-dd.
    ''' </summary>
    Private Sub dtpSTART_DATE_ValueChanged(sender As Object, e As EventArgs) Handles dtpSTART_DATE2.ValueChanged

        If dtpSTART_DATE2.Value > Date.FromOADate(0) Then
            dtpSTART_DATE2.Format = DateTimePickerFormat.Custom
            dtpSTART_DATE2.CustomFormat = "yyyy-MM-dd"
        Else
            dtpSTART_DATE2.Format = DateTimePickerFormat.Custom
            dtpSTART_DATE2.CustomFormat = " "
            dtpSTART_DATE2.Value = Date.FromOADate(0)
        End If

    End Sub

    Private Sub btnClearStart_Click(sender As Object, e As EventArgs) Handles btnClearStart.Click
        ClearDates("START")
    End Sub
    Private Sub btnClearEnd_Click(sender As Object, e As EventArgs) Handles btnClearEnd.Click
        ClearDates("END")
    End Sub

    ''' <summary>
    ''' Works the same way as the start picker: the OLE base date means empty and is shown blank.
    ''' </summary>
    Private Sub dtpEND_DATE_ValueChanged(sender As Object, e As EventArgs) Handles dtpEND_DATE2.ValueChanged

        If dtpEND_DATE2.Value > Date.FromOADate(0) Then
            dtpEND_DATE2.Format = DateTimePickerFormat.Custom
            dtpEND_DATE2.CustomFormat = "yyyy-MM-dd"
        Else
            dtpEND_DATE2.Format = DateTimePickerFormat.Custom
            dtpEND_DATE2.CustomFormat = " "
            dtpEND_DATE2.Value = Date.FromOADate(0)
        End If

    End Sub

    ''' <summary>
    ''' Accepts "ALL", "START" or "END". Any other text clears nothing.
    ''' </summary>
    Private Sub ClearDates(dateName As String)

        If dateName = "ALL" Then
            ClearStartDate()
            ClearEndDate()
        ElseIf dateName = "START" Then
            ClearStartDate()
        ElseIf dateName = "END" Then
            ClearEndDate()
        End If
    End Sub

    Private Sub ClearStartDate()
        dtpSTART_DATE.Text = String.Empty
    End Sub

    Private Sub ClearEndDate()
        dtpEND_DATE.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Keeps groups 1 and 2 mutually exclusive, so expanding one collapses the other. Expanding any
    ''' other group changes nothing.
    ''' </summary>
    Private Sub UltraExplorerBar1_GroupExpanded(sender As Object, e As GroupEventArgs) Handles UltraExplorerBar1.GroupExpanded
        Select Case e.Group.Index
            Case 1
                UltraExplorerBar1.Groups(2).Expanded = False
            Case 2
                UltraExplorerBar1.Groups(1).Expanded = False
        End Select
    End Sub

    ''' <summary>
    ''' After the date check, focus is taken back to the end picker if it has moved to a control
    ''' that is disabled.
    ''' </summary>
    Private Sub dtpEND_DATE_Leave(sender As Object, e As EventArgs) Handles dtpEND_DATE.Leave
        CheckDateOrder()
        If Me.ActiveControl.Enabled = False Then
            ActiveControl = dtpEND_DATE
        End If
    End Sub

    ''' <summary>
    ''' Text that will not parse becomes DateTime.MinValue. An end date before the start clears the
    ''' end date. An end date with an empty start gives MinValue for the start, so the first test
    ''' fails and the second branch asks for a start date and clears the end date. Errors are
    ''' swallowed.
    ''' </summary>
    Private Sub CheckDateOrder()
        Dim stErrorMsg As String
        Dim dtSDate As DateTime = New DateTime
        Dim dtEDate As DateTime = New DateTime
        Try
            dtSDate = dtpSTART_DATE.Text
        Catch
            dtSDate = New DateTime
        End Try
        Try
            dtEDate = dtpEND_DATE.Text
        Catch
            dtEDate = New DateTime
        End Try
        Try
            If dtpEND_DATE.Text.Length > 0 Then
                If dtEDate < dtSDate Then
                    stErrorMsg = "End date cannot be before start date"
                    gsubError(stErrorMsg, True)
                    dtpEND_DATE.Text = ""
                ElseIf dtpSTART_DATE.Text = String.Empty And dtpEND_DATE.Text.Length > 0 Then
                    stErrorMsg = "Please enter a start date before an end date"
                    gsubError(stErrorMsg, True)
                    dtpEND_DATE.Text = ""
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same order check when the start picker is left, and keeps focus on it if focus has
    ''' moved to a disabled control.
    ''' </summary>
    Private Sub dtpSTART_DATE_Leave(sender As Object, e As EventArgs) Handles dtpSTART_DATE.Leave
        CheckDateOrder()
        If Me.ActiveControl.Enabled = False Then
            ActiveControl = dtpSTART_DATE
        End If

    End Sub
#End Region

End Class
