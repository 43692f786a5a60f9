Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRDataFunctions
Imports GarraRia.HREnvFunctions
Imports System.Int32

Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint





    Private Class WorkerParcel
        Public Property SqlString As String
        Public Property DataSet As DataSet
    End Class


    ''' <summary>
    ''' Appointing needs a saved record. It saves pending edits first and stops if this candidate
    ''' already has an HR record.
    ''' </summary>
    Private Sub cmdAppoint_Click(ByVal theSender As System.Object, ByVal theEventArgs As System.EventArgs) Handles cmdAppoint.Click

        'Run in maintainence mode only

        If Me.Mode = "I" Then

            'if add mode display message

            gsubMessage("Please save the candidate record before appointing", "Drarovik HR", MsgBoxStyle.OkOnly)


        Else

            'Save any changes to IO_Add Record to DB

            Me.RecordUpdated = False
            Me.SaveRecord()

            'Check to see if a record was saved and the candidate is not already an HR record

            If Me.RecordUpdated AndAlso Not fncHRRecordExists() Then

                '*** Checking if someone has already been appointed ***

                'Check to see if this candidate is already recorded as appointed
                Dim strCandidateAppointments As String
                Dim strHRRecordNo As String
                ' Finds any candidate on the same vacancy who already holds an EMP_ID.
                strCandidateAppointments = _
                    "select EMP_ID from PNLCAND " + _
                     VARIATION_WHERE() + _
                    "and VACANCY_ID = '" + Replace(VacancyCode, "'", "''") + "'" + _
                    "and " + gfncSQLNull("EMP_ID", "<>")
                strHRRecordNo = gfncGetDataItemFromSQL(strCandidateAppointments, "", "")

                Dim blnContinue As Boolean = True

                If strHRRecordNo <> String.Empty Then

                    ' This is only a warning; the user may still appoint a second candidate to the
                    ' same post.
                    blnContinue = gfncContinue("Another candidate has already been appointed for this post. Do you want to continue", False)

                End If

                If blnContinue Then

                    'Show Appointment form

                    gsubLaunch("frmMPNL303", 3, "RECRUITMENT", VacancyCode, MyBase.KeyValue, "", "", "", "", "", "")

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' In mode "E" this button does nothing; in mode "I" it asks for a save first.
    ''' </summary>
    Private Sub cmdStage_Click(ByVal theSender As System.Object, ByVal theEventArgs As System.EventArgs) Handles cmdStage.Click

        '*** Launches Stage Change Form ***

        'Run in maintainence mode only

        If Mode = "E" Then

        Else

            If Mode = "I" Then

                gsubMessage("Please save the candidate record before changing the stage", "Drarovik HR", MsgBoxStyle.OkOnly)

            Else

                'Save any changes to IO_Add Record to DB

                Me.RecordUpdated = False
                Me.SaveRecord()

                'Check to see if a record was saved

                If Me.RecordUpdated Then

                    'Then need to get the HR record Number

                    Dim aarrArguments As String

                    'Get candidates full name
                    Dim CandFullName As String

                    ' Title, forename and surname are joined by single spaces, e.g. "Mr", "Ann",
                    ' "Lee" gives "Mr Ann Lee". A blank title leaves a leading space.
                    CandFullName = Trim((ddlCAN_TITLE.Text)) + " " + Trim(CType(txtCAN_FORENAME, TextBox).Text) + " " + Trim(CType(txtCAN_SURNAME, TextBox).Text)

                    '*** Add arguments ***

                    aarrArguments = String.Empty

                    'Field Name

                    gsubAddArgument(aarrArguments, "VACANCY_ID", VacancyCode)

                    'Change

                    gsubAddArgument(aarrArguments, "CHANGE", "CANDIDATE")

                    'Field value

                    gsubAddArgument(aarrArguments, "CAND_ID", KeyValue)

                    'Name/Summary

                    gsubAddArgument(aarrArguments, "SUMMARY", ((CandFullName)))

                    '*** launch form ***
                    '    Added 'Summary' parameter to store concatenated name as extra info

                    gsubLaunch("frmMPNL312", 1, aarrArguments, "", "", "", "", "", "", "", "")


                    'show new record

                    Call subDisplayDetails()

                    ' Reloaded after the stage form returns so the new stage and its history row
                    ' show.
                    Call subHistoryDisplayGrid()

                End If

            End If

        End If

    End Sub

    Private Sub cmdAttachs_Click(ByVal theSender As System.Object, ByVal theEventArgs As System.EventArgs) Handles cmdAttachs.Click

        If Me.Mode = "I" Then

            'if add mode display message

            gsubMessage("Please save the candidate record before adding attachments", "Drarovik HR", MsgBoxStyle.OkOnly)


        Else

            Dim value As Long
            value = Me.KeyValue

            Dim empId As String

            ' A non-zero length counts as True. Attachments are keyed by employee number when the
            ' candidate has one, otherwise by the candidate key padded to ten digits, e.g. "123"
            ' becomes "0000000123".
            If txtEMP_ID.Text.Length Then

                empId = txtEMP_ID.Text

                DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", txtEMP_ID.Text, "PNLCAND")

            Else

                value.ToString("D10")

                DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", KeyValue.PadLeft(10, "0"c), "PNLCAND")

            End If

            ' Redisplays the attachments after the attachments form returns.
            subAttachments()


        End If

    End Sub

    ''' <summary>
    ''' True when this candidate's row for the current vacancy has an EMP_ID. It shows its own error
    ''' in that case, so callers must not report it again.
    ''' </summary>
    Private Function fncHRRecordExists() As Boolean

        '*** Function to check if the Loaded Candidate was/is an employee - prevent copying if so ***

        Dim strSQLStatement As String
        Dim strHRRecordNo As String

        fncHRRecordExists = False

        'Get HR Record Number for this candidate

        strSQLStatement = "select EMP_ID from PNLCAND " + _
                             VARIATION_WHERE() + _
                             "and VACANCY_ID = '" & Replace(Me.VacancyCode, "'", "''") & "'" + _
                             "and SEQ_ID = '" & Replace(Me.KeyValue, "'", "''") & "'"

        strHRRecordNo = gfncGetDataItemFromSQL(strSQLStatement, "", "")

        If strHRRecordNo <> String.Empty Then
            gsubError("This candidate record already exists as HR Record reference : " & strHRRecordNo & ".", True)
            fncHRRecordExists = True
        End If

    End Function

    Private Sub cmdSelect_Click(ByVal theSender As System.Object, ByVal theEventArgs As System.EventArgs) Handles cmdSelect.Click

        '*** Flag Parameters/Variables ***

        Dim strFLAG_COPYTYPE As String = ""
        Dim strEXPRESSIONNAME As String = ""

        '*** Clear any previous HR Record details from Parameters ***

        txtEMP_ID.Text = ""
        ' Cleared first so a candidate picked on an earlier run is not read back below.
        gSetParameter(USER_ID(), "VAR", "CAND_ID", "")

        '*** Check mode ***

        If (Me.Mode <> "I" Or MyBase.KeyValue <> "") = False Then

            '*** Ask flag question ***

            If MsgBox("Do you want to copy the details of an existing candidate record ?", MsgBoxStyle.YesNo, "Option Selection") = MsgBoxResult.Yes Then

                '*** Yes - Load XPR to select candidate (to copy from)  ***

                strFLAG_COPYTYPE = "C"

                strEXPRESSIONNAME = "FRMMPNL126"

            ElseIf MsgBox("Do you want to copy the details of an existing HR Record ?", MsgBoxStyle.YesNo, "Option Selection") = MsgBoxResult.Yes Then

                '*** No - Load XPR to select existing employee ***

                strFLAG_COPYTYPE = "E"

                strEXPRESSIONNAME = "FRMEADM005"

            Else

                '*** Display cancel message ***

                gsubError("The copying facility has been aborted.", True)

                Exit Sub

            End If


            '*** Launch form to select from ***

            If strEXPRESSIONNAME.Length > 0 Then

                gsubLaunch(strEXPRESSIONNAME, 0, "", "", "", "", "", "", "", "", "")

            End If

            '*** Get selected HR Record Number on return from modal select form ***

            '*** Candidate ***

            If strFLAG_COPYTYPE = "C" Then

                ' In candidate copy mode txtEMP_ID holds the selected candidate's SEQ_ID, not an
                ' employee number.
                txtEMP_ID.Text = gGetParameter(USER_ID(), "VAR", "CAND_ID", "", "")

            Else

                '*** Existing Employee ***

                txtEMP_ID.Text = EMP_ID()

            End If

            '*** Get details from HR record number based on selection type ***

            If txtEMP_ID.Text <> "" Then

                If strFLAG_COPYTYPE = "E" Then

                    '*** Is employee ***

                    If gfncContinue("Are you sure you want to select the details from " _
                                    & KNOWNAS(CType(txtEMP_ID, TextBox).Text) _
                                    & " (" & CType(txtEMP_ID, TextBox).Text & ") ?", False) = True Then

                        'Call Library APP dll
                        If UpdateClass.GetHRRecordDetails(Me.VacancyCode, MyBase.KeyValue, CType(txtEMP_ID, TextBox).Text) = False Then

                            'Clear the Keyvalue for the insert
                            MyBase.KeyValue = ""

                        End If


                    End If


                Else

                    '*** Is candidate ***

                    Dim blnContinue As Boolean = False
                    Dim blnMove As Boolean = False
                    Dim blnCandidateHasAttachs As Boolean = False

                    'Check if selected candidate is already an employee - if so, must do COPY function only

                    If fncCandIsEmployee(txtEMP_ID.Text) = False Then

                        '*** Display copy/move message ***

                        Dim strTitle As String
                        Dim strMessage As String
                        strTitle = "Process Type"
                        strMessage = "Please select whether you want to copy or move the selected candidate."
                        Select Case gfncCustomMessageBox(MyBase.Handle, GetDesktopWindow(), strTitle, strMessage, _
                                                        "Copy", "Move", "Cancel")
                            Case DialogResult.Yes 'Copy
                                blnContinue = True
                                blnCandidateHasAttachs = True
                            Case DialogResult.No 'Move
                                blnContinue = True
                                blnMove = True
                                blnCandidateHasAttachs = True
                            Case DialogResult.Cancel
                                blnContinue = False
                        End Select

                        '*** Check if candidate has attachments ***
                        If blnContinue Then
                            ' Replaces the True set by either button with the actual check, so the
                            ' copy only carries attachments that exist.
                            blnCandidateHasAttachs = fncSelectedCandidateHasAttachs(txtEMP_ID.Text)
                        End If

                    Else

                        ' A candidate already streamed to an employee cannot be moved, so only a
                        ' copy is offered. blnMove stays False and attachments are not carried.
                        blnContinue = gfncContinue("Are you sure you want to create a copy of the selected candidate record ?", False)

                    End If

                    ' The insert further down runs only when KeyValue is non-empty after this
                    ' call; a False result clears it.
                    If blnContinue Then

                        'Call Library APP dll

                        If UpdateClass.CopyCandidateDetails("", txtEMP_ID.Text, Me.VacancyCode, Me.KeyValue, blnMove, blnCandidateHasAttachs) = False Then

                            'Clear the Keyvalue for the insert
                            MyBase.KeyValue = ""

                        End If

                    End If

                End If

            End If

            '*** Insert Mode - Call Add Panel with new information pre-populated ***

            If MyBase.KeyValue <> "" Then

                '*** Call maintenance form to INSERT record ***

                MyBase.Mode = "A"

                ' The new record is loaded into the form first: the save in mode A sends the
                ' record's keys and the form's values, which would otherwise be empty.
                subDisplayDetails()
                Do While MainDataWorker.IsBusy : Application.DoEvents() : Loop

                '*** Clear loaded Employ record data ***

                txtEMP_ID.Text = ""

                '*** Insert ***

                MyBase.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.SaveButton)

                '*** Close this form ***

                MyBase.Close()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Matches on SEQ_ID alone, across all vacancies. A blank or all-space EMP_ID counts as not an
    ''' employee.
    ''' </summary>
    Private Function fncCandIsEmployee(ByVal strCandSeqId As String) As Boolean

        '*** Function to check if selected candidate has already been streamed to an employee ***

        Dim strSQLStatement As String

        'Get Employee Number for this candidate
        strSQLStatement = "SELECT EMP_ID FROM PNLCAND " + _
                             VARIATION_WHERE() + _
                             "AND SEQ_ID = '" & Replace(strCandSeqId, "'", "''") & "'"

        If Trim(gfncGetDataItemFromSQL(strSQLStatement, "", "")).Length Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function fncSelectedCandidateHasAttachs(ByVal strCandSeqId As String) As Boolean

        Dim strSqlStatement As String
        Dim strTrnSeq As String

        ' Uses the same ten-digit zero-padded form as the attachments key for a candidate with no
        ' employee number.
        strTrnSeq = Format(CLng(strCandSeqId), "0000000000")

        strSqlStatement = "SELECT * FROM PNLEMPDOC " + _
                            VARIATION_WHERE() + _
                            "AND TRN_SEQ_ID = '" & Replace(strTrnSeq, "'", "''") & "'"

        If strDataExists(strSqlStatement, "") = "Y" Then
            Return True
        Else
            Return False
        End If

    End Function


    ''' <summary>
    ''' Selecting all on entry lets typing replace the whole address.
    ''' </summary>
    Private Sub txtE_MAIL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtE_MAIL.GotFocus

        txtE_MAIL.SelectAll()

    End Sub

    ''' <summary>
    ''' Keep this calculation identical to the TextChanged handler below. Age is whole days divided
    ''' by 365 and floored, e.g. 10,000 days gives 27. Text that does not parse leaves strAge at 0,
    ''' which shows as "0 years old".
    ''' </summary>
    Private Sub dtpCAN_DOB_painted(sender As Object, e As PaintEventArgs) Handles dtpCAN_DOB.Paint
        Dim strAge As Short

        Try
            strAge = Math.Floor(DateDiff("d", CDate(dtpCAN_DOB.Text), Now()) / 365)

        Catch ex As Exception

        End Try

        ' A future date gives a negative age and leaves the label unchanged, e.g. 30 days ahead
        ' floors to -1.
        If strAge > -1 Then lblCalcAge.Text = strAge.ToString() & " years old"
    End Sub

    Private Sub dtpCAN_DOB_changed(sender As Object, e As EventArgs) Handles dtpCAN_DOB.TextChanged

        Dim strAge As Short

        Try
            strAge = Math.Floor(DateDiff("d", CDate(dtpCAN_DOB.Text), Now()) / 365)

        Catch ex As Exception

        End Try

        If strAge > -1 Then lblCalcAge.Text = strAge.ToString() & " years old"

    End Sub

    ''' <summary>
    ''' Initials are the first character of each space-separated word, with case as typed. "Ann
    ''' marie" gives "Am", and a hyphenated "Anne-Marie" gives "A".
    ''' </summary>
    Private Sub txtCAN_FORENAME_Leave(sender As Object, e As EventArgs) Handles txtCAN_FORENAME.Leave


        ' An empty forename leaves any existing initials untouched.
        If txtCAN_FORENAME.Text <> "" And txtCAN_FORENAME.Text <> Nothing Then

            Dim strArr As String()

            strArr = txtCAN_FORENAME.Text.Split(" ")

            Dim strVal As String = Nothing

            For i As Integer = 0 To strArr.Length - 1
                If strArr(i) <> "" Then
                    strVal += strArr(i).Substring(0, 1)
                End If

            Next

            txtCAN_INITS.Text = strVal

        End If

    End Sub

End Class
