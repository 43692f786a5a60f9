' Sets up the main window: Loadpage creates the shared DrarovikEnv that almost every later step
' reads, matches the ribbon to each module's enabled flag, prunes or rebuilds the Home tab,
' registers the three ribbon screens, and then loads preferences and the dashboard. Profile calls
' mark the end of each stage with a label, so the timings follow the order of the steps.
' LoadDashboardQuery builds one grid per dashboard query, and row activation in those grids sets
' dashboardEmpId and the employee-select tool. ProcessCmdKey handles F1 and the Ctrl+F8/F9/F10
' shortcuts, and FormClosed saves preferences and ends the application.
Option Explicit On
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HREnvFunctions
Imports GarraRia.SearchOrderingFunctions
Imports GarraRia.Modules
Imports System.Xml

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters: DrarovikEnv must exist before the caption, module list and
    ''' access checks read it, and empId must be set before SetFormCaption validates it.
    ''' </summary>
    Private Sub Loadpage()
        Profile("Start", True)
        DrarovikEnv = New DrarovikEnvironment
        Profile("Environment")
        ShowSchoolNameInBackground(lblSchoolNameFullScreen)
        lblSchoolNameFullScreen.Visible = True
        ' SetFormCaption may reset empId to empty if the id fails validation, so the value read
        ' here is not final until that call returns.
        empId = EMP_ID()
        Profile("EmpId")
        SetFormCaption()
        Profile("EmpId SetFormCaption")

        AutoWaitCursor.Cursor = Cursors.WaitCursor
        AutoWaitCursor.Delay = New Timespan(0, 0, 0, 0, 150)
        AutoWaitCursor.MainWindowHandle = Me.Handle
        AutoWaitCursor.Start()
        Profile("AutoWaitCursor")

        'Hide disabled modules from the company parameters
        moduleList = DrarovikEnv.ModuleList
        ' Only modules whose Id is also a tool key in MainToolbarManager are touched, and any
        ' other module is skipped. iDef mirrors IsEnabled as a DefaultableBoolean because the menu
        ' instance's Visible property takes that type, while SharedProps take a plain Boolean.
        For Each moduleListItem As Garraria.Modules.IDrarovikModule In moduleList.Values
            Dim currentModule As DrarovikModule = moduleListItem.BBL
            If (MainToolbarManager.Tools.Exists(currentModule.Id)) Then
                Dim iDef As DefaultableBoolean
                If currentModule.IsEnabled Then
                    iDef = DefaultableBoolean.True
                Else
                    iDef = DefaultableBoolean.False
                End If
                Dim tool As ToolBase = MainToolbarManager.Tools(currentModule.Id)
                tool.SharedProps.ToolTipTitle = currentModule.Name
                tool.SharedProps.Caption = currentModule.Name 'The bit that appears on the button
                tool.SharedProps.Enabled = currentModule.IsEnabled
                tool.SharedProps.Visible = currentModule.IsEnabled
                'Modules Menu Item
                MainToolbarManager.Ribbon.ApplicationMenu.ToolAreaLeft.Tools(currentModule.Id).InstanceProps.Visible = iDef
            End If
        Next

        isHESAOnly = Cache.Get("HESAONLY").Value

        'Hide the Bureau Tab, only used with Bureau
        MainToolbarManager.Ribbon.Tabs.Item("Modules").Groups.Item("modulesBureau").Visible = False
        ' In HESA-only mode, RemoveAt(0) runs four times because each removal shifts the remaining
        ' groups left, so the first four Home groups go. A new group is then inserted at position
        ' 0 holding the HESA and SYSTEM tools at large size.
        If isHESAOnly Then
            For i = 1 To 4
                MainToolbarManager.Ribbon.Tabs.Item("Home").Groups.RemoveAt(0)
            Next

            For Each tool In MainToolbarManager.Ribbon.ApplicationMenu.ToolAreaLeft.Tools
                Select Case tool.Key
                    ' An empty case leaves these three menu items as they are, so they are the
                    ' only application menu items still visible in this mode.
                    Case "HESA", "SYSTEM", "dashboardMenu"
                    Case Else
                        tool.InstanceProps.Visible = DefaultableBoolean.False
                End Select
            Next

            Dim hesaGroup As New RibbonGroup("HESA", String.Empty)
            MainToolbarManager.Ribbon.Tabs.Item("Home").Groups.Insert(0, hesaGroup)
            hesaGroup.Tools.AddTool("HESA").InstanceProps.PreferredSizeOnRibbon = RibbonToolSize.Large
            hesaGroup.Tools.AddTool("SYSTEM").InstanceProps.PreferredSizeOnRibbon = RibbonToolSize.Large
        Else
            ' Walks the Home groups left (a reload finds some already removed) from last to first
            ' so that RemoveAt(i) never shifts a group that has not yet been checked.
            For i = MainToolbarManager.Ribbon.Tabs.Item("Home").Groups.Count - 1 To 0 Step -1
                ' A group is removed only if none of its tools has SharedProps.Visible set, and a
                ' group with no tools is removed too. For example, with groups A (all tools
                ' hidden) and B (one visible), i=1 keeps B and i=0 removes A.
                Dim remove = True
                For Each tool In MainToolbarManager.Ribbon.Tabs.Item("Home").Groups(i).Tools
                    If tool.SharedProps.Visible = True Then
                        remove = False
                        Exit For
                    End If
                Next

                If remove Then MainToolbarManager.Ribbon.Tabs.Item("Home").Groups.RemoveAt(i)
            Next
        End If

        'HRRecord
        MainToolbarManager.Ribbon.Tabs("HRRecord").Visible = DrarovikEnv.ModuleList("HRRecord").BBL.IsEnabled
        ' The result is stored in a field because DashboardItemGrid_AfterRowActivate also checks
        ' it before enabling employee selection.
        hasAccessToEmployeeSearch = gfncAccessToForm("PNLF0038", "C", "PNL", "", DrarovikEnv.UserId)
        With MainToolbarManager
            .Tools("hrRecordEmployeeSearch").SharedProps.Enabled = hasAccessToEmployeeSearch
            .Tools("hrRecordEmployeeFilter").SharedProps.Enabled = hasAccessToEmployeeSearch
            .Tools("hrRecordShowEmployeeGrid").SharedProps.Enabled = hasAccessToEmployeeSearch
        End With
        Profile("Modules")

        'Setup ribbonScreenFactory
        ribbonScreenFactory = New Dictionary(Of String, RibbonScreen)
        ' Each ribbon screen receives the shared environment, the toolbar manager and its own
        ' explorer bar, grid and host panel. The dictionary keys are the same strings as the
        ' ribbon tab keys used in this method.
        mModulesRibbon = New ModulesRibbon(DrarovikEnv, MainToolbarManager, modulesExplorerBar, modulesGrid, ModuleSplitContainer.Panel2)
        ribbonScreenFactory.Add("Modules", mModulesRibbon)
        'Setup HRRecordGridToolbar
        mHRRecordRibbon = New HRRecordRibbon(DrarovikEnv, MainToolbarManager, hrRecordExplorerBar, hrRecordGrid, HRRecordGridSplitContainer.Panel1)
        ribbonScreenFactory.Add("HRRecord", mHRRecordRibbon)
        hrRecordUDFToolStrip.Renderer = New GarraRia.OverrideControls.ToolStripNoBorder
        hrRecordUDFToolStrip.Items.Add(hrRecordUDFSave)
        AddHandler GridRowSelected, AddressOf HRRecordGridRowSelected
        'Setup QueriesGridToolbar
        mQueriesRibbon = New QueriesRibbon(DrarovikEnv, MainToolbarManager, queriesExplorerBar, queriesGrid, QueriesSplitContainer.Panel2)
        ribbonScreenFactory.Add("Queries", mQueriesRibbon)

        'Agresso Project - Set Combo box, Advanced query options, HR Search
        If USER_TYPE() = UserType.Pay_Hr_Personnel Then
            ' Groups(6) and its tools 0 and 1 are taken by position, so the combo box and
            ' advanced-options tool depend on the designer order of the Queries tab.
            QueryComboBox = MainToolbarManager.Ribbon.Tabs("Queries").Groups(6).Tools(0)
            AdvQueryOptions = MainToolbarManager.Ribbon.Tabs("Queries").Groups(6).Tools(1)
            HRRecFilterSearch = MainToolbarManager.Ribbon.Tabs("HRRecord").Groups("hrRecordGridGroup").Tools("HRRecFilterSearch")
            QRecFilterSearch = MainToolbarManager.Ribbon.Tabs("Queries").Groups("queriesGridGroup").Tools("QRecFilterSearch")
            MRecFilterSearch = MainToolbarManager.Ribbon.Tabs("Modules").Groups("modulesGridGroup").Tools("MRecFilterSearch")

            HRRecFilterSearch.SharedProps.Enabled = False
            QRecFilterSearch.SharedProps.Enabled = False
            MRecFilterSearch.SharedProps.Enabled = False

            AdvQueryOptions.CustomizedCaption = "Adv. Options"
            AdvQueryOptions.CustomizedImage = My.Resources.options
            AdvQueryOptions.SharedProps.Enabled = False

            Const USER_HRPER As String = "User"
            Const USER_FUNCTIONS As String = "Application Functions"
            Const USER_SQL As String = "User Def. SQL"
            Const SELF_SERVICE As String = "Self Service"
            Const AUTHORISED_USER As String = "Authorised User"
            Const USER_GROUPS As String = "User Groups"

            'Rebuild value list
            Dim li1 As New ValueListItem
            Dim li2 As New ValueListItem
            Dim li3 As New ValueListItem
            Dim li4 As New ValueListItem
            Dim li5 As New ValueListItem
            Dim li6 As New ValueListItem

            li1.DisplayText = USER_HRPER
            li2.DisplayText = USER_FUNCTIONS
            li3.DisplayText = USER_SQL
            li4.DisplayText = SELF_SERVICE
            li5.DisplayText = AUTHORISED_USER
            li6.DisplayText = USER_GROUPS

            QueryValueList.ValueListItems.Add(li1)
            QueryValueList.ValueListItems.Add(li2)
            ' The list ends up with five or six items: li3 is added only for custom SQL creators.
            ' The user type is already Pay_Hr_Personnel in this branch, so li4 to li6 are added
            ' every time.
            If (CurrentUserSettings.CustomSQLCreator) Then QueryValueList.ValueListItems.Add(li3)
            If (USER_TYPE() = UserType.Pay_Hr_Personnel) Then
                QueryValueList.ValueListItems.Add(li4)
                QueryValueList.ValueListItems.Add(li5)
                QueryValueList.ValueListItems.Add(li6)
            End If

            'QueryComboBox
            QueryComboBox.ValueList = QueryValueList
            QueryComboBox.ValueList.SelectedIndex = 0
            QueryComboBox.DropDownStyle = DropDownStyle.Default
            QueryComboBox.AutoComplete = True
            QueryComboBox.Value = USER_HRPER
            ' The handler is attached only after the initial value is set, so that assignment does
            ' not reach QueryComboBox_ValueChanged.
            AddHandler QueryComboBox.ToolValueChanged, AddressOf QueryComboBox_ValueChanged

        End If

        'Setup PrintCrystal Button for Queries and HRRecord screens
        PrintCrystal = MainToolbarManager.Ribbon.Tabs("Queries").Groups(5).Tools(3)
        ' Like the query combo, this tool is found by position (group 5, tool 3 of the Queries
        ' tab). It starts disabled.
        PrintCrystal.CustomizedCaption = "Report Formats"
        PrintCrystal.CustomizedImage = My.Resources.print
        PrintCrystal.SharedProps.Enabled = False
        Profile("RibbonScreenFactory")

        FixSplitContainersMinSize()
        ' userPrefs must exist before SetLayoutPreferences, SetPreferences and
        ' DashBoardItem_ExpandorCollapse, because each of these reads it.
        userPrefs = New Preferences(DrarovikEnv.UserId)
        SetLayoutPreferences()
        SetPreferences()
        Profile("Preferences")

        'Setup Dashboard
        dashboardItems = New Dictionary(Of String, UltraExplorerBarGroup)
        ' dashboardItems is created fresh just before LoadDashboard, so each load starts from an
        ' empty dictionary.
        LoadDashboard()
        Profile("Dashboard")
        dashboard0.CreationFilter = New ExplorerBarMoveExpansionIndicatorFilter
        dashboard1.CreationFilter = New ExplorerBarMoveExpansionIndicatorFilter
        modulesExplorerBar.CreationFilter = New ExplorerBarHideQuickCustomizeButtonFilter
        hrRecordExplorerBar.CreationFilter = New ExplorerBarHideQuickCustomizeButtonFilter
        hrRecordUDFGroups.CreationFilter = New ExplorerBarMoveExpansionIndicatorFilter


        ' An empty EMPIDGEN parameter is taken as the company's first use: the user is told, and
        ' frmPADM001 is launched before payroll parameters are loaded.
        If gGetParameter("UK", "PNL", "EMPIDGEN") = String.Empty Then
            gsubMessage("Please review the definition for this company, as it is the first time it has been used.", "Drarovik HR", MsgBoxStyle.OkOnly)
            gsubLaunch("frmPADM001")
        End If

        gsubPayrollParameters()

        'Set handlers for adding and removing forms
        AddHandler RibbonForms.FormAddedEvent, AddressOf RibbonFormAdded
        AddHandler RibbonForms.FormRemovedEvent, AddressOf RibbonFormRemoved

        If Not GetReportURL() = String.Empty Then
            ' The SSRS report tool's visibility is changed only when a report URL exists. It is
            ' shown only if the SSRSRPTBDR parameter is non-empty; otherwise the designer setting
            ' stays.
            MainToolbarManager.Tools("queriesNewSSRSReport").SharedProps.Visible = Not (gGetParameterViaNoteId("UK", "ADM", "SSRSRPTBDR") = String.Empty)
        End If

        'Set enabled state of workflow button
        MainToolbarManager.Tools("hrRecordWorkflow").SharedProps.Enabled = gfncWorkFlow()
    End Sub

    ''' <summary>
    ''' Closing this form saves preferences, marks the user as logged out and then exits the whole
    ''' application, not just this window.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SavePreferences()
        DotNetFunctions.gsubMarkUserLoggedInStatus(False)
        Application.Exit()
    End Sub

    Private Sub FixSplitContainersMinSize()
        'There appears to be a bug in .NET whereby if the SplitContainer is nested inside other containers and given a MinSize,
        'once a form is expanded beyond the normal screen size, the controls are vis-a-vis resized.  If instead a MinSize of
        'zero is set and a MinSize programmatically added the size, it works as expected (I imagine there is an overridden method
        'somewhere that doesn't get hit if the MinSize is set in the designer.)
        With ModuleSplitContainer
            ' The same 25-pixel minimum is applied to both panels of all four split containers.
            .Panel2MinSize = 25
            .Panel1MinSize = 25
        End With
        With HRRecordSplitContainer
            .Panel2MinSize = 25
            .Panel1MinSize = 25
        End With
        With HRRecordGridSplitContainer
            .Panel2MinSize = 25
            .Panel1MinSize = 25
        End With
        With QueriesSplitContainer
            .Panel2MinSize = 25
            .Panel1MinSize = 25
        End With
    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.InheritanceDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Returning True marks the key as handled, so the base class never sees it. F1 passes the
        ' active tool's key to the help call, or an empty string when no tool is active.
        If (keyData = Keys.F1) Then
            If Not MainToolbarManager.ActiveTool Is Nothing Then
                gsubDisplayHelp(MainToolbarManager.ActiveTool.Key)
            Else
                gsubDisplayHelp(String.Empty)
            End If
            Return True
        ElseIf (keyData = (Keys.Control Or Keys.F8)) Then
            DrarovikEnv.Forms.LaunchVB6Form("frmEADM012")
            Return True
        ElseIf (keyData = (Keys.Control Or Keys.F9)) Then
            ' The notification dialog is filled from ErrorList and shown modally. ResetNotif runs
            ' only after the dialog closes, and the form is then disposed.
            Dim notifForm As New NotifDisplay
            gsubSetFormIcon(notifForm)
            notifForm.GetArguments(ErrorList)
            notifForm.Visible = False
            notifForm.ShowDialog()
            ResetNotif()
            notifForm.Dispose()
            Return True
        ElseIf (keyData = (Keys.Control Or Keys.F10)) Then
            Dim emailSettingsForm As System.Windows.Forms.Form = New GarraRia.frmEmailSettings
            gsubSetFormIcon(emailSettingsForm)
            emailSettingsForm.ShowDialog()
            emailSettingsForm.Dispose()
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If

    End Function

    ''' <summary>
    ''' The caption ends up as "Company - UserName (UserId) - Catalyst (Max) - employee part",
    ''' because the later assignment replaces the earlier text. For example, with 500 allowed
    ''' employees and a valid employee whose PAY_CAT_ID is " M ", the caption ends "Catalyst (500) -
    ''' summary - M" after Trim. An empty or invalid empId clears empId and appends "No employee
    ''' selected".
    ''' </summary>
    Private Sub SetFormCaption()
        Text = gfncGetApplicationCaption()
        Text = Text & " - " & DrarovikEnv.OrganisationName & " (" & DrarovikEnv.MaxAllowedEmployees & ")"
        Text = "Catalyst" & " (" & DrarovikEnv.MaxAllowedEmployees & ")"
        If empId <> String.Empty AndAlso gfncValidateEMP_ID(empId, , DrarovikEnv.UserId, , , True) Then
            Dim s As String = EMPLOYEE_SUMMARY(empId)
            If gfncAccessToField("PNLEMPMST.PAY_CAT_ID") Then
                Dim temp As String = gfncGetDataItem("PNLEMPMST", empId, "PAY_CAT_ID")
                If temp <> String.Empty Then
                    s = s & " - " & Trim(temp)
                End If
            End If
            Text = Text & " - " & s
        Else
            empId = String.Empty
            Text = Text & " - " & "No employee selected"
        End If
        Text = DrarovikEnv.CompanyName & " - " & USER_NAME(USER_ID()) & " (" & USER_ID() & ") - " & Text
    End Sub

    Private Sub DashBoardItem_ExpandorCollapse(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs)
        ' The group's Tag is used as the key into userPrefs.DashboardItems, so each dashboard
        ' group's Tag must match a key held there.
        userPrefs.DashboardItems(e.Group.Tag).Expand = e.Group.Expanded
    End Sub

    Private Sub DashboardItemGrid_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs)
        ' The Static flag lives once per form instance, not per grid, so only the very first
        ' AfterRowActivate across all dashboard grids is swallowed. That call clears the active
        ' row; every later activation is processed normally.
        Static suppressChange As Boolean = True
        Dim grid = CType(sender, UltraGrid)

        If suppressChange Then
            ' turn off the flag and clear the active row
            suppressChange = False
            grid.ActiveRow = Nothing
            Exit Sub
        End If

        With grid.ActiveRow
            ' Group-by rows change nothing. The employee-select tool is enabled only when the row
            ' has an EMP_ID cell and the user has search access. dashboardEmpId keeps its previous
            ' value when the tool is disabled.
            If Not .IsGroupByRow Then
                ' Update side bar functions on emp selection.  Mainly to enable employee summary button...
                If .Cells.Exists("EMP_ID") AndAlso hasAccessToEmployeeSearch Then
                    dashboardEmpId = RTrim(.GetCellValue("EMP_ID"))
                    MainToolbarManager.Ribbon.SelectedTab.Groups("homeDashboardGroup").Tools("homeEmployeeSelect").SharedProps.Enabled = True
                Else
                    MainToolbarManager.Ribbon.SelectedTab.Groups("homeDashboardGroup").Tools("homeEmployeeSelect").SharedProps.Enabled = False
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The query is looked up by id. Its QUERYNAME becomes the group caption under the kpi key, and
    ''' QUERYENTITY plus XML_DATA fill the grid. The grid is added to the container before the group
    ''' is bound to it, and the new group is returned for the caller to keep.
    ''' </summary>
    Private Function LoadDashboardQuery(ByVal explorerBar As UltraExplorerBar, ByVal container As Control, ByVal kpi As String, ByVal queryId As String) As UltraExplorerBarGroup
        Dim queryXML As String = DrarovikEnv.Xml.QueryById(queryId)
        Dim grid As New UltraGrid
        container.Controls.Add(grid)
        Dim group As UltraExplorerBarGroup = explorerBar.Groups.Add(kpi, gfncGetArgument(queryXML, "QUERYNAME"))
        group.Container = container
        With grid
            .SuspendLayout()
            .BeginUpdate()
            StyleDashboardGrid(grid)
            PopulateGrid(grid, gfncGetArgument(queryXML, "QUERYENTITY"), gfncGetArgument(queryXML, "XML_DATA"))
            ' The active row is cleared after population, so no employee appears selected when the
            ' dashboard first shows.
            .ActiveRow = Nothing
            SizeDashboardGrid(grid)
            .EndUpdate()
            .ResumeLayout()
        End With
        ' Event handlers are attached only after the grid is filled and sized, so activations
        ' during population do not reach DashboardItemGrid_AfterRowActivate or the mouse handlers.
        AddHandler grid.AfterRowActivate, AddressOf DashboardItemGrid_AfterRowActivate
        AddHandler grid.MouseDown, AddressOf Grid_MouseDown
        AddHandler grid.MouseMove, AddressOf Grid_MouseMove
        AddHandler grid.MouseUp, AddressOf Grid_MouseUp
        Return group
    End Function

End Class
