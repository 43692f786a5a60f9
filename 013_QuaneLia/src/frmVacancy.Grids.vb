Imports System.ComponentModel
Imports ADODB
Imports GarraRia
Imports Janus.Windows.GridEX
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRPNLFunctions
Imports GarraRia.JanusGridFunctions
Imports GarraRia.JSForms

Partial Public Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint


#Region "Global Variables"

#End Region

#Region "New Record"

    Private Sub subNew(ByVal strSource As String)

        ' Purpose : To add a new record
        ' Inputs  : String
        ' Output  : None

        Select Case strSource

            Case "Candidate"

                LaunchCandidates(AddressOf MaintenanceFormClosedCallBack, Parent, "I", "")

            Case "Resources"

                subCallForm("frmMPNL105", "gexResources", "I")
                subDisplayGrid(gexResources, strSource)

            Case "Interviews"

                subCallForm("frmMPNL107", "gexInterviews", "I")
                ' The interviews grid is rebuilt and loaded directly, not through GridWorker.
                gfncInterviewGrid(KeyValue, "", gexInterviews)
                gsubLoadGrid(gexInterviews, mstrGridInterviewsId)

        End Select

        ' Row counts may still be the old ones while the Resources worker runs. FinishDisplayGrid
        ' sets the buttons again when it completes.
        subSetupGridButtons()

    End Sub

#End Region

#Region "Edit Record"

    Private Sub subEdit(ByVal strSource As String)

        ' Purpose : To edit a record
        ' Inputs  : String
        ' Output  : None

        Select Case strSource

            Case "Candidate"

                ' The grids allow multiple selection, so edit and view refuse more than one
                ' selected row.
                If gexCandidates.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                LaunchCandidates(AddressOf MaintenanceFormClosedCallBack, Parent, "A", gfncColumnValue(gexCandidates, "SEQ_ID"))

            Case "Resources"

                If gexResources.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                subCallForm("frmMPNL105", "gexResources", "A")
                subDisplayGrid(gexResources, strSource)

            Case "Interviews"

                If gexInterviews.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                subCallForm("frmMPNL107", "gexInterviews", "A")
                gfncInterviewGrid(KeyValue, "", gexInterviews)
                gsubLoadGrid(gexInterviews, mstrGridInterviewsId)

        End Select

    End Sub

#End Region

#Region "Delete Record"

    Private Sub subDelete(ByVal strSource As String)

        ' Purpose : To delete a record
        ' Inputs  : String
        ' Output  : None

        Select Case strSource

            Case "Candidate"

                LaunchCandidates(AddressOf MaintenanceFormClosedCallBack, Parent, "D", gfncColumnValue(gexCandidates, "SEQ_ID"))

            Case "Resources"

                subCallForm("frmMPNL105", "gexResources", "D")
                subDisplayGrid(gexResources, strSource)

            Case "Interviews"

                subCallForm("frmMPNL107", "gexInterviews", "D")
                gfncInterviewGrid(KeyValue, "", gexInterviews)
                gsubLoadGrid(gexInterviews, mstrGridInterviewsId)

        End Select

    End Sub

#End Region

#Region "View Record"

    Private Sub subView(ByVal strSource As String)

        ' Purpose : To view a record
        ' Inputs  : String
        ' Output  : None

        Select Case strSource

            Case "Candidate"

                If gexCandidates.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                LaunchCandidates(AddressOf MaintenanceFormClosedCallBack, Parent, "E", gfncColumnValue(gexCandidates, "SEQ_ID"))

            Case "Resources"

                If gexResources.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                subCallForm("frmMPNL105", "gexResources", "E")


            Case "Interviews"

                If gexInterviews.SelectedItems.Count > 1 Then
                    MsgBox("Please only select one record")
                    Exit Sub
                End If
                subCallForm("frmMPNL107", "gexInterviews", "E")
                gfncInterviewGrid(KeyValue, "", gexInterviews)
                gsubLoadGrid(gexInterviews, mstrGridInterviewsId)
        End Select

    End Sub

#End Region

#Region "Validate"

    Private Function ValidRecord() As Boolean

        ' Purpose : Various tests to ensure the validity of the record
        ' Inputs  : None
        ' Output  : Boolean flag

        ValidRecord = True

    End Function

#End Region

    Private Sub GridWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles GridWorker.DoWork
        Dim Parcel As WorkerParcel = DirectCast(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(Parcel.SqlString, Parcel.DataSet) Then
            e.Result = Parcel
        Else
            ' A failed query hands back no DataSet. FinishDisplayGrid then builds an empty table
            ' with the expected columns, so the later lookups by column name still succeed.
            Parcel.DataSet = Nothing
            e.Result = Parcel
        End If
    End Sub

    ''' <summary>
    ''' The completion is raised on the UI thread, where the grid can be touched.
    ''' </summary>
    Private Sub GridWorker_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles GridWorker.RunWorkerCompleted
        FinishDisplayGrid(DirectCast(e.Result, WorkerParcel))
    End Sub

    ''' <summary>
    ''' Routine to display grid information
    ''' </summary>
    ''' <param name="objGrid"></param>
    ''' <param name="strTableName"></param>
    Private Sub subDisplayGrid(ByRef objGrid As GridEX, ByVal strTableName As String)

        Dim strSQL As String
        Dim rsTemp As DataSet

        rsTemp = Nothing

        ' Only "Candidates" and "Resources" are handled. Any other name leaves the grid as it is
        ' and starts no query.
        Select Case strTableName
            Case "Candidates"
                strSQL = "SELECT " & _
                        "SEQ_ID, " & _
                        "PNLTITLE.DESCRIPTION AS CAN_TITLE, " & _
                        "CAN_FORENAME, " & _
                        "CAN_SURNAME, " & _
                        "PNLSTAGES.DESCRIPTION AS DESCRIPTION " & _
                        "FROM PNLCAND " & _
                        "LEFT JOIN PNLTITLE ON (PNLTITLE.VARIATION_ID = PNLCAND.VARIATION_ID AND PNLTITLE.CODE_ID = PNLCAND.CAN_TITLE) " &
                        "LEFT JOIN PNLSTAGES ON (PNLSTAGES.VARIATION_ID = PNLCAND.VARIATION_ID AND PNLSTAGES.CODE_ID = PNLCAND.STAGE_ID) " &
                        "WHERE PNLCAND.VARIATION_ID = '" & VARIATION_ID() & "' " &
                        "AND PNLCAND.VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "'"

            Case "Resources"
                strSQL = "SELECT " &
                        "SEQ_ID, " &
                        "DESCRIPTION, " &
                        "RESOURCE_DATE, " &
                        "CONVERT(MONEY, RESOURCE_COST, 0) RESOURCE_COST " &
                        "FROM PNLVACRES " &
                        "WHERE VARIATION_ID = '" & VARIATION_ID() & "' " &
                        "AND VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "'"

            Case Else
                Exit Sub
        End Select

        ' One worker serves both grids, so the parcel carries the target grid and table name
        ' through to FinishDisplayGrid.
        Dim Parcel As New WorkerParcel With {
            .SqlString = strSQL,
            .DataSet = rsTemp,
            .grid = objGrid,
            .TableName = strTableName
        }

        If GridWorker.IsBusy Then
            ' BackgroundWorker refuses a second RunWorkerAsync while it is busy, and
            ' subPopulateGrids asks for Candidates and then Resources back to back. DoEvents pumps
            ' messages so the previous run's completion, which is raised on the UI thread, can be
            ' delivered and IsBusy can clear. The new parcel then starts.
            While GridWorker.IsBusy
                System.Windows.Forms.Application.DoEvents()
                If Not GridWorker.IsBusy Then
                    GridWorker.RunWorkerAsync(Parcel)
                    Exit While
                End If
            End While
        Else
            If Not GridWorker.IsBusy Then
                GridWorker.RunWorkerAsync(Parcel)
            End If
        End If

    End Sub

    ''' <summary>
    ''' These names must match the SELECT aliases in subDisplayGrid. FinishDisplayGrid hides SEQ_ID
    ''' and sets captions by name, whichever path filled the grid.
    ''' </summary>
    Private Sub NewDataTable(ByVal table As String, ByRef DataTab As System.Data.DataTable, ByRef GridExTab As Janus.Windows.GridEX.GridEXTable)
        If table = "Candidates" Then
            GridExTab.Columns.Add("SEQ_ID", ColumnType.Text)
            GridExTab.Columns.Add("CAN_TITLE", ColumnType.Text)
            GridExTab.Columns.Add("CAN_FORENAME", ColumnType.Text)
            GridExTab.Columns.Add("CAN_SURNAME", ColumnType.Text)
            GridExTab.Columns.Add("DESCRIPTION", ColumnType.Text)
            DataTab.Columns.Add(New DataColumn("SEQ_ID"))
            DataTab.Columns.Add(New DataColumn("CAN_TITLE"))
            DataTab.Columns.Add(New DataColumn("CAN_FORENAME"))
            DataTab.Columns.Add(New DataColumn("CAN_SURNAME"))
            DataTab.Columns.Add(New DataColumn("DESCRIPTION"))
        ElseIf table = "Resources" Then
            GridExTab.Columns.Add("SEQ_ID", ColumnType.Text)
            GridExTab.Columns.Add("DESCRIPTION", ColumnType.Text)
            GridExTab.Columns.Add("RESOURCE_DATE", ColumnType.Text)
            GridExTab.Columns.Add("RESOURCE_COST", ColumnType.Text)
            DataTab.Columns.Add(New DataColumn("SEQ_ID"))
            DataTab.Columns.Add(New DataColumn("DESCRIPTION"))
            DataTab.Columns.Add(New DataColumn("RESOURCE_DATE"))
            DataTab.Columns.Add(New DataColumn("RESOURCE_COST"))
        End If
    End Sub

    Private Sub FinishDisplayGrid(ByVal data As WorkerParcel)
        Dim table = data.TableName
        Dim GridEX = data.grid

        If Not data.DataSet Is Nothing Then
            GridEX.DataSource = data.DataSet.Tables("DATASET")
        Else
            ' The fallback table takes the same name that is read from a loaded DataSet above.
            Dim DataTab As New DataTable("DATASET")
            Dim GridExTab As New GridEXTable
            NewDataTable(table, DataTab, GridExTab)
            GridEX.DataSource = DataTab
            GridEX.RootTable = GridExTab
        End If

        GridEX.RetrieveStructure(True)

        With GridEX
            .VisualStyle = VisualStyle.Office2007
            .GroupByBoxVisible = False
            .ColumnAutoResize = True
            .AllowEdit = InheritableBoolean.False
            .ColumnAutoResize = True

            ' This needs at least three columns. The Candidates layout has five and Resources has
            ' four.
            With .RootTable.Columns(2)
                .Width = 30
            End With

            .SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
            ' SEQ_ID stays in the grid, hidden, because edit, view and delete read it from the
            ' selected row.
            .RootTable.Columns("SEQ_ID").Visible = False

            If table = "Candidates" Then
                With .RootTable
                    .Columns("CAN_TITLE").Caption = "Title"
                    .Columns("CAN_FORENAME").Caption = "Forename"
                    .Columns("CAN_SURNAME").Caption = "Surname"
                    .Columns("DESCRIPTION").Caption = "Stage"
                End With
            ElseIf table = "Resources" Then
                With .RootTable
                    .Columns("DESCRIPTION").Caption = "Description"
                    .Columns("RESOURCE_DATE").Caption = "Date"
                    .Columns("RESOURCE_COST").Caption = "Cost"
                End With
            End If

            For intColumnLoop As Integer = 0 To .RootTable.Columns.Count - 1
                .RootTable.Columns(intColumnLoop).AutoSize()
            Next
        End With

        ' The buttons are set again once the rows are in. Earlier calls run before the worker
        ' finishes and see the old row counts.
        subSetupGridButtons()
    End Sub


#Region "Setup Grid Buttons"

    Private Sub subSetupGridButtons(Optional ByVal bolDisable As Boolean = False)

        ' Purpose : To set-up the state of the grid buttons
        ' Inputs  : None
        ' Output  : None

        CandidateGridButtons.cmdNew.Enabled = False
        ' Every grid button starts disabled, so the final state depends only on bolDisable, Mode
        ' and the current row counts.
        CandidateGridButtons.cmdEdit.Enabled = False
        CandidateGridButtons.cmdDelete.Enabled = False
        CandidateGridButtons.cmdView.Enabled = False

        ResourcesGridButtons.cmdNew.Enabled = False
        ResourcesGridButtons.cmdEdit.Enabled = False
        ResourcesGridButtons.cmdDelete.Enabled = False
        ResourcesGridButtons.cmdView.Enabled = False

        InterviewsGridButtons.cmdNew.Enabled = False
        InterviewsGridButtons.cmdEdit.Enabled = False
        InterviewsGridButtons.cmdDelete.Enabled = False
        InterviewsGridButtons.cmdView.Enabled = False
        'If we have chosen to not display the "Application Form button don't display
        If gGetParameter("", "PNL", "SSAPPFORM", "", "").Length = 0 Then
            ' The button is hidden here when the SSAPPFORM parameter is empty, and this routine
            ' never shows it again.
            cmdAppForm.Visible = False
        End If
        If bolDisable Then
            ' bolDisable also turns off the stage, attach, application form and save buttons, and
            ' no grid button is re-enabled.
            cmdAttachCandidates.Enabled = False
            cmdAttachStages.Enabled = False
            cmdStage.Enabled = False
            cmdCandStage.Enabled = False
            cmdAppForm.Enabled = False
            cmdSaveIT.Enabled = False
        Else

            ' If we are viewing then don't allow maintenance buttons to be pressed
            If Mode <> "E" Then

                ' Enable candidate grid buttons
                CandidateGridButtons.cmdNew.Enabled = True
                ' Edit, delete and view need at least one row, while New stays available on an
                ' empty grid.
                If gexCandidates.RowCount > 0 Then
                    CandidateGridButtons.cmdEdit.Enabled = True
                    CandidateGridButtons.cmdDelete.Enabled = True
                    CandidateGridButtons.cmdView.Enabled = True
                End If

                ' Enable resource grid buttons
                ResourcesGridButtons.cmdNew.Enabled = True
                If gexResources.RowCount > 0 Then
                    ResourcesGridButtons.cmdEdit.Enabled = True
                    ResourcesGridButtons.cmdDelete.Enabled = True
                    ResourcesGridButtons.cmdView.Enabled = True
                End If

                ' Enable interview grid buttons
                InterviewsGridButtons.cmdNew.Enabled = True
                If gexInterviews.RowCount > 0 Then
                    InterviewsGridButtons.cmdEdit.Enabled = True
                    InterviewsGridButtons.cmdDelete.Enabled = True
                    InterviewsGridButtons.cmdView.Enabled = True
                End If
            Else
                ' Enable only those grid buttons with data - build for future grid view buttons...
                If gexCandidates.RowCount > 0 Then CandidateGridButtons.cmdView.Enabled = True
                If gexResources.RowCount > 0 Then ResourcesGridButtons.cmdView.Enabled = True
                If gexInterviews.RowCount > 0 Then InterviewsGridButtons.cmdView.Enabled = True
            End If

        End If

    End Sub

#End Region

#Region "Public"

    ''' <summary>
    ''' The candidate and resource grids fill later through GridWorker, and the stage lists fill
    ''' later through StagesWorker. Only the interviews grid is filled before this returns.
    ''' </summary>
    Private Sub subPopulateGrids()

        ' Purpose : To populate the grids
        ' Inputs  : None
        ' Output  : None

        subDisplayGrid(gexCandidates, "Candidates")
        subDisplayGrid(gexResources, "Resources")
        gfncInterviewGrid(KeyValue, "", gexInterviews)
        gsubLoadGrid(gexInterviews, mstrGridInterviewsId)

        ' Set-up the grid buttons
        subSetupGridButtons()

        'We need to now work on the Stages

        subShowStages()


    End Sub

#End Region

#Region "Show Stages"

    ''' <summary>
    ''' This runs off the UI thread, so it only fills the recordset. The list boxes are filled in
    ''' FinishStages on the UI thread. When the query fails no result is set, the completed handler
    ''' skips FinishStages, and both lists stay empty.
    ''' </summary>
    Private Sub StagesWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles StagesWorker.DoWork
        Dim Parcel As WorkerParcel = DirectCast(e.Argument, WorkerParcel)
        If gfncEnquiryRecordSet(Parcel.SqlString, Parcel.RecordSet, "") Then
            e.Result = Parcel
        End If
    End Sub

    Private Sub StagesWorker_Completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles StagesWorker.RunWorkerCompleted
        If e.Result IsNot Nothing Then
            FinishStages(DirectCast(e.Result, WorkerParcel))
        End If
    End Sub

    ''' <summary>
    ''' Shows the list of stages with the relevant ones showing in the Selected 
    ''' ones but hidden and the All ones in the correct order.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subShowStages()

        Dim rsTemp As New Recordset
        ' Only stages with USE_STATUS_ID 'A' are offered. They are ordered by CODE_ID, so both
        ' lists follow code order.
        Dim strSQL As String

        '-- Set up the recordset from the stages
        strSQL = "select CODE_ID, DESCRIPTION from PNLSTAGES where VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID & "' AND USE_STATUS_ID='A' order by CODE_ID asc"
        Try
            '-- Ensure the list box items are clear
            lstSELECTED.Items.Clear()
            lstALL.Items.Clear()

            Dim parcel As New WorkerParcel With {
                .SqlString = strSQL,
                .RecordSet = rsTemp
            }

            ' A load that is already running is not queued again. The lists cleared above are
            ' refilled when that load completes.
            If Not StagesWorker.IsBusy Then StagesWorker.RunWorkerAsync(parcel)

        Catch ex As Exception
            MsgBox("Unable to load the stages: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a list of the stages for the vacancy.
    ''' </summary>
    ''' <param name="strSQL">The select statement to get the stages for a vacancy.</param>
    ''' <returns>A list of the stages.</returns>
    Private Function GetStagesForVacancy(ByVal strSQL As String) As List(Of String)
        Dim list As New List(Of String)
        Dim ds As DataSet = Nothing
        If gfncEnquiryDataSet(strSQL, ds) Then
            For Each dtabOwner As DataTable In ds.Tables
                For Each drowData As DataRow In dtabOwner.Rows
                    If Not IsDBNull(drowData.Item(0)) Then
                        ' Codes are right-trimmed because FinishStages matches them with an exact
                        ' string comparison. Trailing padding would stop a saved stage being
                        ' found.
                        list.Add(RTrim(drowData.Item(0)))
                    End If
                Next
            Next
        End If
        Return list
    End Function
    ''' <summary>
    ''' Shows the list of stages with the relevant ones showing in the Selected 
    ''' ones but hidden and the All ones in the correct order.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FinishStages(ByVal parcel As WorkerParcel)

        Dim rsTemp As Recordset
        Dim strAll As String = String.Empty
        Dim strSelected As String = String.Empty
        Dim strSQL As String
        Dim strDescription As String
        Dim strCodeID As String
        Dim vntData As Object

        rsTemp = New Recordset

        ' The recordset filled by StagesWorker replaces the new one above and is closed once it
        ' has been read.
        rsTemp = parcel.RecordSet

        'We need to start by getting all the stages for the vacancy
        strSQL = "select STAGE_ID from PNLVACST " & _
                      "where VARIATION_ID = '" & VARIATION_ID() & "' " & _
                      "and VACANCY_ID <>'' " & _
                      "and VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "'"
        ' The VACANCY_ID <> '' test means a blank key finds no saved stages. For a new vacancy
        ' every stage therefore goes to the ALL list.
        Dim Savedstages = GetStagesForVacancy(strSQL)

        'Start the loop
        While rsTemp.EOF = False
            ' Each active stage goes into exactly one list: SELECTED if the vacancy already has it
            ' in PNLVACST, otherwise ALL. Entries take the form CODE=CODE - DESCRIPTION and are
            ' joined by ';'. For example, code 01 described as First gives "01=01 - First".
            strCodeID = gfncGetValue(rsTemp.Fields("CODE_ID"), "")
            strDescription = gfncGetValue(rsTemp.Fields("Description"), "")
            strDescription = strCodeID & " - " & strDescription

            'We will store everything in the ALL list, set all the description and then set the match ones in SELECTED on top.
            If Savedstages.Contains(strCodeID) Then
                If strSelected <> "" Then strSelected = strSelected & ";"
                strSelected = strSelected & strCodeID & "=" & strDescription
            Else
                If strAll <> String.Empty Then strAll = strAll & ";"
                strAll = strAll & strCodeID & "=" & strDescription
            End If

            rsTemp.MoveNext()

        End While
        '-- Close the recordset
        Call gsubCloseRecordSet(rsTemp)


        ' An empty string skips population, so that list stays as cleared in subShowStages.
        If strAll <> String.Empty Then
            '-- Now we ahve a string, we now need to break it out into an array to 
            '-- populate the lstAll box with
            vntData = gfncCreateArray(strAll, ";")
            '-- Call the sub to do this and build up the list
            gsubPopulateDDLFromArray(lstALL, vntData, False, False, "")
        End If

        '- Now create the same for the selected items.
        If strSelected <> String.Empty Then
            vntData = gfncCreateArray(strSelected, ";")
            '-- Call the sub to do this and build up the list
            gsubPopulateDDLFromArray(lstSELECTED, vntData, False, False, "")
        End If

        ' Template list
        Dim rsTemplates As Recordset = New Recordset

        vntData = gfncGetFKList("PNLVACST", "TEMPLATE_ID", True, "")
        ' populate lookup list
        gsubPopulateDDLFromArray(lstTEMPLATE_ID, vntData, False, False, "")

        'Add a 'None' option here
        Dim ddlObjectDataSource = lstTEMPLATE_ID.DataSource
        ' If the helper left no data source, the list holds only the None entry.
        If ddlObjectDataSource Is Nothing Then ddlObjectDataSource = New ArrayList()

        ' The "NONE" key is what lstSelected_Click and cmdSAVE_Click treat as no template.
        ddlObjectDataSource.Add(New GarraRia.EvriMex("NONE", "None"))
        With lstTEMPLATE_ID
            ' A ListBox refuses changes to Items while DataSource is set. The binding is dropped
            ' before clearing and rebound afterwards, with Key as the selected value.
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = ddlObjectDataSource
        End With

        RecordFormValues()

        'Make sure we step away from the expander bar
        ControlGroups.Select()

        'Make sure the don't appear as dragged
        subGroupSettings()

    End Sub


    ''' <summary>
    ''' Reset the drag setting of each group on the expander bar.
    ''' </summary>
    Private Sub subGroupSettings()


        Dim objGroup As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup


        For Each objGroup In ControlGroups.Groups
            objGroup.Settings.AllowDrag = Infragistics.Win.DefaultableBoolean.Default
        Next

    End Sub


    Private Sub lstSelected_Click()

        'Once we click an item, we will need to find 
        'Declare a variable to hold the stage value
        Dim strStage As String
        Dim SQLstr As String
        Dim strTemplate As String = String.Empty

        'Try to get the stage and trim it just in case.
        strStage = UCase(Trim(lstSELECTED.SelectedValue))
        'trim it for good luck
        If Not strStage = String.Empty Then
            ' Stage codes are compared trimmed and upper-cased, both here and on save. No query
            ' runs when no stage is selected.
            SQLstr = "select TEMPLATE_ID from PNLVACST " & _
                     "where VARIATION_ID = '" & VARIATION_ID() & "'" & _
                     "and VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "' " & _
                     "and STAGE_ID = '" & Replace(strStage, "'", "''") & "'"
            strTemplate = gfncGetDataItemFromSQL(SQLstr, "", "")
            strTemplate = UCase(Trim(strTemplate))
        End If

        If strTemplate = String.Empty Then
            ' The None entry shows for a stage with no stored template, and also when no stage is
            ' selected.
            lstTEMPLATE_ID.SelectedValue = "NONE"
        Else
            lstTEMPLATE_ID.SelectedValue = strTemplate
        End If

    End Sub

    Private Sub cmdSAVE_Click()

        Dim strStage, strTemplate As String

        strStage = UCase(Trim(lstSELECTED.SelectedValue))
        strTemplate = UCase(Trim(lstTEMPLATE_ID.SelectedValue))
        ' None is stored as an empty TEMPLATE_ID, which lstSelected_Click reads back as None.
        If strTemplate = "NONE" Then strTemplate = String.Empty
        ' Nothing is written without a selected stage. The update only changes an existing
        ' PNLVACST row for this vacancy and stage; it adds none.
        If Not strStage = String.Empty Then
            'Save it.
            gDataUpdate("update PNLVACST set TEMPLATE_ID = '" & Replace(strTemplate, "'", "''") & "' where VARIATION_ID = '" & VARIATION_ID() & "'and VACANCY_ID = '" & Replace(KeyValue, "'", "''") & "' and STAGE_ID = '" & Replace(strStage, "'", "''") & "'", "")
        End If

    End Sub

#End Region

End Class
