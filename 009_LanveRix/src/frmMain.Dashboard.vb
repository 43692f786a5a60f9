Option Explicit On
Option Infer Off
Option Strict On

Imports Microsoft.Reporting.WinForms
Imports System.Net
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml
Imports System.Windows.Forms
Imports System.Drawing
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinExplorerBar
Imports GarraRia
Imports GarraRia.JSUtilities
Imports GarraRia.HRGlobalVariables
Imports LanveRix.GridFunctions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Dashboard - Setup "

#Region " Diary Review "
    Private Function LoadDashboardDiary(explorerBar As UltraExplorerBar, container As Control, kpi As String) As UltraExplorerBarGroup
        ' The kpi key is what RefreshDashboardItem uses to find this group again.
        Dim group As UltraExplorerBarGroup = explorerBar.Groups.Add(kpi, "Diary Review")
        group.Container = DirectCast(container, UltraExplorerBarContainerControl)

#Region " Create the grid "
        Dim gridDiary As New UltraGrid
        container.Controls.Add(gridDiary)

        ' Add the required columns and set the properties
        ' This is needed as we want to restrict the width of each column
        ' based on the entire grid.
        ' With the AutoFitStyle of the layout set to ResizeAllColumns,
        ' we can insure that all columns fit into the grid without forcing a horizontal scroll when all rows are visible
        Dim columns(2) As UltraGridColumn
        With gridDiary.DisplayLayout.Bands(0).Columns
            ' The order of the Add calls sets the display order: Name, Description, Due Date. The
            ' array index only decides which width block applies to each column.
            columns(1) = .Add("KNOWNAS", "Name")
            columns(0) = .Add("DESCRIPTION", "Description")
            columns(2) = .Add("NW_DATE", "Due Date")
        End With

        With columns(0)
            .DataType = GetType(String)
            ' With ResizeAllColumns these widths act as proportions (42:42:10) of the grid width,
            ' not as fixed pixels.
            .Width = 42
        End With
        With columns(1)
            .DataType = GetType(String)
            .Width = 42
        End With
        With columns(2)
            .DataType = GetType(Date)
            .Header.Appearance.TextHAlign = HAlign.Right
            .CellAppearance.TextHAlign = HAlign.Right
            .Width = 10
        End With

        ' No other columns need to be added for the diary review

        gridDiary.Dock = DockStyle.Fill
        gridDiary.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns

        With gridDiary
            .SuspendLayout()
            .BeginUpdate()

            ' Apply the diary review style
            StyleDashboardGrid(gridDiary)

            ' Load data for the diary review
            LoadDashboardDiaryData(gridDiary)

            ' We don't want default selection in the grid
            gridDiary.ActiveRow = Nothing

            ' Resize the datagrid based on how many rows were loaded.
            SizeDashboardGrid(gridDiary)

            .EndUpdate()
            .ResumeLayout()
        End With

        ' Runs after EndUpdate so that the rows loaded above are present to colour.
        HighlightExpiredDashboardDiaryDates(gridDiary)

        ' Dashboard items don't add to the ribbon tab directly
        ' So we will keep it referenced in a list and use that for other functions in the toolbar manager like,
        ' changing font size
        Dim diaryGrids As List(Of UltraGrid) = DirectCast(MainToolbarManager.Ribbon.Tabs("DiaryReview").Tag, List(Of UltraGrid))
        ' The Tag is cleared on every dashboard load, so the list is created by the first diary
        ' grid added after that load.
        If diaryGrids Is Nothing Then
            diaryGrids = New List(Of UltraGrid)
            MainToolbarManager.Ribbon.Tabs("DiaryReview").Tag = diaryGrids
        End If
        diaryGrids.Add(gridDiary)
#End Region

        Return group
    End Function

    Private Sub LoadDashboardDiaryData(grid As UltraGrid)
        ' The left join keeps reminders that have no matching employee record; their KNOWNAS is
        ' null.
        Dim query As String = "select SEQ_ID,KNOWNAS,DESCRIPTION,NW_DATE,rtrim(ENTITY_ID) as ENTITY_ID,TYPE_ID,DIARY_TYPE_ID " &
            "from pnlempday left join pnlempmst on pnlempmst.variation_id = pnlempday.variation_id and pnlempmst.emp_id = pnlempday.emp_id "
        Dim criteria As String = _
            "where pnlempday.diary_type_id = 'D' and pnlempday.status_id = 'O' and pnlempday.variation_id = '" & HRGlobalVariables.VARIATION_ID & "' " & _
            GetDiaryDateFilter()
        HRAccessFunctions.gsubAddSelection("PNLEMPMST", Me.DrarovikEnv.UserId, criteria)

        ' Sorting by due date puts the oldest, overdue reminders at the top.
        query += criteria & " order by NW_DATE"

        Dim cmd As New OleDb.OleDbCommand(query)
        Dim data As DataTable = DBOperations.Select(cmd)

        ' Try remember the currently selected row (e.g. user has single-clicked or used the keyboard to move down
        ' the grid).  We do this because the dashboard is refreshing itself every few minutes and we don't want to
        ' interrupt the user.
        Dim rowIndex As Integer = -1
        If grid.ActiveRow Is Nothing = False Then rowIndex = grid.ActiveRow.Index

        grid.DataSource = data

        ' Set some optional stuff
        With grid.DisplayLayout.Bands(0)
            ' These fields are returned by the query but stay out of view, so only the three added
            ' columns show. This is reapplied after every rebind.
            .Columns("SEQ_ID").Hidden = True
            .Columns("ENTITY_ID").Hidden = True
            .Columns("TYPE_ID").Hidden = True
            .Columns("DIARY_TYPE_ID").Hidden = True
        End With

        ' If we can, select the row again...
        If grid.Rows.Count > 0 AndAlso rowIndex > -1 Then
            ' Clamps to the last row when the reload returned fewer rows. For example, row 7 was
            ' active and only 5 rows came back, so row 4 is selected.
            If rowIndex > grid.Rows.Count - 1 Then rowIndex = grid.Rows.Count - 1
            grid.ActiveRow = grid.Rows(rowIndex)
        End If
    End Sub

    Private Function GetDiaryDateFilter() As String
        Dim result As String

        Dim key As String = MainToolbarManager.OptionSets("diaryReviewDateRange").SelectedTool.Key
        Select Case key
            Case "diaryReviewToday"
                result = " and pnlempday.nw_date = '" & Date.Now.ToString(DATE_FORMAT) & "'"

            Case "diaryReviewThisWeek"
                'The week starts on Monday and ends on Sunday
                Dim currentDay As Date = Date.Now
                ' Steps back to the Monday of the current week. DayOfWeek counts Sunday as 0, so
                ' (DayOfWeek + 6) Mod 7 gives the days since Monday: Wednesday (3) goes back 2
                ' days, Sunday (0) goes back 6, Monday goes back 0.
                currentDay = DateAdd(DateInterval.Day, -((currentDay.DayOfWeek + 6) Mod 7), currentDay)
                Dim endDay As Date = DateAdd(DateInterval.Day, 6, currentDay)
                result = " and (pnlempday.nw_date >= '" & currentDay.ToString(DATE_FORMAT) & "' and pnlempday.nw_date <= '" & endDay.ToString(DATE_FORMAT) & "')"

            Case "diaryReviewThisMonth"
                'Month start and end day
                Dim currentMonthFirstDay As Date = New Date(Date.Now.Year, Date.Now.Month, 1)
                ' DaysInMonth gives the true last day, for example 29 for February in a leap year.
                Dim currentMonthLastDay As Date = New Date(Date.Now.Year, Date.Now.Month, Date.DaysInMonth(Date.Now.Year, Date.Now.Month))
                result = " and (pnlempday.nw_date >= '" & currentMonthFirstDay.ToString(DATE_FORMAT) & "' and pnlempday.nw_date <= '" & currentMonthLastDay.ToString(DATE_FORMAT) & "')"

            Case "diaryReviewCustom"
                Dim customDateRange As RibbonGroup = MainToolbarManager.Ribbon.Tabs("DiaryReview").Groups("diaryReviewDateRangeGroup")
                Dim fromDate As DrarovikDate = DirectCast(DirectCast(customDateRange.Tools("diaryReviewCustomStartDate"), ControlContainerTool).Control, DrarovikDate)
                Dim toDate As DrarovikDate = DirectCast(DirectCast(customDateRange.Tools("diaryReviewCustomEndDate"), ControlContainerTool).Control, DrarovikDate)

                Dim hasFromDate As Boolean = fromDate.Value <> Nothing
                Dim hasToDate As Boolean = toDate.Value <> Nothing
                ' A missing bound leaves that side of the range open. With neither date set, no
                ' date filter is applied.
                If hasFromDate AndAlso hasToDate Then
                    result = " and (pnlempday.nw_date >= '" & fromDate.Value.ToString(DATE_FORMAT) & "' and pnlempday.nw_date <= '" & toDate.Value.ToString(DATE_FORMAT) & "')"
                Else
                    If hasFromDate Then
                        result = " and pnlempday.nw_date >= '" & fromDate.Value.ToString(DATE_FORMAT) & "'"
                    ElseIf hasToDate Then
                        result = " and pnlempday.nw_date <= '" & toDate.Value.ToString(DATE_FORMAT) & "'"
                    Else
                        result = String.Empty
                    End If
                End If

            ' Any other selected option means no date filter.
            Case Else
                result = String.Empty
        End Select

        Return result
    End Function

    Private Sub HighlightExpiredDashboardDiaryDates(grid As UltraGrid)
        Dim rowEnumerator As RowEnumerator = grid.Rows.GetEnumerator()
        While rowEnumerator.MoveNext()
            Dim row As UltraGridRow = rowEnumerator.Current
            Dim obj As Object = row.GetCellValue("NW_DATE")
            ' The comparison includes the time of day, so a date-only due date of today already
            ' counts as past once midnight has gone.
            If IsDBNull(obj) = False AndAlso CDate(obj) < Date.Now Then
                row.Appearance.ForeColor = Color.Red
            End If
        End While
    End Sub

    Private Sub StyleDashboardGrid(grid As UltraGrid)
        With grid
            .SuspendLayout()
            .BeginUpdate()
            ' SizeDashboardGrid later switches the grid to Horizontal when no column is grouped.
            .DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy

            ' Set standard set of properties for datagrid
            .SyncWithCurrencyManager = False
            With .DisplayLayout
                .Override.RowSelectors = DefaultableBoolean.False
                With .Override
                    .AllowUpdate = DefaultableBoolean.False
                    .AllowDelete = DefaultableBoolean.False
                    .AllowAddNew = AllowAddNew.No
                    .SelectTypeRow = SelectType.Extended
                    .SelectTypeCell = SelectType.None
                    .CellClickAction = CellClickAction.RowSelect
                    With .SelectedRowAppearance
                        .BackColor = userPrefs.Grid.BarColour
                        .ForeColor = Color.Black
                        .BorderAlpha = Alpha.Opaque
                    End With
                    With .ActiveRowAppearance
                        .BackColor = userPrefs.Grid.BarColour
                        .ForeColor = Color.Black
                        .BorderAlpha = Alpha.Opaque
                    End With
                End With
                .BorderStyle = UIElementBorderStyle.None
                If userPrefs.Grid.Lines = True Then
                    .Override.BorderStyleRow = UIElementBorderStyle.Solid
                    .Override.BorderStyleCell = UIElementBorderStyle.Solid
                Else
                    .Override.BorderStyleRow = UIElementBorderStyle.None
                    .Override.BorderStyleCell = UIElementBorderStyle.None
                End If
            End With
        End With
    End Sub

    Private Sub SizeDashboardGrid(grid As UltraGrid)
        If grid.Rows.Count <= 0 Then
            ' No rows, so keep the grid small
            grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Horizontal
            ' With no rows the grid is kept at 20 pixels and shown in the Horizontal view.
            SetDashboardGridSize(grid, 20)
        Else
            Dim height As Integer = 0
            Dim groupedByColumn As Boolean = False

            For Each column As UltraGridColumn In grid.DisplayLayout.Bands(0).SortedColumns
                If column.IsGroupByColumn Then
                    groupedByColumn = True
                    Exit For
                End If
            Next

            If groupedByColumn Then
                ' (42 - no idea why it is adding 42....but will keep it as it was in the past)
                height += 42
                For Each groupByRow As UltraGridGroupByRow In grid.Rows.GetRowEnumerator(GridRowType.GroupByRow, Nothing, Nothing)
                    ' Each group-by row adds its own height and is assumed to be as tall as each
                    ' of its child rows. For example, two groups of height 20 holding 3 rows and 1
                    ' row give 80 + 40 = 120, plus the 42 above.
                    height += groupByRow.Height + (groupByRow.Height * groupByRow.Rows.Count)
                Next

                grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            Else
                ' Header height plus the first row's height times the row count. For example, a 20
                ' header and 5 rows of 18 give 110. In either branch 25 is added afterwards and
                ' the total is capped at 1000.
                height += grid.DisplayLayout.Bands(0).Columns(0).Header.Height + (grid.Rows(0).Height * grid.Rows.Count)
                grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Horizontal
            End If

            ' A little extra blank room is needed
            height += 25

            ' Max height
            If height > 1000 Then height = 1000

            ' Set the size
            SetDashboardGridSize(grid, height)
        End If
    End Sub

    Private Sub SetDashboardGridSize(grid As UltraGrid, height As Integer)
        Dim newSize As New Size(grid.Width, height)
        ' The container is sized as well, since it sets the height of the group in the explorer
        ' bar.
        grid.Parent.Size = newSize
        grid.Size = newSize
        ' When the band is at least as wide as the grid, the grid is shrunk to 93.15% of the
        ' explorer bar's width. For example, a 400 wide bar gives 372.
        If grid.DisplayLayout.Bands(0).GetExtent >= grid.Width Then
            grid.Width = CInt(grid.Parent.Parent.Size.Width * 0.9315)
        End If
    End Sub
#End Region

#Region " SSRS Report "
    Private Function LoadDashboardSSRSReport(explorerBar As UltraExplorerBar, container As Control, kpi As String, queryId As String) As UltraExplorerBarGroup
        Dim viewer As New ReportViewer()
        container.Controls.Add(viewer)

        ' Uses the last path segment as the header, cut at its first dot, so "/Staff/Absence.rdl"
        ' becomes "Absence". With no slash, LastIndexOf returns -1 and the whole string is kept.
        Dim groupHeader As String = queryId.Substring(queryId.LastIndexOf("/") + 1)
        If groupHeader.Contains(".") Then groupHeader = groupHeader.Substring(0, groupHeader.IndexOf("."))
        Dim group As UltraExplorerBarGroup = explorerBar.Groups.Add(kpi, groupHeader)
        group.Container = DirectCast(container, UltraExplorerBarContainerControl)

        viewer.Dock = DockStyle.Fill
        viewer.BorderStyle = BorderStyle.None

        viewer.Reset()
        viewer.ProcessingMode = ProcessingMode.Remote

        With viewer.ServerReport
            .ReportServerUrl = New Uri(ReportFunctions.GetReportURL())
            ' The report server is called with the current Windows user's credentials.
            .ReportServerCredentials.NetworkCredentials = CredentialCache.DefaultCredentials
            .ReportPath = queryId
            .Refresh()
        End With

        viewer.RefreshReport()

        ' The report gets four times the container's original height.
        Dim size As New Size(container.Width, container.Height * 4)
        container.Size = size
        viewer.Size = size

        Return group
    End Function
#End Region

    Private Function LoadDashboardItem(kpi As String, queryId As String) As UltraExplorerBarGroup
        ' Items are dealt alternately between the two columns. LoadDashboard resets the counter
        ' first, so the first item always lands in dashboard0.
        Dim explorerBar As UltraExplorerBar = AlternateDashboardColumn()
        Dim group As UltraExplorerBarGroup
        With explorerBar
            .SuspendLayout()
            .BeginUpdate()

            ' Create the group.
            Dim container As New UltraExplorerBarContainerControl()
            explorerBar.Controls.Add(container)

            ' A numeric id is a saved query, "SYSDIARY" is the diary review, and any other value
            ' is treated as a report server path.
            If IsNumeric(queryId) Then
                group = LoadDashboardQuery(explorerBar, container, kpi, queryId)
            ElseIf queryId = "SYSDIARY" Then
                group = LoadDashboardDiary(explorerBar, container, kpi)
                MainToolbarManager.Ribbon.Tabs("DiaryReview").Visible = True
            Else
                group = LoadDashboardSSRSReport(explorerBar, container, kpi, queryId)
            End If

            .EndUpdate()
            .ResumeLayout()

            ' Event fires when the dashboard item is collapsed or expanded
            RemoveHandler .GroupCollapsed, AddressOf DashBoardItem_ExpandorCollapse
            RemoveHandler .GroupExpanded, AddressOf DashBoardItem_ExpandorCollapse
            AddHandler .GroupCollapsed, AddressOf DashBoardItem_ExpandorCollapse
            AddHandler .GroupExpanded, AddressOf DashBoardItem_ExpandorCollapse
        End With

        Return group
    End Function

    Private Sub LoadDashboard()
        With MainToolbarManager.EventManager
            ' Drop-down events stay off while the menu tools are cleared and rebuilt, and are
            ' turned back on at the end.
            .SetEnabled(ToolbarEventIds.DroppedDown, False)
        End With

        ' Resets the alternation without returning a column.
        AlternateDashboardColumn(True)
        dashboard0.Groups.Clear()
        dashboard1.Groups.Clear()

        ' We need to reset this tab with every dashboard refresh (as items might be removed from the dashboard)
        With MainToolbarManager.Ribbon.Tabs("DiaryReview")
            ' The tab is shown again only if a SYSDIARY item loads. Clearing the Tag makes the
            ' diary grid list start empty on each load.
            .Visible = False
            .Tag = Nothing
        End With

        ' Ensure the dashboardMenu is cleared for populating again below.
        Dim dashMenu As PopupMenuTool = DirectCast(MainToolbarManager.Tools("dashboardMenu"), PopupMenuTool)
        dashMenu.Tools.Clear()

        ' Load the dashboard items into the KPI's.
        Dim stateTb As StateButtonTool
        Dim groupItem As UltraExplorerBarGroup
        For Each dashboardItem As DashboardItem In userPrefs.DashboardItems.Values
            ' Create a state tool based on the dashboarditem record and add it to the toolbar manager if it doesn't exits, 
            ' then add the state tool to the dashMenu tool, then load the actual dashboardItem.
            '
            If MainToolbarManager.Tools.Exists(dashboardItem.Key) Then
                stateTb = DirectCast(MainToolbarManager.Tools(dashboardItem.Key), StateButtonTool)
                ' Indexer assignment replaces the group kept from the previous load instead of
                ' failing on the existing key.
                Me.dashboardItems(dashboardItem.Key) = LoadDashboardItem(dashboardItem.Key, dashboardItem.QueryId)
                groupItem = Me.dashboardItems(dashboardItem.Key)
            Else
                stateTb = New StateButtonTool(dashboardItem.Key)
                stateTb.SharedProps.DisplayStyle = ToolDisplayStyle.ImageOnlyOnToolbars
                stateTb.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.UseInheritedPopupToolbarDisplayStyle
                MainToolbarManager.Tools.Add(stateTb)
                groupItem = LoadDashboardItem(dashboardItem.Key, dashboardItem.QueryId)
                Me.dashboardItems.Add(dashboardItem.Key, groupItem)
            End If

            ' Pass the queryId to the state tool's Tag property, so that all its behaves like the dashboard item,
            ' then synch the checked setting of the state tool with the dashboard item's display setting.
            dashMenu.Tools.Add(stateTb)
            stateTb.Tag = dashboardItem.QueryId
            stateTb.Checked = dashboardItem.Display

            stateTb.SharedProps.Caption = groupItem.Text
            groupItem.Tag = dashboardItem.Key
            ' The group is hidden when its menu tool is unchecked, but it is still loaded.
            groupItem.Visible = stateTb.Checked

            ' Synch the expanded state of the dashboard item with the dashboardItem record.
            groupItem.Expanded = dashboardItem.Expand
        Next

        ' The menu is disabled when there are no dashboard items.
        dashMenu.SharedProps.Enabled = userPrefs.DashboardItems.Count > 0

        With MainToolbarManager.EventManager
            .SetEnabled(ToolbarEventIds.DroppedDown, True)
        End With
    End Sub

    Private Sub NotifyDashboard(queryId As String)
        ' Refresh any Dashboard KPI's requested by ID.
        For Each item As DashboardItem In userPrefs.DashboardItems.Values
            If item.QueryId = queryId Then
                ' Refresh the item.
                RefreshDashboardItem(item)
            End If
        Next
    End Sub

    Private Sub RefreshDashboardItem(item As DashboardItem)
        Dim kpi As UltraExplorerBarGroup
        ' An item may sit in either column because of the alternation. If it is in neither,
        ' nothing is refreshed.
        If dashboard0.Groups.Exists(item.Key) Then
            kpi = dashboard0.Groups(item.Key)
        ElseIf dashboard1.Groups.Exists(item.Key) Then
            kpi = dashboard1.Groups(item.Key)
        Else
            Exit Sub
        End If

        ' The container's first control must be an UltraGrid, since CType throws otherwise.
        With CType(kpi.Container.Controls(0), UltraGrid)
            Dim queryXml As String = DrarovikEnv.Xml.QueryById(item.QueryId)
            .SuspendLayout()
            .BeginUpdate()
            Dim queryEntity As String = HRGlobalFunctions.gfncGetArgument(queryXml, "QUERYENTITY")
            Dim queryData As String = HRGlobalFunctions.gfncGetArgument(queryXml, "XML_DATA")
            PopulateGrid(CType(kpi.Container.Controls(0), UltraGrid), queryEntity, queryData)
            ' Leaves no row selected after a refresh.
            .ActiveRow = Nothing
            SizeDashboardGrid(CType(kpi.Container.Controls(0), UltraGrid))
            .EndUpdate()
            .ResumeLayout()
        End With
    End Sub

    Private Function AlternateDashboardColumn(Optional reset As Boolean = False) As UltraExplorerBar
        ' Static keeps the value between calls, which is what makes successive calls alternate.
        Static index As Integer = 0
        If reset Then
            index = 0
            Return Nothing
        End If

        If index = 0 Then
            index = 1
            Return Me.dashboard0
        End If

        index = 0
        Return Me.dashboard1
    End Function
#End Region

    Private Sub ShowSchoolNameInBackground(lblRef As Label)
        lblSchoolNameFullScreen.Visible = False
        lblSchoolNameModules.Visible = False
        lblSchoolNameHRRecord.Visible = False
        lblSchoolNameQueries.Visible = False
        ' The label passed in becomes the only visible one of the four.
        lblRef.Visible = True

        Dim schoolName As String = ""
        ' Without an environment the label is shown with empty text.
        If DrarovikEnv IsNot Nothing Then schoolName = DrarovikEnv.CompanyName

        lblRef.Text = schoolName
        lblRef.AutoSize = True
        lblRef.BackColor = Color.Transparent
        lblRef.ForeColor = Color.FromArgb(40, 26, 57)
        lblRef.Font = New Font(New FontFamily("Tahoma"), 16.0F, FontStyle.Bold)
    End Sub

End Class
