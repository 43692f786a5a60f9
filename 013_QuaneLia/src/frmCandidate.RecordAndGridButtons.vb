' Builds the candidate record's name/value argument string from the form controls, clears the form
' and refills its dropdowns, and routes the child-grid buttons to separate maintenance forms.
' AmendRecord appends every field to mstrData and also copies the date of birth, stage and
' disabled flag into module fields, which ClearRecord blanks again together with KeyValue. Each
' grid's ButtonClick handler refuses to act while Mode is "I", because the child forms are
' launched with the candidate's KeyValue. Otherwise it dispatches by source name to subNew,
' subEdit, subDelete or subView. subNew calls subCallForm in mode "I", which launches the numbered
' child form through gsubLaunch and then redisplays the matching grid.
Option Strict Off
Option Explicit On

Imports GarraRia
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.JanusGridFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HREnvFunctions

Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Adds one gsubAddArgument entry per control to mstrData. Dropdowns give their SelectedValue
    ''' and text boxes and date pickers give their Text, so each stored string matches what the
    ''' control shows without reformatting. The only exceptions are the two interview times and the
    ''' disabled checkbox, which are converted first.
    ''' </summary>
    Private Sub AmendRecord()

        'Common field
        gsubAddArgument(mstrData, "CAN_TITLE", ddlCAN_TITLE.SelectedValue)
        gsubAddArgument(mstrData, "CAN_FORENAME", txtCAN_FORENAME.Text)
        gsubAddArgument(mstrData, "CAN_INITS", txtCAN_INITS.Text)
        gsubAddArgument(mstrData, "CAN_SURNAME", txtCAN_SURNAME.Text)
        gsubAddArgument(mstrData, "ADD_1", txtADD_1.Text)
        gsubAddArgument(mstrData, "ADD_2", txtADD_2.Text)
        gsubAddArgument(mstrData, "ADD_3", txtADD_3.Text)
        gsubAddArgument(mstrData, "ADD_4", txtADD_4.Text)
        gsubAddArgument(mstrData, "ADD_5", txtADD_5.Text)
        gsubAddArgument(mstrData, "POST_CODE", txtPOST_CODE.Text)
        gsubAddArgument(mstrData, "PHONE_HOME", txtPHONE_HOME.Text)
        gsubAddArgument(mstrData, "PHONE_OFFICE", txtPHONE_OFFICE.Text)
        gsubAddArgument(mstrData, "PHONE_FAX", txtPHONE_FAX.Text)
        gsubAddArgument(mstrData, "E_MAIL", txtE_MAIL.Text)
        gsubAddArgument(mstrData, "REFERENCE_ID", txtREFERENCE_ID.Text)
        gsubAddArgument(mstrData, "NI_NUMBER", txtNI_NUMBER.Text)
        gsubAddArgument(mstrData, "CAN_DOB", dtpCAN_DOB.Text)
        gsubAddArgument(mstrData, "SEX_ID", ddlSEX_ID.SelectedValue)
        gsubAddArgument(mstrData, "MARITAL_STATUS", ddlMARITAL_STATUS.SelectedValue)
        gsubAddArgument(mstrData, "DATE_APP_REC", dtpDATE_APP_REC.Text)
        gsubAddArgument(mstrData, "DATE_INV_INT", dtpDATE_INV_INT.Text)
        gsubAddArgument(mstrData, "DATE_REJ_SENT", dtpDATE_REJ_SENT.Text)
        gsubAddArgument(mstrData, "REC_SOURCE_ID", ddlREC_SOURCE_ID.SelectedValue)
        gsubAddArgument(mstrData, "STAGE_ID", ddlSTAGE_ID.SelectedValue)
        gsubAddArgument(mstrData, "NATIONALITY_ID", txtNATIONALITY_ID.Text)
        gsubAddArgument(mstrData, "COLOUR_ID", txtCOLOUR_ID.Text)
        gsubAddArgument(mstrData, "ETHORIG_ID", txtETHORIG_ID.Text)
        gsubAddArgument(mstrData, "AGE_BAND_ID", txtAGE_BAND_ID.Text)

        ' The interview fields go into the same mstrData as the candidate fields, under INT_ keys,
        ' so a single argument string carries both.
        gsubAddArgument(mstrData, "INT_DATE", dtpDate_Int.Text)
        Dim rDate As Date
        With txtInt_Start_Time
            Try
                ' TryParse returns False instead of throwing. ValidRecord refuses text that does
                ' not parse, so only blank text leaves rDate at Date.MinValue and "00:00" is
                ' stored. For example, "9:30 am" gives "09:30".
                Date.TryParse(.Text, rDate)
                ' "HH:mm" is a 24-hour pattern, so "2:15 pm" is stored as "14:15". Any date part
                ' of the parsed value is dropped.
                gsubAddArgument(mstrData, "INT_START_TIME", rDate.ToString("HH:mm"))
            Catch ex As System.Exception
                MsgBox("Not a valid start time")
                Exit Sub
            End Try
        End With
        ' The end time is parsed the same way.
        With txtInt_End_Time
            Try
                ' rDate is reused from the start time, but TryParse resets its output to
                ' Date.MinValue when parsing fails. A blank end time therefore stores "00:00" and
                ' never repeats the start time.
                Date.TryParse(.Text, rDate)
                gsubAddArgument(mstrData, "INT_END_TIME", rDate.ToString("HH:mm"))
            Catch ex As System.Exception
                MsgBox("Not a valid start time")
                Exit Sub
            End Try
        End With
        gsubAddArgument(mstrData, "INT_INTERVIEW_ID", xrefInterviewer.Text)
        gsubAddArgument(mstrData, "INT_LOC_NAME", txtInt_loc_name.Text)
        gsubAddArgument(mstrData, "INT_LOC_ADD_1", txt_loc_add_1.Text)
        gsubAddArgument(mstrData, "INT_LOC_ADD_2", txt_loc_add_2.Text)
        gsubAddArgument(mstrData, "INT_LOC_ADD_3", txt_loc_add_3.Text)
        gsubAddArgument(mstrData, "INT_LOC_ADD_4", txt_loc_add_4.Text)
        gsubAddArgument(mstrData, "INT_LOC_ADD_5", txt_loc_add_5.Text)
        gsubAddArgument(mstrData, "INT_LOC_POST_CODE", txt_loc_postcode.Text)

        ' The checkbox is reduced to "Y" or "N", so REG_DIS is always present in mstrData after an
        ' amend.
        If chkREG_DIS.Checked Then
            gsubAddArgument(mstrData, "REG_DIS", "Y")
        Else
            gsubAddArgument(mstrData, "REG_DIS", "N")
        End If


        ' These module copies hold the values just written. The date of birth and stage come
        ' straight from the controls, and the disabled flag is read back from mstrData so it is
        ' exactly the "Y" or "N" added above.
        mstrCAND_DOB = dtpCAN_DOB.Text
        mstrCURRENT_STAGE_ID = ddlSTAGE_ID.SelectedValue
        mstrREG_DIS = gfncGetArgument(mstrData, "REG_DIS")


    End Sub

    ''' <summary>
    ''' Fills the title, recruitment source, gender, marital status and stage dropdowns. Recruitment
    ''' source prefers the resources set up for this variation and vacancy, and falls back to the
    ''' general PNLRECRES list when none exist.
    ''' </summary>
    Private Sub subPopulateDDLs()

        'Title
        gsubPopulateDDL(ddlCAN_TITLE, "PNLTITLE", String.Empty, True, False, "", Mode)

        'Recruitment Source
        Dim strSQL As String
        ' Single quotes in the variation and vacancy codes are doubled before being placed in the
        ' SQL literals, so "ab'c" becomes 'ab''c' and cannot end the string early. The rows are
        ' aliased to CODE_ID and DESCRIPTION and ordered by RESOURCE_ID.
        strSQL = "SELECT RESOURCE_ID AS CODE_ID, DESCRIPTION FROM PNLVACRES WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' ORDER BY RESOURCE_ID"
        ' strDataExists is called with the same SQL, and only a "Y" result selects the
        ' vacancy-specific query. Any other result uses the general list.
        If strDataExists(strSQL, "") = "Y" Then
            gsubPopulateDDLFromSQL(ddlREC_SOURCE_ID, strSQL, "", True, True)
        Else
            gsubPopulateDDL(ddlREC_SOURCE_ID, "PNLRECRES", "", True, True, "", Mode)
        End If

        'Gender
        gsubPopulateDDL(ddlSEX_ID, String.Empty, String.Empty, True, False, "", Mode)

        'Marital status
        gsubPopulateDDL(ddlMARITAL_STATUS, String.Empty, String.Empty, True, False, "", Mode)

        'Stage
        gsubPopulateStages(ddlSTAGE_ID, VacancyCode, False)

        'Reset all dropdowns
        ddlCAN_TITLE.SelectedIndex = -1
        ' The reset applies only to title, gender and marital status. Recruitment source and stage
        ' keep whatever selection their populate calls left.
        ddlSEX_ID.SelectedIndex = -1
        ddlMARITAL_STATUS.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Blanks KeyValue, the candidate text and date fields, the gender selection, the disabled
    ''' checkbox and the module copies set by AmendRecord. Interview fields are not touched.
    ''' Blanking KeyValue matters because the child forms receive it as the candidate key.
    ''' </summary>
    Private Sub ClearRecord(Optional bolRefreshDDLs As Boolean = True)

        KeyValue = String.Empty

        txtSEQ_ID.Text = String.Empty
        txtEMP_ID.Text = String.Empty
        txtCAN_FORENAME.Text = String.Empty
        txtCAN_INITS.Text = String.Empty
        txtCAN_SURNAME.Text = String.Empty
        txtADD_1.Text = String.Empty
        txtADD_2.Text = String.Empty
        txtADD_3.Text = String.Empty
        txtADD_4.Text = String.Empty
        txtADD_5.Text = String.Empty
        txtPOST_CODE.Text = String.Empty
        txtPHONE_HOME.Text = String.Empty
        txtPHONE_OFFICE.Text = String.Empty
        txtPHONE_FAX.Text = String.Empty
        txtE_MAIL.Text = String.Empty
        txtREFERENCE_ID.Text = String.Empty
        txtNI_NUMBER.Text = String.Empty
        dtpCAN_DOB.Text = String.Empty
        ddlSEX_ID.SelectedValue = String.Empty
        dtpDATE_APP_REC.Text = String.Empty
        dtpDATE_INV_INT.Text = String.Empty
        dtpDATE_REJ_SENT.Text = String.Empty
        mstrCAND_DOB = String.Empty
        mstrCURRENT_STAGE_ID = String.Empty
        mstrNOTE_ID = String.Empty
        txtNATIONALITY_ID.Text = String.Empty
        txtCOLOUR_ID.Text = String.Empty
        txtETHORIG_ID.Text = String.Empty
        txtAGE_BAND_ID.Text = String.Empty
        chkREG_DIS.Checked = False
        mstrREG_DIS = String.Empty

        ' Passing False keeps the existing dropdown lists and their current selections. The
        ' default True re-queries them, which also clears the title, gender and marital
        ' selections.
        If bolRefreshDDLs Then subPopulateDDLs()

    End Sub

    ''' <summary>
    ''' While Mode is "I" no credential form is opened, because it would receive the candidate's
    ''' KeyValue. In any other mode the clicked button picks subNew, subEdit, subDelete or subView
    ''' with the source "Credentials". A button value with no Case does nothing.
    ''' </summary>
    Private Sub CredentialsGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles CredentialsGridButtons.ButtonClick
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the credentials", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("Credentials")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("Credentials")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("Credentials")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("Credentials")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same guard and dispatch as the credentials grid, using the source "Interviews".
    ''' </summary>
    Private Sub InterviewsGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles InterviewsGridButtons.ButtonClick
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the interview details", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("Interviews")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("Interviews")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("Interviews")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("Interviews")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same guard and dispatch, using the source "Referees".
    ''' </summary>
    Private Sub RefereesGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles RefereesGridButtons.ButtonClick
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the referees", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("Referees")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("Referees")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("Referees")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("Referees")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same guard and dispatch, using the source "PrevEmp", which subCallForm matches in upper case
    ''' as "PREVEMP".
    ''' </summary>
    Private Sub PrevEmpGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles PrevEmpGridButtons.ButtonClick
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the previous employment", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("PrevEmp")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("PrevEmp")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("PrevEmp")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("PrevEmp")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same guard and dispatch, using the source "Attributes".
    ''' </summary>
    Private Sub AttributesGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked) Handles AttributesGridButtons.ButtonClick
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the attributes", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("Attributes")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("Attributes")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("Attributes")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("Attributes")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same guard and dispatch, using the source "History".
    ''' </summary>
    Private Sub HistoryGridButtons_ButtonClick(ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked)
        If Mode = "I" Then
            gsubMessage("Please save the candidate record before setting up the history", "Drarovik HR", MsgBoxStyle.OkOnly)
        Else
            Select Case WhatWasClicked
                Case DrarovikGridButtons.ButtonClicked.btnNew
                    subNew("History")
                Case DrarovikGridButtons.ButtonClicked.btnEdit
                    subEdit("History")
                Case DrarovikGridButtons.ButtonClicked.btnDelete
                    subDelete("History")
                Case DrarovikGridButtons.ButtonClicked.btnView
                    subView("History")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Normalises the mode, finds the selected child row's key in the grid named by strGrid, and
    ''' launches that grid's maintenance form. strGrid is compared in upper case, so "PrevEmp"
    ''' matches "PREVEMP". The form launched is fixed inside each Case.
    ''' </summary>
    Private Sub subCallForm(ByVal strFormName As String, ByVal strGrid As String, ByVal strMode As String)
        Dim strKey As String = String.Empty
        Dim strStageID As String = String.Empty
        Dim strLoctionID As String = String.Empty
        Dim strDATE As String = String.Empty
        Dim strSLOT_ID As String = String.Empty

        ' Modes "I", "A" and "D" pass through unchanged and every other value becomes "E". For
        ' example, "V" is treated as "E", so no grid refresh follows it.
        Select Case strMode
            Case "I", "A", "D"
                'Do nothing
            Case Else
                strMode = "E"
        End Select

        Select Case strGrid.ToUpper

            Case "CREDENTIALS"

                ' Outside insert mode the key is the selected row's SEQ_ID. RTrim removes trailing
                ' padding so that a row holding only spaces counts as empty below.
                If strMode <> "I" Then
                    strKey = gfncColumnValue(Me.gexCredentials, "SEQ_ID")
                    strKey = RTrim(strKey)
                End If
                ' The form is launched only for an insert or when a row is selected. With no
                ' selection in the other modes, nothing happens and no message appears.
                If strMode = "I" Or strKey <> String.Empty Then
                    gsubLaunch("frmMPNL109", 4, strMode,
                               VacancyCode, KeyValue, strKey, String.Empty, "", "", "", "")
                    ' The grid is redisplayed after every mode except "E", with mstrDisplayGrid
                    ' set to "Y" first.
                    If strMode <> "E" Then
                        mstrDisplayGrid = "Y"
                        subCredentialsDisplayGrid()
                    End If
                End If

            Case "REFEREES"

                If strMode <> "I" Then
                    strKey = gfncColumnValue(Me.gexReferees, "SEQ_ID")
                    strKey = RTrim(strKey)
                End If
                ' Referees follow the credentials pattern, passing the trimmed SEQ_ID as the third
                ' key argument.
                If strMode = "I" Or strKey <> String.Empty Then
                    gsubLaunch("frmMPNL129", 4, strMode,
                                VacancyCode, KeyValue, strKey, "", "", "", "", "")
                    If strMode <> "E" Then
                        mstrDisplayGrid = "Y"
                        subRefereesDisplayGrid()
                    End If
                End If

            Case "PREVEMP"

                If strMode <> "I" Then
                    strKey = gfncColumnValue(Me.gexPrevEmp, "SEQ_ID")
                    strKey = RTrim(strKey)
                End If
                ' Previous employment follows the same pattern, using the gexPrevEmp grid.
                If strMode = "I" Or strKey <> String.Empty Then
                    gsubLaunch("frmMPNL139", 4, strMode,
                                VacancyCode, KeyValue, strKey, "", "", "", "", "")
                    If strMode <> "E" Then
                        mstrDisplayGrid = "Y"
                        subPrevEmpDisplayGrid()
                    End If
                End If

            Case "ATTRIBUTES"

                If strMode <> "I" Then
                    strKey = gfncColumnValue(Me.gexAttributes, "SEQ_ID")
                    strKey = RTrim(strKey)
                End If
                ' Attributes follow the same pattern, using the gexAttributes grid.
                If strMode = "I" Or strKey <> String.Empty Then
                    gsubLaunch("frmMPNL140", 4, strMode,
                                VacancyCode, KeyValue, strKey, "", "", "", "", "")
                    If strMode <> "E" Then
                        mstrDisplayGrid = "Y"
                        subAttributesDisplayGrid()
                    End If
                End If

            Case "INTERVIEWS"

                ' An interview row is identified by four columns: stage, location, date and slot.
                ' These values are not trimmed. If any one of them is empty, the method shows an
                ' error and exits before launching, so "A" with no row selected stops here.
                If strMode <> "I" Then
                    strStageID = gfncColumnValue(Me.gexInterviews, "STAGE_ID")
                    strLoctionID = gfncColumnValue(Me.gexInterviews, "LOCATION_ID")
                    strDATE = gfncColumnValue(Me.gexInterviews, "IV_DATE")
                    strSLOT_ID = gfncColumnValue(Me.gexInterviews, "SLOT_ID")
                    If strStageID = String.Empty Or strLoctionID = String.Empty Or strDATE = String.Empty Or strSLOT_ID = String.Empty Then
                        gsubError("Please select the interview you want to delete", True)
                        Exit Sub
                    End If
                End If
                ' In insert mode the four interview values stay empty and only VacancyCode and
                ' KeyValue carry data into the form.
                gsubLaunch("frmMPNL107", 7, strMode,
                            VacancyCode, strStageID, strLoctionID, strDATE, strSLOT_ID, KeyValue, "", "")

                If strMode <> "E" Then
                    mstrDisplayGrid = "Y"
                    subInterviewsDisplayGrid()
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Maps the source name to its child form and calls subCallForm in mode "I". It then redisplays
    ''' that grid and finally runs subSetupGridButtons. Because mode "I" already redisplays the grid
    ''' inside subCallForm, each branch ends up displaying it twice. A source with no branch, such
    ''' as "History", goes straight to subSetupGridButtons.
    ''' </summary>
    Private Sub subNew(ByVal strSource As String)
        If strSource = "Credentials" Then
            subCallForm("frmMPNL109", strSource, "I")
            subCredentialsDisplayGrid()

        ElseIf strSource = "Interviews" Then
            subCallForm("frmMPNL107", strSource, "I")
            subInterviewsDisplayGrid()

        ElseIf strSource = "Referees" Then
            subCallForm("frmMPNL129", strSource, "I")
            subRefereesDisplayGrid()

        ElseIf strSource = "PrevEmp" Then
            subCallForm("frmMPNL139", strSource, "I")
            subPrevEmpDisplayGrid()

        ElseIf strSource = "Attributes" Then
            subCallForm("frmMPNL140", strSource, "I")
            subAttributesDisplayGrid()
        End If
        ' This runs for every source, including ones with no branch, so the grid buttons are
        ' always set up again after a New click.
        subSetupGridButtons()
    End Sub

End Class
