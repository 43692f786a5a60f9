Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("", -1)
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim OptionSet1 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("diaryReviewDateRange")
        Dim OptionSet2 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("queriesUsers")
        Dim OptionSet3 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("DisplayCategories")
        Dim OptionSet4 As Infragistics.Win.UltraWinToolbars.OptionSet = New Infragistics.Win.UltraWinToolbars.OptionSet("hrRecordOptions")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangePassword")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("ChangeSchool")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Exit")
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.hrRecordUDFToolStrip = New System.Windows.Forms.ToolStrip()
        Me.tabKPI = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.lblSchoolNameFullScreen = New System.Windows.Forms.Label()
        Me.kpiLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.dashboard1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.dashboard0 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tabModules = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ModuleSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.modulesExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblSchoolNameModules = New System.Windows.Forms.Label()
        Me.modulesGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblmodulesGrid = New System.Windows.Forms.Label()
        Me.tabHRRecords = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.HRRecordSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.hrRecordExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.HRRecordGridSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.hrRecordGridUDFsContainer = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lblSchoolNameHRRecord = New System.Windows.Forms.Label()
        Me.hrRecordGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblhrRecordGrid = New System.Windows.Forms.Label()
        Me.hrRecordUDFGroups = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.empCard = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.tabQueries = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.QueriesSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.queriesExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.lblSchoolNameQueries = New System.Windows.Forms.Label()
        Me.queriesGrid = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.lblqueriesGrid = New System.Windows.Forms.Label()
        Me.Form1_Fill_Panel = New System.Windows.Forms.Panel()
        Me.mainTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.MainToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.desktopModuleImages = New System.Windows.Forms.ImageList(Me.components)
        Me.hrRecordUDFSave = New System.Windows.Forms.ToolStripButton()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.tabKPI.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.kpiLayout.SuspendLayout()
        CType(Me.dashboard1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dashboard0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabModules.SuspendLayout()
        CType(Me.ModuleSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModuleSplitContainer.Panel1.SuspendLayout()
        Me.ModuleSplitContainer.Panel2.SuspendLayout()
        Me.ModuleSplitContainer.SuspendLayout()
        CType(Me.modulesExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.modulesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHRRecords.SuspendLayout()
        CType(Me.HRRecordSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HRRecordSplitContainer.Panel1.SuspendLayout()
        Me.HRRecordSplitContainer.Panel2.SuspendLayout()
        Me.HRRecordSplitContainer.SuspendLayout()
        CType(Me.hrRecordExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HRRecordGridSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HRRecordGridSplitContainer.Panel1.SuspendLayout()
        Me.HRRecordGridSplitContainer.Panel2.SuspendLayout()
        Me.HRRecordGridSplitContainer.SuspendLayout()
        CType(Me.hrRecordGridUDFsContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hrRecordGridUDFsContainer.Panel1.SuspendLayout()
        Me.hrRecordGridUDFsContainer.Panel2.SuspendLayout()
        Me.hrRecordGridUDFsContainer.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.hrRecordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.hrRecordUDFGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hrRecordUDFGroups.SuspendLayout()
        CType(Me.empCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQueries.SuspendLayout()
        CType(Me.QueriesSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.QueriesSplitContainer.Panel1.SuspendLayout()
        Me.QueriesSplitContainer.Panel2.SuspendLayout()
        Me.QueriesSplitContainer.SuspendLayout()
        CType(Me.queriesExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.queriesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Form1_Fill_Panel.SuspendLayout()
        CType(Me.mainTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainTabControl.SuspendLayout()
        CType(Me.MainToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.hrRecordUDFToolStrip)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 49)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(412, 55)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        '
        'hrRecordUDFToolStrip
        '
        Me.hrRecordUDFToolStrip.BackColor = System.Drawing.Color.White
        Me.hrRecordUDFToolStrip.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.hrRecordUDFToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.hrRecordUDFToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.hrRecordUDFToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.hrRecordUDFToolStrip.Name = "hrRecordUDFToolStrip"
        Me.hrRecordUDFToolStrip.Size = New System.Drawing.Size(412, 25)
        Me.hrRecordUDFToolStrip.TabIndex = 2
        Me.hrRecordUDFToolStrip.Text = "ToolStrip1"
        Me.hrRecordUDFToolStrip.Visible = False
        '
        'tabKPI
        '
        Me.tabKPI.Controls.Add(Me.SplitContainer4)
        Me.tabKPI.Location = New System.Drawing.Point(0, 0)
        Me.tabKPI.Name = "tabKPI"
        Me.tabKPI.Size = New System.Drawing.Size(917, 419)
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblSchoolNameFullScreen)
        Me.SplitContainer4.Panel2.Controls.Add(Me.kpiLayout)
        Me.SplitContainer4.Size = New System.Drawing.Size(917, 419)
        Me.SplitContainer4.SplitterDistance = 25
        Me.SplitContainer4.TabIndex = 1
        '
        'lblSchoolNameFullScreen
        '
        Me.lblSchoolNameFullScreen.AutoSize = True
        Me.lblSchoolNameFullScreen.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSchoolNameFullScreen.Location = New System.Drawing.Point(0, 0)
        Me.lblSchoolNameFullScreen.Name = "lblSchoolNameFullScreen"
        Me.lblSchoolNameFullScreen.Size = New System.Drawing.Size(94, 13)
        Me.lblSchoolNameFullScreen.TabIndex = 1
        Me.lblSchoolNameFullScreen.Text = "School Name Here"
        '
        'kpiLayout
        '
        Me.kpiLayout.ColumnCount = 2
        Me.kpiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.kpiLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.kpiLayout.Controls.Add(Me.dashboard1, 0, 0)
        Me.kpiLayout.Controls.Add(Me.dashboard0, 0, 0)
        Me.kpiLayout.Controls.Add(Me.Label1, 0, 1)
        Me.kpiLayout.Controls.Add(Me.Label2, 0, 1)
        Me.kpiLayout.Controls.Add(Me.Label4, 0, 2)
        Me.kpiLayout.Controls.Add(Me.Label5, 0, 2)
        Me.kpiLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.kpiLayout.Location = New System.Drawing.Point(0, 0)
        Me.kpiLayout.Name = "kpiLayout"
        Me.kpiLayout.RowCount = 3
        Me.kpiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.kpiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.kpiLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.kpiLayout.Size = New System.Drawing.Size(917, 390)
        Me.kpiLayout.TabIndex = 0
        '
        'dashboard1
        '
        Me.dashboard1.AnimationEnabled = False
        Me.dashboard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dashboard1.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard1.GroupSettings.AllowItemDrop = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard1.GroupSettings.AllowItemUncheck = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard1.GroupSettings.BorderStyleItemArea = Infragistics.Win.UIElementBorderStyle.None
        Me.dashboard1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.dashboard1.GroupSpacing = 5
        Me.dashboard1.Location = New System.Drawing.Point(459, 1)
        Me.dashboard1.Margin = New System.Windows.Forms.Padding(1)
        Me.dashboard1.Name = "dashboard1"
        Me.dashboard1.Size = New System.Drawing.Size(457, 348)
        Me.dashboard1.TabIndex = 1
        '
        'dashboard0
        '
        Me.dashboard0.AnimationEnabled = False
        Me.dashboard0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dashboard0.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard0.GroupSettings.AllowItemDrop = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard0.GroupSettings.AllowItemUncheck = Infragistics.Win.DefaultableBoolean.[False]
        Me.dashboard0.GroupSettings.BorderStyleItemArea = Infragistics.Win.UIElementBorderStyle.None
        Me.dashboard0.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.dashboard0.GroupSpacing = 5
        Me.dashboard0.Location = New System.Drawing.Point(1, 1)
        Me.dashboard0.Margin = New System.Windows.Forms.Padding(1)
        Me.dashboard0.Name = "dashboard0"
        Me.dashboard0.Size = New System.Drawing.Size(456, 348)
        Me.dashboard0.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(461, 350)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 2000
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 350)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(461, 370)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 370)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 13)
        Me.Label5.TabIndex = 5
        '
        'tabModules
        '
        Me.tabModules.Controls.Add(Me.ModuleSplitContainer)
        Me.tabModules.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabModules.Name = "tabModules"
        Me.tabModules.Size = New System.Drawing.Size(917, 419)
        '
        'ModuleSplitContainer
        '
        Me.ModuleSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ModuleSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.ModuleSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.ModuleSplitContainer.Name = "ModuleSplitContainer"
        Me.ModuleSplitContainer.Panel1.Controls.Add(Me.modulesExplorerBar)
        Me.ModuleSplitContainer.Panel1MinSize = 0
        Me.ModuleSplitContainer.Panel2.Controls.Add(Me.SplitContainer2)
        Me.ModuleSplitContainer.Panel2.Controls.Add(Me.lblmodulesGrid)
        Me.ModuleSplitContainer.Panel2MinSize = 0
        Me.ModuleSplitContainer.Size = New System.Drawing.Size(917, 419)
        Me.ModuleSplitContainer.SplitterWidth = 2
        Me.ModuleSplitContainer.TabIndex = 0
        '
        'modulesExplorerBar
        '
        Me.modulesExplorerBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.modulesExplorerBar.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.modulesExplorerBar.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.modulesExplorerBar.Location = New System.Drawing.Point(0, 0)
        Me.modulesExplorerBar.Name = "modulesExplorerBar"
        Me.modulesExplorerBar.NavigationCurrentGroupAreaHeaderVisible = False
        Me.modulesExplorerBar.NavigationOverflowButtonAreaVisible = False
        Me.modulesExplorerBar.ShowDefaultContextMenu = False
        Me.modulesExplorerBar.Size = New System.Drawing.Size(50, 419)
        Me.modulesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane
        Me.modulesExplorerBar.TabIndex = 1
        Me.modulesExplorerBar.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2007
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblSchoolNameModules)
        Me.SplitContainer2.Panel2.Controls.Add(Me.modulesGrid)
        Me.SplitContainer2.Size = New System.Drawing.Size(865, 397)
        Me.SplitContainer2.SplitterDistance = 25
        Me.SplitContainer2.TabIndex = 7
        '
        'lblSchoolNameModules
        '
        Me.lblSchoolNameModules.AutoSize = True
        Me.lblSchoolNameModules.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSchoolNameModules.Location = New System.Drawing.Point(0, 0)
        Me.lblSchoolNameModules.Name = "lblSchoolNameModules"
        Me.lblSchoolNameModules.Size = New System.Drawing.Size(67, 13)
        Me.lblSchoolNameModules.TabIndex = 6
        Me.lblSchoolNameModules.Text = "Modules grid"
        '
        'modulesGrid
        '
        Me.modulesGrid.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.modulesGrid.DisplayLayout.GroupByBox.Hidden = True
        Me.modulesGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.modulesGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.modulesGrid.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[True]
        Me.modulesGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.modulesGrid.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.modulesGrid.DisplayLayout.Override.CardAreaAppearance = Appearance1
        Me.modulesGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.modulesGrid.DisplayLayout.Override.CellPadding = 3
        Me.modulesGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance2.BorderColor = System.Drawing.Color.LightGray
        Appearance2.TextVAlignAsString = "Middle"
        Me.modulesGrid.DisplayLayout.Override.RowAppearance = Appearance2
        Me.modulesGrid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.modulesGrid.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.modulesGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.modulesGrid.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.modulesGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.modulesGrid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.modulesGrid.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.modulesGrid.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.modulesGrid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.modulesGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.modulesGrid.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.modulesGrid.Location = New System.Drawing.Point(0, 0)
        Me.modulesGrid.Name = "modulesGrid"
        Me.modulesGrid.Size = New System.Drawing.Size(865, 368)
        Me.modulesGrid.SyncWithCurrencyManager = False
        Me.modulesGrid.TabIndex = 3
        '
        'lblmodulesGrid
        '
        Me.lblmodulesGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblmodulesGrid.Location = New System.Drawing.Point(0, 397)
        Me.lblmodulesGrid.Name = "lblmodulesGrid"
        Me.lblmodulesGrid.Size = New System.Drawing.Size(865, 22)
        Me.lblmodulesGrid.TabIndex = 5
        Me.lblmodulesGrid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblmodulesGrid.Visible = False
        '
        'tabHRRecords
        '
        Me.tabHRRecords.Controls.Add(Me.HRRecordSplitContainer)
        Me.tabHRRecords.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabHRRecords.Name = "tabHRRecords"
        Me.tabHRRecords.Size = New System.Drawing.Size(917, 419)
        '
        'HRRecordSplitContainer
        '
        Me.HRRecordSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HRRecordSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.HRRecordSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.HRRecordSplitContainer.Name = "HRRecordSplitContainer"
        Me.HRRecordSplitContainer.Panel1.Controls.Add(Me.hrRecordExplorerBar)
        Me.HRRecordSplitContainer.Panel1MinSize = 0
        Me.HRRecordSplitContainer.Panel2.Controls.Add(Me.HRRecordGridSplitContainer)
        Me.HRRecordSplitContainer.Panel2MinSize = 0
        Me.HRRecordSplitContainer.Size = New System.Drawing.Size(917, 419)
        Me.HRRecordSplitContainer.SplitterDistance = 250
        Me.HRRecordSplitContainer.SplitterWidth = 2
        Me.HRRecordSplitContainer.TabIndex = 0
        '
        'hrRecordExplorerBar
        '
        Me.hrRecordExplorerBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hrRecordExplorerBar.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.FromArgb(169, 193, 222)
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.hrRecordExplorerBar.GroupSettings.AppearancesSmall.SelectedHeaderAppearance = Appearance3
        Me.hrRecordExplorerBar.GroupSettings.HeaderVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.hrRecordExplorerBar.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.hrRecordExplorerBar.Location = New System.Drawing.Point(0, 0)
        Me.hrRecordExplorerBar.Name = "hrRecordExplorerBar"
        Me.hrRecordExplorerBar.NavigationOverflowButtonAreaVisible = False
        Me.hrRecordExplorerBar.ShowDefaultContextMenu = False
        Me.hrRecordExplorerBar.Size = New System.Drawing.Size(250, 419)
        Me.hrRecordExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane
        Me.hrRecordExplorerBar.TabIndex = 0
        Me.hrRecordExplorerBar.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2007
        '
        'HRRecordGridSplitContainer
        '
        Me.HRRecordGridSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HRRecordGridSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.HRRecordGridSplitContainer.Name = "HRRecordGridSplitContainer"
        Me.HRRecordGridSplitContainer.Panel1.Controls.Add(Me.hrRecordGridUDFsContainer)
        Me.HRRecordGridSplitContainer.Panel1MinSize = 0
        Me.HRRecordGridSplitContainer.Panel2.Controls.Add(Me.empCard)
        Me.HRRecordGridSplitContainer.Panel2MinSize = 0
        Me.HRRecordGridSplitContainer.Size = New System.Drawing.Size(665, 419)
        Me.HRRecordGridSplitContainer.SplitterDistance = 460
        Me.HRRecordGridSplitContainer.SplitterWidth = 2
        Me.HRRecordGridSplitContainer.TabIndex = 5
        '
        'hrRecordGridUDFsContainer
        '
        Me.hrRecordGridUDFsContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hrRecordGridUDFsContainer.Location = New System.Drawing.Point(0, 0)
        Me.hrRecordGridUDFsContainer.Name = "hrRecordGridUDFsContainer"
        Me.hrRecordGridUDFsContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.hrRecordGridUDFsContainer.Panel1.Controls.Add(Me.SplitContainer1)
        Me.hrRecordGridUDFsContainer.Panel1.Controls.Add(Me.lblhrRecordGrid)
        Me.hrRecordGridUDFsContainer.Panel2.Controls.Add(Me.hrRecordUDFGroups)
        Me.hrRecordGridUDFsContainer.Panel2Collapsed = True
        Me.hrRecordGridUDFsContainer.Size = New System.Drawing.Size(460, 419)
        Me.hrRecordGridUDFsContainer.SplitterDistance = 179
        Me.hrRecordGridUDFsContainer.SplitterWidth = 2
        Me.hrRecordGridUDFsContainer.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSchoolNameHRRecord)
        Me.SplitContainer1.Panel2.Controls.Add(Me.hrRecordGrid)
        Me.SplitContainer1.Size = New System.Drawing.Size(460, 397)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 8
        '
        'lblSchoolNameHRRecord
        '
        Me.lblSchoolNameHRRecord.AutoSize = True
        Me.lblSchoolNameHRRecord.Location = New System.Drawing.Point(3, 0)
        Me.lblSchoolNameHRRecord.Name = "lblSchoolNameHRRecord"
        Me.lblSchoolNameHRRecord.Size = New System.Drawing.Size(76, 13)
        Me.lblSchoolNameHRRecord.TabIndex = 6
        Me.lblSchoolNameHRRecord.Text = "HR record grid"
        '
        'hrRecordGrid
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Me.hrRecordGrid.DisplayLayout.Appearance = Appearance4
        Me.hrRecordGrid.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.hrRecordGrid.DisplayLayout.GroupByBox.Hidden = True
        Me.hrRecordGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.hrRecordGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.hrRecordGrid.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[True]
        Me.hrRecordGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.hrRecordGrid.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
        Me.hrRecordGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.hrRecordGrid.DisplayLayout.Override.CellPadding = 3
        Me.hrRecordGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.hrRecordGrid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.hrRecordGrid.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.hrRecordGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.hrRecordGrid.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.hrRecordGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.hrRecordGrid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.hrRecordGrid.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.hrRecordGrid.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.hrRecordGrid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.hrRecordGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hrRecordGrid.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.hrRecordGrid.Location = New System.Drawing.Point(0, 0)
        Me.hrRecordGrid.Name = "hrRecordGrid"
        Me.hrRecordGrid.Size = New System.Drawing.Size(460, 368)
        Me.hrRecordGrid.SyncWithCurrencyManager = False
        Me.hrRecordGrid.TabIndex = 2
        '
        'lblhrRecordGrid
        '
        Me.lblhrRecordGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblhrRecordGrid.Location = New System.Drawing.Point(0, 397)
        Me.lblhrRecordGrid.Name = "lblhrRecordGrid"
        Me.lblhrRecordGrid.Size = New System.Drawing.Size(460, 22)
        Me.lblhrRecordGrid.TabIndex = 5
        Me.lblhrRecordGrid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblhrRecordGrid.Visible = False
        '
        'hrRecordUDFGroups
        '
        Me.hrRecordUDFGroups.AnimationEnabled = False
        Me.hrRecordUDFGroups.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.hrRecordUDFGroups.Dock = System.Windows.Forms.DockStyle.Fill
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 55
        UltraExplorerBarGroup1.Text = "Options"
        Me.hrRecordUDFGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1})
        Me.hrRecordUDFGroups.GroupSettings.BorderStyleItemArea = Infragistics.Win.UIElementBorderStyle.None
        Me.hrRecordUDFGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.hrRecordUDFGroups.Location = New System.Drawing.Point(0, 0)
        Me.hrRecordUDFGroups.Name = "hrRecordUDFGroups"
        Me.hrRecordUDFGroups.Size = New System.Drawing.Size(150, 46)
        Me.hrRecordUDFGroups.TabIndex = 0
        '
        'empCard
        '
        UltraGridBand1.CardSettings.ShowCaption = False
        UltraGridBand1.CardView = True
        Me.empCard.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.empCard.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.empCard.DisplayLayout.GroupByBox.Hidden = True
        Me.empCard.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.empCard.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.empCard.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None
        Me.empCard.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.empCard.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.empCard.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.empCard.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.empCard.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.empCard.DisplayLayout.Override.BorderStyleCardArea = Infragistics.Win.UIElementBorderStyle.None
        Me.empCard.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
        Me.empCard.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
        Me.empCard.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.empCard.DisplayLayout.Override.MaxSelectedCells = 0
        Me.empCard.DisplayLayout.Override.MaxSelectedRows = 0
        Me.empCard.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.empCard.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.empCard.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.empCard.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.empCard.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.empCard.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.None
        Me.empCard.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.empCard.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.empCard.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.empCard.Dock = System.Windows.Forms.DockStyle.Fill
        Me.empCard.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.empCard.Location = New System.Drawing.Point(0, 0)
        Me.empCard.Name = "empCard"
        Me.empCard.Size = New System.Drawing.Size(203, 419)
        Me.empCard.SyncWithCurrencyManager = False
        Me.empCard.TabIndex = 0
        Me.empCard.Text = "Summary"
        '
        'tabQueries
        '
        Me.tabQueries.Controls.Add(Me.QueriesSplitContainer)
        Me.tabQueries.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabQueries.Name = "tabQueries"
        Me.tabQueries.Size = New System.Drawing.Size(917, 419)
        '
        'QueriesSplitContainer
        '
        Me.QueriesSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QueriesSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.QueriesSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.QueriesSplitContainer.Name = "QueriesSplitContainer"
        Me.QueriesSplitContainer.Panel1.Controls.Add(Me.queriesExplorerBar)
        Me.QueriesSplitContainer.Panel1MinSize = 0
        Me.QueriesSplitContainer.Panel2.Controls.Add(Me.SplitContainer3)
        Me.QueriesSplitContainer.Panel2.Controls.Add(Me.lblqueriesGrid)
        Me.QueriesSplitContainer.Panel2MinSize = 0
        Me.QueriesSplitContainer.Size = New System.Drawing.Size(917, 419)
        Me.QueriesSplitContainer.SplitterWidth = 2
        Me.QueriesSplitContainer.TabIndex = 0
        '
        'queriesExplorerBar
        '
        Appearance5.BackColor = System.Drawing.Color.White
        Appearance5.BackColor2 = System.Drawing.Color.White
        Appearance5.BorderColor = System.Drawing.Color.FromArgb(225, 225, 225)
        Appearance5.BorderColor2 = System.Drawing.Color.FromArgb(225, 225, 225)
        Me.queriesExplorerBar.Appearance = Appearance5
        Me.queriesExplorerBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.queriesExplorerBar.GroupSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Me.queriesExplorerBar.ItemSettings.AllowEdit = Infragistics.Win.DefaultableBoolean.[False]
        Appearance6.Image = My.Resources.Resources.report
        Me.queriesExplorerBar.ItemSettings.AppearancesSmall.Appearance = Appearance6
        Me.queriesExplorerBar.ItemSettings.HotTrackBorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.queriesExplorerBar.ItemSettings.HotTrackStyle = Infragistics.Win.UltraWinExplorerBar.ItemHotTrackStyle.HighlightEntireItem
        Me.queriesExplorerBar.Location = New System.Drawing.Point(0, 0)
        Me.queriesExplorerBar.Name = "queriesExplorerBar"
        Me.queriesExplorerBar.NavigationCurrentGroupAreaHeaderVisible = False
        Appearance7.BackColor = System.Drawing.Color.White
        Appearance7.BackColor2 = System.Drawing.Color.White
        Appearance7.BorderColor = System.Drawing.Color.FromArgb(225, 225, 225)
        Appearance7.BorderColor2 = System.Drawing.Color.FromArgb(225, 225, 225)
        Me.queriesExplorerBar.NavigationOverflowButtonAreaAppearance = Appearance7
        Me.queriesExplorerBar.Size = New System.Drawing.Size(50, 419)
        Me.queriesExplorerBar.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.OutlookNavigationPane
        Me.queriesExplorerBar.TabIndex = 0
        Me.queriesExplorerBar.UseAppStyling = False
        Me.queriesExplorerBar.ViewStyle = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle.Office2007
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer3.Panel1.Controls.Add(Me.lblSchoolNameQueries)
        Me.SplitContainer3.Panel2.Controls.Add(Me.queriesGrid)
        Me.SplitContainer3.Size = New System.Drawing.Size(865, 397)
        Me.SplitContainer3.SplitterDistance = 25
        Me.SplitContainer3.TabIndex = 6
        '
        'lblSchoolNameQueries
        '
        Me.lblSchoolNameQueries.AutoSize = True
        Me.lblSchoolNameQueries.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSchoolNameQueries.Location = New System.Drawing.Point(0, 0)
        Me.lblSchoolNameQueries.Name = "lblSchoolNameQueries"
        Me.lblSchoolNameQueries.Size = New System.Drawing.Size(63, 13)
        Me.lblSchoolNameQueries.TabIndex = 5
        Me.lblSchoolNameQueries.Text = "QueriesGrid"
        '
        'queriesGrid
        '
        Me.queriesGrid.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.queriesGrid.DisplayLayout.GroupByBox.Hidden = True
        Me.queriesGrid.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.queriesGrid.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.queriesGrid.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[True]
        Me.queriesGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.queriesGrid.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
        Me.queriesGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.queriesGrid.DisplayLayout.Override.CellPadding = 3
        Me.queriesGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.queriesGrid.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.queriesGrid.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.queriesGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.queriesGrid.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.queriesGrid.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.queriesGrid.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.None
        Me.queriesGrid.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.queriesGrid.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.queriesGrid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.queriesGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.queriesGrid.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.queriesGrid.Location = New System.Drawing.Point(0, 0)
        Me.queriesGrid.Name = "queriesGrid"
        Me.queriesGrid.Size = New System.Drawing.Size(865, 368)
        Me.queriesGrid.SyncWithCurrencyManager = False
        Me.queriesGrid.TabIndex = 3
        '
        'lblqueriesGrid
        '
        Me.lblqueriesGrid.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblqueriesGrid.Location = New System.Drawing.Point(0, 397)
        Me.lblqueriesGrid.Name = "lblqueriesGrid"
        Me.lblqueriesGrid.Size = New System.Drawing.Size(865, 22)
        Me.lblqueriesGrid.TabIndex = 4
        Me.lblqueriesGrid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblqueriesGrid.Visible = False
        '
        'Form1_Fill_Panel
        '
        Me.Form1_Fill_Panel.Controls.Add(Me.mainTabControl)
        Me.Form1_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.Form1_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Form1_Fill_Panel.Location = New System.Drawing.Point(4, 171)
        Me.Form1_Fill_Panel.Name = "Form1_Fill_Panel"
        Me.Form1_Fill_Panel.Size = New System.Drawing.Size(917, 419)
        Me.Form1_Fill_Panel.TabIndex = 0
        '
        'mainTabControl
        '
        Me.mainTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.mainTabControl.Controls.Add(Me.tabKPI)
        Me.mainTabControl.Controls.Add(Me.tabModules)
        Me.mainTabControl.Controls.Add(Me.tabHRRecords)
        Me.mainTabControl.Controls.Add(Me.tabQueries)
        Me.mainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainTabControl.Location = New System.Drawing.Point(0, 0)
        Me.mainTabControl.Name = "mainTabControl"
        Me.mainTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.mainTabControl.Size = New System.Drawing.Size(917, 419)
        Me.mainTabControl.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Wizard
        Me.mainTabControl.TabIndex = 0
        UltraTab1.Key = "tabDashboard"
        UltraTab1.TabPage = Me.tabKPI
        UltraTab1.Text = "tabDashboard"
        UltraTab2.Key = "tabModules"
        UltraTab2.TabPage = Me.tabModules
        UltraTab2.Text = "tabModules"
        UltraTab3.Key = "tabHRRecord"
        UltraTab3.TabPage = Me.tabHRRecords
        UltraTab3.Text = "tabHRRecord"
        UltraTab4.Key = "tabQueries"
        UltraTab4.TabPage = Me.tabQueries
        UltraTab4.Text = "tabQueries"
        Me.mainTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(917, 419)
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(191, 219, 255)
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmMain_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        Me._frmMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(921, 171)
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 419)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.MainToolbarManager
        '
        'MainToolbarManager
        '
        Me.MainToolbarManager.DesignerFlags = 1
        Me.MainToolbarManager.DockWithinContainer = Me
        Me.MainToolbarManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.MainToolbarManager.FormDisplayStyle = Infragistics.Win.UltraWinToolbars.FormDisplayStyle.RoundedSizable
        Me.MainToolbarManager.Office2007UICompatibility = False
        OptionSet1.AllowAllUp = False
        OptionSet2.AllowAllUp = False
        OptionSet3.AllowAllUp = False
        Me.MainToolbarManager.OptionSets.Add(OptionSet1)
        Me.MainToolbarManager.OptionSets.Add(OptionSet2)
        Me.MainToolbarManager.OptionSets.Add(OptionSet3)
        Me.MainToolbarManager.OptionSets.Add(OptionSet4)
        If GarraRia.HRGlobalVariables.CurrentUserSettings.MultipleSchools Then
            Me.MainToolbarManager.Ribbon.ApplicationMenu.FooterToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3})
        Else
            Me.MainToolbarManager.Ribbon.ApplicationMenu.FooterToolbar.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool3})
        End If
        InitializeComponentPart2()
        InitializeComponentPart3()
    End Sub

    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents hrRecordUDFToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents tabKPI As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblSchoolNameFullScreen As System.Windows.Forms.Label
    Friend WithEvents kpiLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dashboard1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents dashboard0 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tabModules As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ModuleSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents modulesExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblSchoolNameModules As System.Windows.Forms.Label
    Friend WithEvents modulesGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblmodulesGrid As System.Windows.Forms.Label
    Friend WithEvents tabHRRecords As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents HRRecordSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents hrRecordExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents HRRecordGridSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents hrRecordGridUDFsContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblSchoolNameHRRecord As System.Windows.Forms.Label
    Friend WithEvents hrRecordGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblhrRecordGrid As System.Windows.Forms.Label
    Friend WithEvents hrRecordUDFGroups As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents empCard As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents tabQueries As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents QueriesSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents queriesExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblSchoolNameQueries As System.Windows.Forms.Label
    Friend WithEvents queriesGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents lblqueriesGrid As System.Windows.Forms.Label
    Friend WithEvents Form1_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents mainTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents MainToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmMain_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents desktopModuleImages As System.Windows.Forms.ImageList
    Friend WithEvents hrRecordUDFSave As System.Windows.Forms.ToolStripButton

End Class
