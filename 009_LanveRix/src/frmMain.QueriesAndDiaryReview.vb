' Handles ribbon tool clicks for the main form's queries screen and diary review screen. Query
' tools are dispatched first on the owning ribbon group and then on the tool key. Most of them
' launch VB6 forms through DrarovikEnv.Forms and then reread the query list from DrarovikEnv.Xml
' into queriesExplorerBar. State is passed between steps through the grid's Tag dictionary
' (queryId, entity, primaryKey), the selected ribbon tab's Tag (the view filter) and user
' parameters such as NEW_QUERY and RETURN_ARG, which launched forms write and this code reads
' back. Diary review tools work on the list of grids held in the DiaryReview tab's Tag.
Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports GarraRia


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Queries"

#End Region

#Region "Queries"

    Private Sub QueriesToolClick(tool As ToolBase)
        Dim localGrid As UltraGrid = queriesGrid
        ' The grid's Tag holds the settings of the displayed query; the cases below read its
        ' "queryId", "entity" and "primaryKey" keys.
        Dim gridProperties As Dictionary(Of String, String) = localGrid.Tag

        Select Case tool.OwningRibbonGroup.Key
            Case "queriesMaintGroup"
                Select Case tool.Key
                    Case "queriesNew"
                        CreateNewQuery(GetQueryType)
                    Case "queriesEdit"
                        ' After the edit form is launched, the active item's option is reloaded
                        ' and the dashboard is notified, so both show the edited query.
                        DrarovikEnv.Forms.LaunchVB6Form("frmMADM002", {queriesExplorerBar.ActiveItem.Key, GetQueryType})
                        With queriesExplorerBar.ActiveItem
                            LoadOption(.Key, .Tag, .Text, Nothing)
                        End With
                        NotifyDashboard(queriesExplorerBar.ActiveItem.Key)
                    Case "queriesDelete"
                        If MsgBox("Are you sure you want to delete query '" & queriesExplorerBar.ActiveItem.Text & "'?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete Query") = MsgBoxResult.Yes Then
                            ' The key is read before the item is removed, because removing it
                            ' changes ActiveItem.
                            Dim queryId As String = queriesExplorerBar.ActiveItem.Key
                            DrarovikEnv.Xml.QueryDeleteById(queryId)
                            queriesExplorerBar.ActiveItem.Group.Items.Remove(queriesExplorerBar.ActiveItem)
                            mQueriesRibbon.DefaultRibbonState()
                            ' Dropping the cached dashboard makes it rebuild without the deleted
                            ' query.
                            GarraRia.Cache.Remove("dashboard")
                        End If
                End Select
            Case "queriesGridGroup"
                GridToolClick(tool.Key, localGrid)
            Case "queriesOfficeGroup"
                OfficeToolClick(tool.Key, localGrid)
            Case "queriesUsersGroup"
                Select Case tool.Key
                    Case "queriesMe", "queriesOtherUsers"
                        Dim viewType As String
                        ' Whichever of the two buttons was clicked, the filter follows the
                        ' "queriesMe" checked state: checked gives "ME", otherwise "NOTME".
                        If DirectCast(MainToolbarManager.Tools("queriesMe"), StateButtonTool).Checked Then
                            viewType = "ME"
                        Else
                            viewType = "NOTME"
                        End If
                        ' The filter is stored in the selected tab's Tag, and refresh, search, new
                        ' and options all reuse it when they call QueryList.
                        MainToolbarManager.Ribbon.SelectedTab.Tag = viewType
                        PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(viewType, GetQueryType))
                        mQueriesRibbon.DefaultRibbonState()
                    Case "queriesSearch"
                        Dim userType As String = DrarovikEnv.Xml.QueryList(MainToolbarManager.Ribbon.SelectedTab.Tag.ToString, GetQueryType)
                        ' An empty query list means there is nothing to search, so no search form
                        ' is opened.
                        If userType = String.Empty Then
                            Exit Sub
                        End If
                        Dim queriesSearchForm As New frmQueriesSearch
                        ' The search form is docked in the right-hand panel rather than shown
                        ' modally, so the result arrives later through queriesSearchCB.
                        queriesSearchForm.GetArguments(userType, AddressOf queriesSearchCB)
                        gsubDockForm(queriesSearchForm, QueriesSplitContainer.Panel2)
                        queriesSearchForm.BringToFront()
                        queriesSearchForm.Show()
                        queriesSearchForm.Invalidate()
                    Case "queriesRefresh"
                        ' The current query and group are captured before the bar is repopulated,
                        ' because repopulating replaces its items. The checked item is preferred,
                        ' then the active item, then the active or selected group, depending on
                        ' the bar style.
                        Dim currentGroupKey As String = String.Empty
                        Dim currentQueryKey As String = String.Empty
                        If Not queriesExplorerBar.CheckedItem Is Nothing Then
                            currentQueryKey = queriesExplorerBar.CheckedItem.Key
                            currentGroupKey = queriesExplorerBar.CheckedItem.Group.Key
                        ElseIf Not queriesExplorerBar.ActiveItem Is Nothing Then
                            currentQueryKey = queriesExplorerBar.ActiveItem.Key
                            currentGroupKey = queriesExplorerBar.ActiveItem.Group.Key
                        End If
                        If currentGroupKey = String.Empty Then
                            If queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.ExplorerBar Then
                                If Not queriesExplorerBar.ActiveGroup Is Nothing Then
                                    currentGroupKey = queriesExplorerBar.ActiveGroup.Key
                                End If
                            Else
                                If Not queriesExplorerBar.SelectedGroup Is Nothing Then
                                    currentGroupKey = queriesExplorerBar.SelectedGroup.Key
                                End If
                            End If
                        End If
                        PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(MainToolbarManager.Ribbon.SelectedTab.Tag.ToString, GetQueryType))
                        ' A remembered query is reselected without running it. If only a group was
                        ' known, that group is reactivated, provided it still exists after the
                        ' reload.
                        If currentQueryKey <> String.Empty Then
                            SetActiveQueryInExplorerBar(currentQueryKey, False)
                        ElseIf currentGroupKey <> String.Empty Then
                            If queriesExplorerBar.Groups.Exists(currentGroupKey) Then
                                With queriesExplorerBar.Groups(currentGroupKey)
                                    .Visible = True
                                    If queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.ExplorerBar Then
                                        .Active = True
                                    Else
                                        .Selected = True
                                    End If
                                End With
                            End If
                        End If
                End Select
            Case "queriesOptionsGroup"
                Select Case tool.Key
                    Case "queriesExceptions"
                        Dim meTool As StateButtonTool = DirectCast(MainToolbarManager.Tools("queriesMe"), StateButtonTool)
                        ' Exceptions uses "ALL" rather than "NOTME" when "queriesMe" is unchecked,
                        ' so the dialog sees every user's queries.
                        Dim entityArgument As String = String.Empty
                        gsubAddArgument(entityArgument, "DISPLAYED_QUERY", gridProperties("queryId"))
                        Dim viewType As String
                        If meTool.Checked Then
                            viewType = "ME"
                        Else
                            viewType = "ALL"
                        End If
                        gsubAddArgument(entityArgument, "QUERY_USER", viewType)
                        Dim exceptionQueryDialog As String = DrarovikEnv.Forms.LaunchVB6FormDirect("FRMMADM017", entityArgument)
                        Dim empQuery As String = gfncGetArgument(exceptionQueryDialog, "EMP_QUERY")
                        Dim checkQuery As String = gfncGetArgument(exceptionQueryDialog, "CHECK_QUERY")
                        ' If the dialog returns without both an employee query and a check query,
                        ' the current grid is left untouched.
                        If empQuery = String.Empty OrElse checkQuery = String.Empty Then
                            Exit Sub
                        End If
                        Dim xmlParameters As String = DrarovikEnv.Xml.QueryException(empQuery, checkQuery, gfncGetArgument(exceptionQueryDialog, "DISPLAY_CHECK_QUERY"))
                        ' The exception result has no primary key. Removing it makes View Record
                        ' and Edit Record refuse, and makes the HR card fall back only to an
                        ' EMP_ID column.
                        gridProperties.Remove("primaryKey")
                        PopulateGrid(localGrid, gridProperties("entity"), gfncGetArgument(xmlParameters, "XML_DATA"))
                        ' The suffix is added only once, so running exceptions repeatedly does not
                        ' stack " - Exceptions" on the caption.
                        If Not localGrid.Text.EndsWith("- Exceptions") Then
                            localGrid.Text += " - Exceptions"
                        End If
                    Case "queriesOptions"
                        Dim meTool As StateButtonTool = DirectCast(MainToolbarManager.Tools("queriesMe"), StateButtonTool)
                        ' RETURN_ARG is read before and after the options form. The explorer bar
                        ' is reloaded and the returned query is selected and run only if the value
                        ' changed to something non-empty and the "Me" filter is on.
                        Dim currentQuery As String = gGetParameter(DrarovikEnv.UserId, "VAR", "RETURN_ARG", "", "")
                        Dim entityArgument As String = String.Empty
                        If Not gridProperties Is Nothing Then
                            gsubAddArgument(entityArgument, "CODE_ID", gridProperties("queryId"))
                        End If
                        DrarovikEnv.Forms.LaunchVB6Form("FRMMADM001", {entityArgument})
                        Dim newQuery As String = gGetParameter(DrarovikEnv.UserId, "VAR", "RETURN_ARG", "", "")
                        If meTool.Checked AndAlso newQuery <> String.Empty AndAlso currentQuery <> newQuery Then
                            PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(MainToolbarManager.Ribbon.SelectedTab.Tag.ToString, GetQueryType))
                            SetActiveQueryInExplorerBar(newQuery, True)
                        End If
                    Case "queriesExports"
                        ' The export dialog gets the grid's current contents as CSV together with
                        ' the active query's key and text. It is disposed straight after its modal
                        ' ShowDialog returns.
                        Dim exportString As String = CType(CreateCSVExportFromGrid(localGrid), String)
                        Dim exportForm As New frmQueryExportList
                        exportForm.GetArguments(queriesExplorerBar.ActiveItem.Key, _
                            queriesExplorerBar.ActiveItem.Text, _
                            exportString, _
                            DrarovikEnv.Xml)
                        exportForm.ShowDialog()
                        exportForm.Dispose()
                End Select
            Case "queriesDetailsGroup"
                Select Case tool.Key
                    Case "queriesHRCard"
                        Dim EmpId As String = String.Empty
                        ' The employee id comes from an EMP_ID column when the grid has one.
                        ' Otherwise it is looked up from the query's employee summary fields using
                        ' the active row's primary-key value.
                        If localGrid.ActiveRow.Cells.Exists("EMP_ID") Then
                            EmpId = localGrid.ActiveRow.GetCellValue("EMP_ID")
                        ElseIf gridProperties.ContainsKey("primaryKey") Then
                            EmpId = gfncGetArgument(DrarovikEnv.Xml.EmployeeSummaryFieldList(gridProperties("queryId"), localGrid.ActiveRow.GetCellValue(localGrid.Tag("primaryKey")), "EMP_ID"), "EMP_ID")
                        End If
                        If EmpId = String.Empty Then
                            MsgBox("No employee could be determined." & vbNewLine & "Is the employee reference included in the query?", MsgBoxStyle.Exclamation, "Employee Details")
                            Exit Sub
                        End If
                        DrarovikEnv.Forms.LaunchVB6Form("frmEADM004", {EmpId})
                    Case "queriesViewRecord"
                        Dim entityCode As String = gridProperties("entity")
                        Dim formName As String = DrarovikEnv.Xml.GetFormName(entityCode)
                        ' Viewing needs both a form registered for the grid's entity and a primary
                        ' key to pass. Without either, the user gets a message instead.
                        If formName = String.Empty OrElse Not gridProperties.ContainsKey("primaryKey") Then
                            MsgBox("No record could be determined.", MsgBoxStyle.Exclamation, "Record Details")
                            Exit Sub
                        End If
                        DrarovikEnv.Forms.LaunchVB6Form(formName, {"E", localGrid.ActiveRow.GetCellValue(gridProperties("primaryKey"))})
                    Case "queriesEditRecord"
                        Dim entityCode As String = gridProperties("entity")
                        Dim formName As String = DrarovikEnv.Xml.GetFormName(entityCode)
                        If formName = String.Empty OrElse Not gridProperties.ContainsKey("primaryKey") Then
                            MsgBox("No record could be determined.", MsgBoxStyle.Exclamation, "Record Details")
                            Exit Sub
                        End If
                        ' Editing launches the form in "A" mode, where viewing used "E". It first
                        ' checks form access, and the grid is reloaded afterwards to show any
                        ' changes.
                        If gfncAccessToForm("GarraRia.frmGrid." & entityCode & ".." & formName & ".A", "M", "BBL", "A", "") Then
                            DrarovikEnv.Forms.LaunchVB6Form(formName, {"A", localGrid.ActiveRow.GetCellValue(gridProperties("primaryKey"))})
                            ReloadGrid(localGrid)
                        End If
                    Case "queriesPrintCrystal"
                        ' The report file name is built from the trimmed query key: a key of " Q12
                        ' " gives the report "Q12.RPT".
                        gfncQueryReport(Trim(queriesExplorerBar.ActiveItem.Key), Trim(queriesExplorerBar.ActiveItem.Key) & ".RPT")
                        ReloadGrid(localGrid)
                End Select
            Case "queriesFilterGroup"
                Select Case tool.Key
                    Case "queriesAdvOptions"
                        ' Any exception from launching the advanced options form is reported as
                        ' "no query selected", which covers a null ActiveItem.
                        Try
                            DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAdvancedQueryOptions", Nothing, Nothing, "A", DrarovikEnv.UserId, queriesExplorerBar.ActiveItem.Key)
                            ReloadGrid(localGrid)
                        Catch ex As Exception
                            gsubError("No query selected - Please select a query", True)
                        End Try
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Maps the query combo box's caption to a one-letter query type code: for example, "Self
    ''' Service" gives "V". A null combo value makes ToString throw, which is treated as "User".
    ''' Both that case and any unrecognised caption give "Q".
    ''' </summary>
    Private Function GetQueryType() As String
        Dim QueryType As String = Nothing
        Dim tmpString As String
        Try
            tmpString = QueryComboBox.Value.ToString
        Catch ex As Exception
            tmpString = "User"
        End Try
        If tmpString = "User" Then
            QueryType = "Q"
        ElseIf tmpString = "Application Functions" Then
            QueryType = "F"
        ElseIf tmpString = "User Def. SQL" Then
            QueryType = "U"
        ElseIf tmpString = "Self Service" Then
            QueryType = "V"
        ElseIf tmpString = "Authorised User" Then
            QueryType = "X"
        ElseIf tmpString = "User Groups" Then
            QueryType = "W"
        Else
            QueryType = "Q"
        End If
        Return QueryType
    End Function

    ''' <summary>
    ''' Callback from the docked search form. It takes the chosen query id, disposes the form, and
    ''' then selects and runs that query if one was chosen.
    ''' </summary>
    Private Sub queriesSearchCB(obj As Object)
        Dim queriesSearchForm As frmQueriesSearch = obj
        Dim queryId As String = queriesSearchForm.QueryId
        queriesSearchForm.Dispose()
        If queryId <> String.Empty Then
            SetActiveQueryInExplorerBar(queryId, True)
        End If
    End Sub

    Private Sub CreateNewQuery(ByVal queryType As String)
        ' NEW_QUERY is cleared before the editor is launched, so a leftover id from an earlier run
        ' is not mistaken for a newly created query.
        gSetParameter(DrarovikEnv.UserId, "VAR", "NEW_QUERY", String.Empty)
        DrarovikEnv.Forms.LaunchVB6Form("frmMADM002", {String.Empty, queryType})
        Dim newQuery As String = gGetParameter(DrarovikEnv.UserId, "VAR", "NEW_QUERY", String.Empty, "")
        If newQuery <> String.Empty Then
            PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(MainToolbarManager.Ribbon.SelectedTab.Tag.ToString, GetQueryType))
            SetActiveQueryInExplorerBar(newQuery, True)
        End If
    End Sub

    ''' <summary>
    ''' Selects the explorer bar item whose key is queryId and brings its group into view. An empty
    ''' id or an unknown key does nothing. When performAction is True, a bar action is also
    ''' performed so the query is opened; the action code depends on the bar style.
    ''' </summary>
    Private Sub SetActiveQueryInExplorerBar(ByVal queryId As String, ByVal performAction As Boolean)
        If queryId <> String.Empty Then
            Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = queriesExplorerBar.GetItemByKey(queryId)
            If Not item Is Nothing Then
                item.Group.Visible = True
                ' The ExplorerBar style tracks its current group through Active, while the other
                ' styles use Selected.
                If queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.ExplorerBar Then
                    item.Group.Active = True
                Else
                    item.Group.Selected = True
                End If
                item.Active = True
                If performAction Then
                    If queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane OrElse queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.VisualStudio2005Toolbox Then
                        queriesExplorerBar.PerformAction(CType(56, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarAction))
                    Else
                        queriesExplorerBar.PerformAction(CType(28, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarAction))
                    End If
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Shared forwarder: passes the tool's SharedProps.Tag to Ribbon_ToolClick on the form returned
    ''' by RibbonForms.Peek.
    ''' </summary>
    Private Shared Sub FormToolClick(tool As ToolBase)
        RibbonForms.Peek.form.Ribbon_ToolClick(tool.SharedProps.Tag)
    End Sub

#Region "Diary Review"
    Private Sub DiaryReviewToolClick(tool As ToolBase)
        Select Case tool.OwningRibbonGroup.Key
            ' Every date-range tool except the custom date search sets whether the custom start
            ' and end pickers are enabled: only "diaryReviewCustom" enables them. All the diary
            ' grids are then reloaded for the new range.
            Case "diaryReviewDateRangeGroup"
                If tool.Key <> "diaryReviewCustomDateSearch" Then
                    SetDiaryCustomRange(tool.Key = "diaryReviewCustom")
                End If

                ReloadDashboardDiaryGrids()
            Case "diaryReviewReviewGroup"
                ' Review actions always act on the first grid in the tab's grid list and do
                ' nothing when that grid has no active row.
                Dim diaryGrid As UltraGrid = DirectCast(MainToolbarManager.Ribbon.Tabs("DiaryReview").Tag, List(Of UltraGrid))(0)
                If Not diaryGrid.ActiveRow Is Nothing Then
                    Dim entityId As String = diaryGrid.ActiveRow.GetCellValue("ENTITY_ID")
                    Dim formName As String = String.Empty
                    If entityId <> String.Empty Then
                        'look up form name for entity through JanewinTableDesc
                        'without this information
                        'this won't work correctly for pay masters and event master which are not Drarovik Windows elements
                        'also covers support of other entities
                        formName = gfncFormName(entityId, "VB")
                    End If
                    Select Case tool.Key
                        Case "diaryReviewDetails"
                            If formName <> String.Empty Then
                                DrarovikEnv.Forms.LaunchVB6Form(formName, {"A", diaryGrid.ActiveRow.GetCellValue("SEQ_ID")})
                            End If
                        Case "diaryReviewNotes"
                            If formName <> String.Empty Then
                                Dim seqId As String = diaryGrid.ActiveRow.GetCellValue("SEQ_ID")
                                Dim note As String = gfncGetDataItem(entityId, seqId, "NOTE_ID", "SEQ_ID")
                                ' When the diary entry has no note yet, a note id is obtained from
                                ' gfncNotes and written back to the entity's row for the current
                                ' variation and sequence. Single quotes are doubled inside the SQL
                                ' literals.
                                If note = String.Empty Then
                                    note = gfncNotes(note)
                                    gDataUpdate("update " & entityId & " set NOTE_ID = '" & Replace(note, "'", "''") & "' where VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' and SEQ_ID = '" & Replace(seqId, "'", "''") & "'", "")
                                End If
                                note = note.Trim
                                If note <> String.Empty Then
                                    DrarovikEnv.Forms.LaunchVB6Form("frmMADM010", {"A", note})
                                End If
                            End If
                        Case "diaryReviewReview"
                            ' PNLEMPMST entries may be reviewed even when no form name was found
                            ' for them. The grids are reloaded afterwards so the review is
                            ' reflected.
                            If formName <> String.Empty OrElse entityId = "PNLEMPMST" Then
                                DrarovikEnv.Forms.LaunchVB6Form("frmMADM011", {entityId, diaryGrid.ActiveRow.GetCellValue("SEQ_ID")})
                                ReloadDashboardDiaryGrids()
                            End If
                    End Select
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Turns the custom start and end date tools on or off together, setting both the ribbon
    ''' container's shared Enabled and the hosted DrarovikDate control's Enabled.
    ''' </summary>
    Private Sub SetDiaryCustomRange(ByVal enabled As Boolean)
        Dim diaryReviewDateRangeGroup As RibbonGroup = MainToolbarManager.Ribbon.Tabs("DiaryReview").Groups("diaryReviewDateRangeGroup")
        Dim startControlContainer As ControlContainerTool = DirectCast(diaryReviewDateRangeGroup.Tools("diaryReviewCustomStartDate"), ControlContainerTool)
        Dim endControlContainer As ControlContainerTool = DirectCast(diaryReviewDateRangeGroup.Tools("diaryReviewCustomEndDate"), ControlContainerTool)
        Dim startDrarovikDate As DrarovikDate = CType(startControlContainer.Control, DrarovikDate)
        Dim endDrarovikDate As DrarovikDate = CType(endControlContainer.Control, DrarovikDate)
        startControlContainer.SharedProps.Enabled = enabled
        startDrarovikDate.Enabled = enabled
        endControlContainer.SharedProps.Enabled = enabled
        endDrarovikDate.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Reloads every grid stored in the DiaryReview tab's Tag. Each grid is loaded before it is
    ''' sized and before its expired dates are highlighted, so those two steps work on the fresh
    ''' rows.
    ''' </summary>
    Private Sub ReloadDashboardDiaryGrids()
        Dim diaryReviewGrids As List(Of UltraGrid) = MainToolbarManager.Ribbon.Tabs("DiaryReview").Tag
        For Each diaryGrid As UltraGrid In diaryReviewGrids
            LoadDashboardDiaryData(diaryGrid)
            SizeDashboardGrid(diaryGrid)
            HighlightExpiredDashboardDiaryDates(diaryGrid)
        Next
    End Sub
#End Region

End Class
