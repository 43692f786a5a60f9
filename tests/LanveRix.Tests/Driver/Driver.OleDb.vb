Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree

''' <summary>The desktop jobs that make System.Data.OleDb objects (stubs/System.Data.OleDb).</summary>
Partial Module Driver

    ''' <summary>The selected employee's summary in the desktop's title (EMPLOYEE_SUMMARY).</summary>
    Private Sub Caption()
        desktop.empId = "E100"
        Run(desktop, "SetFormCaption")
        Result("caption", desktop.Text)
    End Sub

    ''' <summary>The employees linked to the selected one, either way round, in the linked employees menu.</summary>
    Private Sub LinkedEmployees()
        HRDataFunctions.gDataUpdate("delete from PNLEMPMSTX where VARIATION_ID = 'SELV' and EMP_ID = 'E101'")
        HRDataFunctions.gDataUpdate("insert into PNLEMPMSTX (VARIATION_ID, EMP_ID, LINKED_EMP_ID) values ('SELV', 'E101', 'E100')")
        desktop.empId = "E100"
        Run(desktop, "PopulateLinkedEmployees")
        Dim menu As PopupMenuTool = Member(desktop, "MainToolbarManager").Tools("hrRecordLinkedEmployeeMenu")
        Result("linked", menu.Tools(0).SharedProps.Caption)
        desktop.empId = "E101"
        Run(desktop, "PopulateLinkedEmployees")
        Result("back", menu.Tools(0).SharedProps.Caption)
        ' Linked both ways round, the other one is listed once.
        HRDataFunctions.gDataUpdate("insert into PNLEMPMSTX (VARIATION_ID, EMP_ID, LINKED_EMP_ID) values ('SELV', 'E100', 'E101')")
        Try
            Run(desktop, "PopulateLinkedEmployees")
            Result("both", menu.Tools.Count & " " & menu.Tools(0).SharedProps.Caption)
        Finally
            HRDataFunctions.gDataUpdate("delete from PNLEMPMSTX where VARIATION_ID = 'SELV' and EMP_ID = 'E100'")
        End Try
    End Sub

    ''' <summary>The open diary reminders due today in the dashboard's diary review.</summary>
    Private Sub DiaryReview()
        HRDataFunctions.gDataUpdate("delete from PNLEMPDAY where VARIATION_ID = 'SELV' and SEQ_ID = 901")
        HRDataFunctions.gDataUpdate("insert into PNLEMPDAY (VARIATION_ID, SEQ_ID, EMP_ID, DESCRIPTION, NW_DATE, ENTITY_ID, TYPE_ID, DIARY_TYPE_ID, STATUS_ID) values ('SELV', 901, 'E100', 'Probation review', CURDATE(), 'PNLEMPMST', 'T', 'D', 'O')")
        Dim prefs As LanveRix.Preferences = Member(desktop, "userPrefs")
        prefs.DashboardItems("KPI2") = New LanveRix.DashboardItem("KPI2", "SYSDIARY", True, True)
        Run(desktop, "LoadDashboard")
        Dim bar As UltraExplorerBar = Member(desktop, "dashboard0")
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = bar.Groups("KPI2").Container.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First()
        Result("rows", grid.Rows.Count)
        Result("reminder", grid.Rows(0).GetCellValue("KNOWNAS") & ": " & grid.Rows(0).GetCellValue("DESCRIPTION"))
        ' What the grid shows: its visible columns in order, and the first row's values as shown in them.
        Dim shown = CType(grid, DataGridView).Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Result("columns", String.Join(",", shown.Select(Function(c) c.HeaderText)))
        Result("shown", String.Join(",", shown.Select(Function(c) CType(grid, DataGridView).Rows(0).Cells(c.Index).FormattedValue)))
    End Sub

    ''' <summary>
    ''' A module tree leaves out the forms that the group's, user's or everyone's access rows deny
    ''' (read when the user's menu access names no one level).
    ''' </summary>
    Private Sub FormAccess()
        HRDataFunctions.gDataUpdate("delete from ADMFDAC where ACCESS_ID in ('ADMIN', 'EVERYONE') and ELEMENT_ID = 'M' and MODULE_ID = 'BBL'")
        HRDataFunctions.gDataUpdate("insert into ADMFDAC (ACCESS_ID, ELEMENT_ID, MODULE_ID, ITEM_ID, ACCESS_YN) values ('ADMIN', 'M', 'BBL', 'GarraRia.frmDataImportCheck', 'N'), ('EVERYONE', 'M', 'BBL', '.frmEADM012', 'N')")
        HRDataFunctions.gDataUpdate("update ADMUSER set MENU_ACCESS = '' where USER_ID = 'ADMIN'")
        Try
            ' The level and the rows are read once per desktop, as at its start after login.
            Cache.Remove("AccessType.ModuleAccess")
            SetMember(desktop, "mFormAccess", Activator.CreateInstance(Member(desktop, "mFormAccess").GetType(), True))
            Dim list As Dictionary(Of String, IDrarovikModule) = DrarovikModule.LoadModules("1")
            Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
            bar.Groups.Clear()
            Run(desktop, "PopulateExplorerBar", list("SYSTEM").BBL, bar)
            Dim tree As UltraTree = bar.Groups(0).Container.Controls(0)
            Result("dataImportCheck", FindNode(tree.Nodes, "GarraRia.frmDataImportCheck") IsNot Nothing)
            Result("recordLocks", FindNode(tree.Nodes, ".frmEADM012") IsNot Nothing)
        Finally
            HRDataFunctions.gDataUpdate("update ADMUSER set MENU_ACCESS = 'F' where USER_ID = 'ADMIN'")
            HRDataFunctions.gDataUpdate("delete from ADMFDAC where ACCESS_ID in ('ADMIN', 'EVERYONE') and ELEMENT_ID = 'M' and MODULE_ID = 'BBL'")
        End Try
    End Sub

    ''' <summary>
    ''' Save Grid on a query's grid in the Queries tab: the columns' order, widths and sorting (a header
    ''' clicked twice sorts descending) are stored in the query's ADMGRIDD rows, and a fresh grid loads
    ''' the query with them.
    ''' </summary>
    Private Sub GridSave()
        Dim ribbon As Object = Member(desktop, "MainToolbarManager").Ribbon
        ribbon.SelectedTab = ribbon.Tabs("Queries")
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "queriesGrid")
        grid.Tag = New Dictionary(Of String, String) From {{"queryId", "1001"}}
        Run(desktop, "LoadDataIntoGrid", grid)
        Dim columns As Infragistics.Win.UltraWinGrid.ColumnsCollection = grid.DisplayLayout.Bands(0).Columns
        columns("KNOWNAS").Header.VisiblePosition = 0
        columns("KNOWNAS").Width = 180
        ' EMP_ID sorted descending by two clicks on its header.
        ClickHeader(grid, "EMP_ID")
        ClickHeader(grid, "EMP_ID")
        Try
            Result("message", OnDialog(Sub() Run(desktop, "GridToolClick", "queriesGridSave", grid)))
            Result("saved", Sql("select GROUP_CONCAT(CONCAT(ITEM_ID, ' ', COLUMN_POSITION, ' ', COLUMN_WIDTH, ' ', COLUMN_SORTING) ORDER BY COLUMN_POSITION) from ADMGRIDD where CODE_ID = '1001'"))
            Dim fresh As New Infragistics.Win.UltraWinGrid.UltraGrid With {.Tag = New Dictionary(Of String, String) From {{"queryId", "1001"}}}
            Run(desktop, "LoadDataIntoGrid", fresh)
            Result("loaded", String.Join(",", fresh.DisplayLayout.Bands(0).Columns.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridColumn).Where(Function(c) Not c.Hidden).
                OrderBy(Function(c) c.Header.VisiblePosition).Select(Function(c) c.Key & " " & c.Width & " " & c.SortIndicator.ToString())))
            Result("rows", Listed("EMP_ID", fresh))
        Finally
            HRDataFunctions.gDataUpdate("UPDATE ADMGRIDD SET COLUMN_POSITION = CASE ITEM_ID WHEN 'PNLEMPMST.EMP_ID' THEN 1 WHEN 'PNLEMPMST.KNOWNAS' THEN 2 ELSE 3 END, COLUMN_WIDTH = NULL, COLUMN_SORTING = NULL, COLUMN_GROUPING = NULL WHERE CODE_ID = '1001'")
        End Try
    End Sub

End Module
