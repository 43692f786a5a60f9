#Region " imports "

Imports GarraRia
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRPNLFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.JanusGridFunctions
Imports System.Windows.Forms
Imports GarraRia.HRScreenFunctions
Imports GarraRia.MailOutlook
Imports GarraRia.HREnvFunctions
Imports GarraRia.DotNetFunctions

#End Region

Partial Public Class frmVacancy
  Inherits frmDrarovikMaint

#Region " Routines "

  ''' /// <Summary>
  ''' ''' This sub sets the values in the grids in preparation
  ''' ''' to update the database
  ''' ''' </summary>
  ''' <history>
  ''' ''' 	14/05/2008	Created
  ''' ''' </history>
  Private Sub AmendRecord()

    ' Each call adds one column name and its screen value to mstrData. This sub only fills
    ' mstrData and writes nothing to the database.
    gsubAddArgument(mstrData, "DESCRIPTION", txtDESCRIPTION.Text)
    gsubAddArgument(mstrData, "REFERENCE_ID", txtREFERENCE_ID.Text)
    gsubAddArgument(mstrData, "ORIGINAL_POST_REF", txtORIGINAL_POST_REF.Text)

    gsubAddArgument(mstrData, "CURRENT_ID", CStr(cboCURRENT_ID.SelectedValue))
    gsubAddArgument(mstrData, "ADVERTISEMENT_METHOD", CStr(cboADVERTISEMENT_METHOD.SelectedValue))
    gsubAddArgument(mstrData, "JOB_ID", txtJOB_ID.Text)
    gsubAddArgument(mstrData, "POST_REF_ID", txtPOST_REF_ID.Text)
    gsubAddArgument(mstrData, "DEPT_ID", txtDEPT_ID.Text)
    gsubAddArgument(mstrData, "LOC_ID", txtLOC_ID.Text)
    gsubAddArgument(mstrData, "MAN_ID", txtMAN_ID.Text)
    gsubAddArgument(mstrData, "ALT_MAN_ID", txtALT_MAN_ID.Text)
    gsubAddArgument(mstrData, "PAY_CAT_ID", txtPAY_CAT_ID.Text)
    gsubAddArgument(mstrData, "GRADE_ID", txtGRADE_ID.Text)
    gsubAddArgument(mstrData, "SCALE_POINT", CStr(cboSCALE_POINT.SelectedValue))

    gsubAddArgument(mstrData, "HOURS", txtHOURS.Text)


    gsubAddArgument(mstrData, "WEEKS_PER_YEAR", txtWEEKS_PER_YEAR.Text)
    gsubAddArgument(mstrData, "WTE_ID", CStr(cboWTE_ID.SelectedValue))
    gsubAddArgument(mstrData, "WTE_FACTOR", txtWTE_FACTOR.Text)
    gsubAddArgument(mstrData, "SAL_MIN", txtSAL_MIN.Text)
    gsubAddArgument(mstrData, "SAL_MAX", txtSAL_MAX.Text)
    gsubAddArgument(mstrData, "ADMIN_ID", txtADMIN_ID.Text)
    gsubAddArgument(mstrData, "RECRUIT_ID", txtRECRUIT_ID.Text)
    gsubAddArgument(mstrData, "GROUP_ID", txtGROUP_ID.Text)
    gsubAddArgument(mstrData, "APPDATE", dtpAPPDATE.Text)
    gsubAddArgument(mstrData, "APPOINT_DATE", dtpAPPOINT_DATE.Text)
    gsubAddArgument(mstrData, "CLOSING_DATE", dtpCLOSING_DATE.Text)
    gsubAddArgument(mstrData, "DATE_ADV", dtpDATE_ADV.Text)
    gsubAddArgument(mstrData, "INT_DATE", dtpINT_DATE.Text)
    gsubAddArgument(mstrData, "FILL_DATE", dtpFILL_DATE.Text)
    gsubAddArgument(mstrData, "CON_START_DATE", dtpCON_START_DATE.Text)
    gsubAddArgument(mstrData, "CON_END_DATE", dtpCON_END_DATE.Text)
    gsubAddArgument(mstrData, "ANALYSIS_ID", txtANALYSIS_ID.Text)
    gsubAddArgument(mstrData, "SOC_ID", txtSOC_ID.Text)
    gsubAddArgument(mstrData, "JOB_GROUP_ID", txtJOB_GROUP_ID.Text)
    gsubAddArgument(mstrData, "EMP_TYPE", txtEMP_TYPE.Text)
    gsubAddArgument(mstrData, "EMPLOY_ID", txtEMPLOY_ID.Text)
    gsubAddArgument(mstrData, "CON_TYPE_ID", txtCON_TYPE_ID.Text)
    gsubAddArgument(mstrData, "NOTE_ID", txtNOTE_ID.Text)
    gsubAddArgument(mstrData, "APP_TEMPLATE_ID", CStr(ddlAPP_TEMPLATE_ID.SelectedValue))

    ' RE_ADVERTISEMENT is always sent as "Y" or "N", never blank.
    If chkRE_ADVERTISEMENT.Checked = True Then
      gsubAddArgument(mstrData, "RE_ADVERTISEMENT", "Y")
    Else
      gsubAddArgument(mstrData, "RE_ADVERTISEMENT", "N")
    End If

  End Sub

  ''' <summary>
  ''' This sub checks that the candidate capture variation set up
  ''' is being used. If so it update the PNLVACEXT table
  ''' </summary>
  ''' <history>
  ''' 16/01/2012    Created
  ''' 01/03/2012    SDS case num 4223
  '''               delete record from PNLVACEXT when the vacancy is deleted
  ''' 16/10/2014    F0087502
  ''' </history>
  Private Sub CandidateCaptureGroup(ByVal bolUpdate As Boolean)

    Dim rs As ADODB.Recordset = Nothing

    ' Without the Candidate Capture variation, PNLVACEXT is never touched, whether saving, loading
    ' or deleting.
    If CandidateCapture = False Then Exit Sub ' only update PNLVACEXT if Candidate Capture variation being used

    ' On a delete the extension row is removed and the sub returns, so the select below never runs
    ' for a vacancy that is being deleted.
    If Mode = "D" Then ' on a delete
      ' delete PNLVACEXT record where VARIATION_ID and VACANCY_ID 
      gDataUpdate("DELETE FROM PNLVACEXT " &
                  VARIATION_WHERE() &
                  "And VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "'")
      Exit Sub
    End If

    rs = rsDataMnt("SELECT * FROM PNLVACEXT " &
                      VARIATION_WHERE() &
                      "AND VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "'")


    ' When saving and PNLVACEXT has no row for this variation and vacancy, one is added first with
    ' the key fields and U_VERSION "!", so the form fields below always have a row to write to.
    ' When only loading and no row exists, there is nothing to read and the drop-downs keep their
    ' current values.
    If bolUpdate And rs.RecordCount = 0 Then
      rs.AddNew()
      gsubSetValue(rs.Fields("VARIATION_ID"), VARIATION_ID)
      gsubSetValue(rs.Fields("VACANCY_ID"), KeyValue)
      gsubSetValue(rs.Fields("U_VERSION"), "!")
      rs.Update()
    ElseIf rs.RecordCount = 0 Then
      gsubCloseRecordSet(rs)
      Exit Sub
    End If

    ' A failure on any of the eight form fields is reported with a single message. The recordset
    ' is closed after the Try, so it is closed even then.
    Try
      If bolUpdate Then
        gsubSetValue(rs.Fields("VACANCY_SUMMARY_ID"), ddlVACANCY_SUMMARY_ID.SelectedValue)
        gsubSetValue(rs.Fields("VACANCY_DETAIL_ID"), ddlVACANCY_DETAIL_ID.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_PROFILE_ID"), ddlCANDIDATE_PROFILE_ID.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_CREDENTIALS_ID"), ddlCANDIDATE_CREDENTIALS_ID.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_EXPERIENCE_ID"), ddlCANDIDATE_EXPERIENCE_ID.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_REFERENCES_ID"), ddlCANDIDATE_REFERENCES_ID.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_FURTHER_DETAILS_ID"), ddlCANDIDATE_FURTHER_DETAILS.SelectedValue)
        gsubSetValue(rs.Fields("CANDIDATE_COMMON_DETAILS_ID"), ddlCANDIDATE_COMMON_DETAILS.SelectedValue)
        rs.Update()
      Else
        gsubGetValue(rs.Fields("VACANCY_SUMMARY_ID"), ddlVACANCY_SUMMARY_ID.SelectedValue)
        gsubGetValue(rs.Fields("VACANCY_DETAIL_ID"), ddlVACANCY_DETAIL_ID.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_PROFILE_ID"), ddlCANDIDATE_PROFILE_ID.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_CREDENTIALS_ID"), ddlCANDIDATE_CREDENTIALS_ID.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_EXPERIENCE_ID"), ddlCANDIDATE_EXPERIENCE_ID.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_REFERENCES_ID"), ddlCANDIDATE_REFERENCES_ID.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_FURTHER_DETAILS_ID"), ddlCANDIDATE_FURTHER_DETAILS.SelectedValue)
        gsubGetValue(rs.Fields("CANDIDATE_COMMON_DETAILS_ID"), ddlCANDIDATE_COMMON_DETAILS.SelectedValue)
      End If
    Catch ex As Exception
      MessageBox.Show("Candidate Capture data was not fully defined and so needs redress.")
    End Try

    gsubCloseRecordSet(rs)

  End Sub


  ''' <summary>
  ''' This routine sets up the drop downs on the form
  ''' </summary>
  ''' <history>
  ''' 16/01/2012    Created
  ''' 07/12/2012    SDSD 4991
  ''' 17/08/2015    FB 103013
  ''' </history>
  Private Sub subPopulateDDLs()

    gsubPopulateDDL(cboCURRENT_ID, "PNLVACSTA", String.Empty, True, True, "", Mode)
    gsubPopulateDDL(cboADVERTISEMENT_METHOD, "PNLVACADVM", String.Empty, True, True, "", Mode)
    gsubPopulateDDL(cboWTE_ID, "PNLWTE", "", True, True, "", Mode)

    ' The portal form lists and the application template list are filled only when Candidate
    ' Capture is in use. Vacancy summary and detail both draw on PNLVACANT forms, and profile,
    ' further and common details all draw on PNLCAND forms.
    If CandidateCapture = True Then
      subPopulatePortalFormDDL(ddlVACANCY_SUMMARY_ID, "PNLVACANT")
      subPopulatePortalFormDDL(ddlVACANCY_DETAIL_ID, "PNLVACANT")
      gsubPopulateDDL(ddlAPP_TEMPLATE_ID, "PNLRAPTMP", "", True, True, "", Mode)
      subPopulatePortalFormDDL(ddlCANDIDATE_PROFILE_ID, "PNLCAND")
      subPopulatePortalFormDDL(ddlCANDIDATE_CREDENTIALS_ID, "PNLCANQUA")
      subPopulatePortalFormDDL(ddlCANDIDATE_EXPERIENCE_ID, "PNLCANPRV")
      subPopulatePortalFormDDL(ddlCANDIDATE_REFERENCES_ID, "PNLCANREF")
      subPopulatePortalFormDDL(ddlCANDIDATE_FURTHER_DETAILS, "PNLCAND")
      subPopulatePortalFormDDL(ddlCANDIDATE_COMMON_DETAILS, "PNLCAND")
    End If

  End Sub

  ''' <summary>
  ''' This routine populates the drop down on the form with portal forms
  ''' </summary>
  ''' <history>
  ''' 07/12/2012    Created SDS case 4991
  ''' 17/06/2016    F0090684
  ''' </history>
  Private Sub subPopulatePortalFormDDL(ByRef objDDL As ComboBox, ByVal strEntity As String)

    Dim strSQL As String = Nothing
    Dim rs As ADODB.Recordset = Nothing
    Dim strAttentionOf As String = Nothing
    Dim strTitleText As String = Nothing

    Dim colDDL As New ArrayList()

    ' The data source is released before Items.Clear because a bound ComboBox does not allow its
    ' Items to be changed.
    objDDL.DataSource = Nothing
    objDDL.Items.Clear()
    ' The blank first item lets the user pick no form, and setting SelectedValue to "" below
    ' selects it.
    colDDL.Add(New EvriMex("", ""))

    ' F0083116 06-06-2014
    ' only show forms connected to the Vacancy/Interview screens.
    strSQL = "SELECT ATTENTION_OF, TITLE_TEXT FROM ADMNOTE WHERE STATUS_ID = '" & strEntity & "' AND " & _
             gfncSQLNull("ATTENTION_OF", "<>")

    ' If the enquiry returns False, the list stays cleared with no data source, so even the blank
    ' item is not shown.
    If gfncEnquiryRecordSet(strSQL, rs) = True Then
      Do While rs.EOF = False
        strAttentionOf = gfncGetValue(rs.Fields("ATTENTION_OF"))
        strTitleText = gfncGetValue(rs.Fields("TITLE_TEXT"))
        ' Appending "" turns a Nothing into "" before RTrim, and RTrim drops trailing padding,
        ' e.g. "FORM1   " becomes "FORM1", so keys match the stored form IDs.
        strAttentionOf = RTrim(strAttentionOf & "")
        strTitleText = RTrim(strTitleText & "")
        colDDL.Add(New EvriMex(strAttentionOf, strTitleText))
        rs.MoveNext()
      Loop

      With objDDL
        .Items.Clear()
        .DataSource = colDDL
        .DisplayMember = "Value"
        .ValueMember = "Key"
        .SelectedValue = ""
      End With
      gsubCloseRecordSet(rs)
    End If

  End Sub

  ''' <summary>
  ''' This sub clears the form so that it can be reused
  ''' and set to Add mode.
  ''' </summary>
  ''' <history>
  '''              Created
  ''' 17/08/2015    FB 103013
  ''' </history>
  Private Sub ClearRecord(Optional ByVal bolRefreshDDLs As Boolean = True)

    ' The key is cleared so the screen acts as a new record.
    KeyValue = String.Empty
    txtCODE_ID.Text = String.Empty
    txtDESCRIPTION.Text = String.Empty
    txtREFERENCE_ID.Text = String.Empty

    txtORIGINAL_POST_REF.Text = String.Empty

    txtJOB_ID.Text = String.Empty
    txtPOST_REF_ID.Text = String.Empty
    txtDEPT_ID.Text = String.Empty
    txtLOC_ID.Text = String.Empty
    txtMAN_ID.Text = String.Empty
    txtALT_MAN_ID.Text = String.Empty


    txtPAY_CAT_ID.Text = String.Empty
    txtGRADE_ID.Text = String.Empty
    ' The scale list is rebuilt from the now empty grade, so scale points from the previous grade
    ' cannot still be chosen.
    gsubPopulateScalesDDL(cboSCALE_POINT, Trim(txtGRADE_ID.Text))
    txtHOURS.Text = String.Empty
    txtWEEKS_PER_YEAR.Text = String.Empty
    txtWTE_FACTOR.Text = String.Empty
    txtSAL_MIN.Text = String.Empty
    txtSAL_MAX.Text = String.Empty

    txtADMIN_ID.Text = String.Empty
    txtRECRUIT_ID.Text = String.Empty
    txtGROUP_ID.Text = String.Empty

    chkRE_ADVERTISEMENT.Checked = False


    dtpAPPDATE.Text = String.Empty
    dtpCLOSING_DATE.Text = String.Empty
    dtpAPPOINT_DATE.Text = String.Empty
    dtpDATE_ADV.Text = String.Empty
    dtpINT_DATE.Text = String.Empty
    dtpFILL_DATE.Text = String.Empty
    dtpCON_START_DATE.Text = String.Empty
    dtpCON_END_DATE.Text = String.Empty

    txtANALYSIS_ID.Text = String.Empty
    txtSOC_ID.Text = String.Empty
    txtJOB_GROUP_ID.Text = String.Empty
    txtEMP_TYPE.Text = String.Empty
    txtEMPLOY_ID.Text = String.Empty
    txtCON_TYPE_ID.Text = String.Empty
    txtNOTE_ID.Text = String.Empty


    mstrRE_ADVERTISEMENT = String.Empty

    ' Pass False when the lists are already filled, which skips querying them again.
    If bolRefreshDDLs = True Then
      subPopulateDDLs()
    End If

  End Sub

#End Region

#Region "Event Handling"


#Region "Grids"

#Region "gridbuttons"

  ''' <summary>
  ''' This procedure deals with the events for the UC grids
  ''' </summary>
  ''' <param name="gridName">The name of the grid on which the button click occurred</param>
  ''' <param name="WhatWasClicked">The name of the button that was clicked</param>
  Private Sub CommonGridButtonClick(ByVal gridName As String, ByVal WhatWasClicked As DrarovikGridButtons.ButtonClicked)
    ' Any other button value does nothing.
    Select Case WhatWasClicked
      Case DrarovikGridButtons.ButtonClicked.AddButton
        subNew(gridName)
      Case DrarovikGridButtons.ButtonClicked.EditButton
        subEdit(gridName)
      Case DrarovikGridButtons.ButtonClicked.DeleteButton
        subDelete(gridName)
      Case DrarovikGridButtons.ButtonClicked.ViewButton
        subView(gridName)
    End Select

  End Sub


  ''' <summary>
  ''' Each grid passes its own name so CommonGridButtonClick can route the button to the right form.
  ''' </summary>
  Private Sub CandidateGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles CandidateGridButtons.ButtonClick
    CommonGridButtonClick("Candidate", WhatWasClicked)
  End Sub

  Private Sub ResourcesGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles ResourcesGridButtons.ButtonClick
    CommonGridButtonClick("Resources", WhatWasClicked)
  End Sub

  Private Sub InterviewsGridButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikGridButtons.ButtonClicked) Handles InterviewsGridButtons.ButtonClick
    CommonGridButtonClick("Interviews", WhatWasClicked)
  End Sub

#End Region

  ''' <summary>
  ''' Procedure that calls up the child forms attached to rows in the grid.
  ''' </summary>
  ''' <Modification_History>
  ''' Date          Comments
  ''' 07/04/2008    Construct.
  ''' 17/02/2009    Set strMode = "E" if strMode = A
  ''' 03/07/2012    Added ability to browse unbooked interviews
  ''' 14-01-2014    Removed ability to browse unbooked interviews
  ''' 07/05/2014    F0083116 - Added check if required key fields has values
  ''' </Modification_History>
  Private Sub subCallForm(ByVal strFormName As String, ByVal strGrid As String, ByVal strMode As String)

    Dim strCode As String = Nothing
    Dim blnNoRecordSelected As Boolean = False

    ' Any mode other than "I", "A" or "D" is launched as "E".
    If strMode <> "I" And strMode <> "A" And strMode <> "D" Then
      strMode = "E"
    End If

    strCode = String.Empty

    ' F0083116 check if key fields are added
    If strMode <> "I" Then
      ' Edit/View
      If UCase(strGrid) = "GEXCANDIDATES" Then
        ' seq id
        strCode = Trim(JanusGridFunctions.gfncColumnValue(gexCandidates, "SEQ_ID"))

        If KeyValue = String.Empty OrElse strCode = String.Empty Then
          blnNoRecordSelected = True
        End If

      ElseIf UCase(strGrid) = "GEXRESOURCES" Then
        ' seq id
        strCode = Trim(JanusGridFunctions.gfncColumnValue(gexResources, "SEQ_ID"))

        If KeyValue = String.Empty OrElse strCode = String.Empty Then
          blnNoRecordSelected = True
        End If
      End If
    End If

    If strFormName <> String.Empty AndAlso blnNoRecordSelected = False Then

      ' **************** Interview details   ****************
      '
      If UCase(strGrid) = "GEXINTERVIEWS" Then

        Dim strStage As String = String.Empty
        Dim strLocation As String = String.Empty
        Dim strIVTime As String = String.Empty
        Dim strIVDate As String = String.Empty

        ' In "I" mode the stage, location, date and slot stay empty.
        If strMode <> "I" Then
          ' Edit/View
          strStage = JanusGridFunctions.gfncColumnValue(gexInterviews, "STAGE_ID")

          strLocation = JanusGridFunctions.gfncColumnValue(gexInterviews, "LOCATION_ID")

          strIVDate = JanusGridFunctions.gfncColumnValue(gexInterviews, "IV_DATE")

          strIVTime = JanusGridFunctions.gfncColumnValue(gexInterviews, "SLOT_ID")
        End If

        ' Interview forms get seven arguments: the vacancy key, stage, location, date and slot,
        ' plus padding. Other grids get three: the vacancy key and SEQ_ID, which is empty for
        ' grids not handled above or in "I" mode.
        gsubLaunch(strFormName, 7, strMode, KeyValue, strStage, strLocation, strIVDate, strIVTime, "", "", "")

      Else
        gsubLaunch(strFormName, 3, strMode, KeyValue, strCode, "", "", "", "", "", "")
      End If
    End If

  End Sub

  ''' <history>
  ''' 05-03-2009        Created
  ''' </history>
  Private Sub LaunchCandidates(ByRef cbSub As frmDrarovikMaint.gsubGridRefreshCallBack, ByRef objDockPanel As SplitterPanel, ByVal strMode As String, Optional ByVal strSEQ_ID As String = "")

    Dim frmMaintenance As New frmCandidate

    gsubSetFormIcon(frmMaintenance)

    frmMaintenance.Mode = strMode

    ' The candidate record is keyed by the grid row's SEQ_ID, which is blank by default when
    ' adding, and VacancyCode ties it to this vacancy.
    frmMaintenance.KeyValue = strSEQ_ID
    frmMaintenance.VacancyCode = KeyValue

    frmMaintenance.GridCallBack = cbSub

    gsubDockForm(frmMaintenance, objDockPanel)

    frmMaintenance.Show()
    frmMaintenance.BringToFront()
    frmMaintenance.Invalidate()
    ' The form is pushed onto RibbonForms so that MaintenanceFormClosedCallBack can Pop it again
    ' when it closes.
    RibbonForms.Push(frmMaintenance, strMode, DotNetFunctions.MaintenanceFormButtons.KeySelection)
  End Sub

  ''' <history>
  ''' 13/03/2009      Modified for candidate capture 
  ''' </history>
  ''' <remarks>
  ''' This sub is executed in the form that has been closed. It checks whether the
  ''' form was in add mode. If so it repositions the recordset to the appropriate
  ''' record on the form that has just been closed. called from RibbonForms.Pop
  ''' </remarks>
  Public Sub MaintenanceFormClosedCallBack(ByVal formMode As String, ByVal refreshGrid As Boolean)
    Dim objQueuedForm As RibbonForms.queuedForm

    ' formMode is set to "A" whatever the caller passes, so the block below always runs.
    formMode = "A"

    ' The first Pop returns the form that has just closed, and its name decides which grid is
    ' reloaded.
    objQueuedForm = RibbonForms.Pop

    If formMode <> "E" Then

      Select Case CType(objQueuedForm.Form, Windows.Forms.Form).Name
        Case "frmCandidate"
          subDisplayGrid(gexCandidates, "Candidates")
      End Select

      ' The next entry (none when this vacancy was opened from the tree, not from a grid) is
      ' popped and pushed back with formMode, so it stays on top of RibbonForms with that mode.
      objQueuedForm = RibbonForms.Pop
      If objQueuedForm IsNot Nothing Then RibbonForms.Push(objQueuedForm.Form, formMode, DotNetFunctions.MaintenanceFormButtons.KeySelection)
    End If


  End Sub


#End Region

#End Region

End Class
