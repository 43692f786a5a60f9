' Stand-in for the Infragistics.Win.UltraWinToolbars assembly: the toolbars manager and its
' ribbon, shown as a strip of tabs (each a ToolStrip of its groups' tools) docked at the top of
' the manager's DockWithinContainer, with the application menu and quick access tools above it.
Imports System.ComponentModel
Imports Infragistics.Shared
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum DockedPosition
        Top
        Bottom
        Left
        Right
        Floating
    End Enum

    Public Enum FormDisplayStyle
        [Default] = 0
        Standard
        RoundedSizable
        RoundedFixed
    End Enum

    Public Enum ToolbarStyle
        [Default] = 0
        Office2003
        Office2007
        Office2010
        Office2013
    End Enum

    Public Enum RibbonGroupLayoutAlignment
        [Default] = 0
        Near
        Far
    End Enum

    Public Enum RibbonGroupToolLayoutDirection
        [Default] = 0
        Vertical
        Horizontal
    End Enum

    ''' <summary>
    ''' The manager raises events only for ToolClick, ToolKeyUp and AfterRibbonTabSelected; the
    ''' other ids enable nothing here, unlike the library, which raises ToolValueChanged and
    ''' BeforeToolDropdown.
    ''' </summary>
    Public Enum ToolbarEventIds
        ToolClick
        ToolKeyUp
        ToolValueChanged
        AfterRibbonTabSelected
        DroppedDown
        BeforeToolDropdown
    End Enum

    Public Class EventManager
        Inherits Infragistics.Shared.EventManagerBase(Of ToolbarEventIds)
    End Class

    Public Class RibbonTabGroupSettings
        ''' <summary>
        ''' CanCollapse is only stored; groups never collapse in this stub, unlike the library.
        ''' </summary>
        Public Property CanCollapse As DefaultableBoolean
    End Class

    Public Class ToolbarSettings
        ''' <summary>
        ''' These flags are only stored: nothing here lets the user hide, float, dock or customize a
        ''' bar, so they restrict nothing, unlike the library.
        ''' </summary>
        Public Property AllowHiding As DefaultableBoolean
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowDockTop As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property AllowDockLeft As DefaultableBoolean
        Public Property AllowDockRight As DefaultableBoolean
        Public Property AllowCustomize As DefaultableBoolean
    End Class

    ' A bar of tools (quick access toolbar, tab item toolbar, menu footer).
    Public Class UltraToolbarBase
        Friend Manager As UltraToolbarsManager
        Public ReadOnly Property Tools As ToolsCollection

        Public Sub New()
            Tools = New ToolsCollection(Me)
        End Sub

        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return Tools
            End Get
        End Property
    End Class

    Public Class ApplicationMenuAreaBase
        Inherits UltraToolbarBase
    End Class

    Public Class ApplicationMenu
        Public ReadOnly Property ToolAreaLeft As New ApplicationMenuAreaBase
        Public ReadOnly Property FooterToolbar As New UltraToolbarBase
    End Class

    Public Class RibbonGroup
        Inherits OwnedSubObjectBase(Of RibbonTab)
        ''' <summary>
        ''' The caption is never drawn and the size and layout settings are only stored: a group
        ''' shows as its tools after a separator, where the library draws a captioned group.
        ''' </summary>
        Public Property Caption As String
        Public Property PreferredToolSize As RibbonToolSize
        Public Property LayoutAlignment As RibbonGroupLayoutAlignment
        Public Property LayoutDirection As RibbonGroupToolLayoutDirection
        Private mVisible As Boolean = True
        Public ReadOnly Property Tools As ToolsCollection

        Public Sub New(ByVal key As String)
            Me.Key = key
            Tools = New ToolsCollection(Me)
        End Sub

        Public Sub New(ByVal key As String, ByVal caption As String)
            Me.New(key)
            Me.Caption = caption
        End Sub

        Public ReadOnly Property Tab As RibbonTab
            Get
                Return Owner
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                UltraToolbarsManager.InvalidateOf(Owner)
            End Set
        End Property
    End Class

    Public Class RibbonGroupCollection
        Inherits OwnedSubObjectsCollectionBase(Of RibbonGroup, RibbonTab)

        Public Sub New(ByVal tab As RibbonTab)
            MyBase.New(tab)
        End Sub

        Public Overloads Function Add(ByVal key As String) As RibbonGroup
            Return Add(New RibbonGroup(key))
        End Function

        Protected Overrides Sub OnAdded(ByVal obj As RibbonGroup)
            MyBase.OnAdded(obj)
            UltraToolbarsManager.InvalidateOf(Owner)
        End Sub
    End Class

    Public Class RibbonTab
        Inherits OwnedSubObjectBase(Of Ribbon)
        Private mCaption As String
        Private mVisible As Boolean = True
        Public Property ContextualTabGroup As ContextualTabGroup
        Public ReadOnly Property GroupSettings As New RibbonTabGroupSettings
        Public ReadOnly Property Groups As RibbonGroupCollection
        Public ReadOnly Property UIElement As UIElement

        Public Sub New(ByVal key As String)
            Me.Key = key
            Groups = New RibbonGroupCollection(Me)
            UIElement = New TabElement(Me)
        End Sub

        ' Enabling or disabling the tab's element enables or disables its page.
        Private Class TabElement
            Inherits UIElement
            Private ReadOnly mTab As RibbonTab

            Public Sub New(ByVal tab As RibbonTab)
                mTab = tab
            End Sub

            Public Overrides Property Enabled As Boolean
                Get
                    Return MyBase.Enabled
                End Get
                Set(ByVal value As Boolean)
                    MyBase.Enabled = value
                    Dim m As UltraToolbarsManager = ToolBase.ManagerOf(mTab)
                    If m IsNot Nothing Then m.SyncTabs()
                End Set
            End Property
        End Class

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            UltraToolbarsManager.InvalidateOf(Me)
        End Sub

        ' Shown when it and its contextual group (if any) are visible.
        Friend ReadOnly Property Shown As Boolean
            Get
                Return Visible AndAlso (ContextualTabGroup Is Nothing OrElse ContextualTabGroup.Visible)
            End Get
        End Property
    End Class

    Public Class RibbonTabCollection
        Inherits OwnedSubObjectsCollectionBase(Of RibbonTab, Ribbon)

        Public Sub New(ByVal ribbon As Ribbon)
            MyBase.New(ribbon)
        End Sub

        Protected Overrides Sub OnAdded(ByVal obj As RibbonTab)
            MyBase.OnAdded(obj)
            UltraToolbarsManager.InvalidateOf(Owner)
        End Sub
    End Class

    Public Class ContextualTabGroup
        Inherits OwnedSubObjectBase(Of Ribbon)
        Private mVisible As Boolean = True
        ''' <summary>
        ''' The caption is never drawn; the library shows it above the group's tabs.
        ''' </summary>
        Public Property Caption As String

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                UltraToolbarsManager.InvalidateOf(Owner)
            End Set
        End Property
    End Class

    Public Class ContextualTabGroupCollection
        Inherits OwnedSubObjectsCollectionBase(Of ContextualTabGroup, Ribbon)

        Public Sub New(ByVal ribbon As Ribbon)
            MyBase.New(ribbon)
        End Sub
    End Class

    Public Class Ribbon
        Friend Manager As UltraToolbarsManager
        Private mSelectedTab As RibbonTab
        Private mVisible As Boolean
        Public ReadOnly Property Tabs As RibbonTabCollection
        Public ReadOnly Property ContextualTabGroups As ContextualTabGroupCollection
        Public ReadOnly Property ApplicationMenu As New ApplicationMenu
        Public ReadOnly Property QuickAccessToolbar As New UltraToolbarBase
        Public ReadOnly Property TabItemToolbar As New UltraToolbarBase

        Friend Sub New(ByVal manager As UltraToolbarsManager)
            Me.Manager = manager
            Tabs = New RibbonTabCollection(Me)
            ContextualTabGroups = New ContextualTabGroupCollection(Me)
            ApplicationMenu.ToolAreaLeft.Manager = manager
            ApplicationMenu.FooterToolbar.Manager = manager
            QuickAccessToolbar.Manager = manager
            TabItemToolbar.Manager = manager
        End Sub

        Public ReadOnly Property NonInheritedRibbonTabs As RibbonTabCollection
            Get
                Return Tabs
            End Get
        End Property

        Public ReadOnly Property NonInheritedContextualTabGroups As ContextualTabGroupCollection
            Get
                Return ContextualTabGroups
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Manager.Invalidate()
            End Set
        End Property

        ' Selecting a tab raises AfterRibbonTabSelected.
        Public Property SelectedTab As RibbonTab
            Get
                Return mSelectedTab
            End Get
            Set(ByVal value As RibbonTab)
                If mSelectedTab Is value Then Return
                mSelectedTab = value
                Manager.ShowSelectedTab()
                If value IsNot Nothing Then Manager.OnAfterRibbonTabSelected(New RibbonTabEventArgs(value))
            End Set
        End Property
    End Class

    Public Class RibbonTabEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As RibbonTab

        Public Sub New(ByVal tab As RibbonTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private mContainer As Control
        Private mHost As Panel
        Private mTabs As TabControl
        Private mMenuStrip As ToolStrip
        Private mInit As Integer
        Private mUpdate As Integer
        Private mBuilding As Boolean

        Public ReadOnly Property Tools As ToolsCollection
        Public ReadOnly Property Ribbon As Ribbon
        Public ReadOnly Property OptionSets As OptionSetCollection
        Public ReadOnly Property EventManager As New EventManager
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public Property DockWithinContainerBaseType As Type
        Public Property DesignerFlags As Integer
        ''' <summary>
        ''' FormDisplayStyle, Office2007UICompatibility, Style, ShowShortcutsInToolTips and
        ''' ShowFullMenusDelay are only stored here and change nothing shown, unlike the library.
        ''' </summary>
        Public Property FormDisplayStyle As FormDisplayStyle
        Public Property Office2007UICompatibility As Boolean
        Public Property Style As ToolbarStyle
        Public Property ShowShortcutsInToolTips As Boolean
        Public Property ShowFullMenusDelay As Integer
        Public Property ActiveTool As ToolBase

        Public Event ToolClick As EventHandler(Of ToolClickEventArgs)
        Public Event ToolKeyUp As EventHandler(Of ToolKeyEventArgs)
        Public Event AfterRibbonTabSelected As EventHandler(Of RibbonTabEventArgs)

        Public Sub New()
            Tools = New ToolsCollection(Me)
            Ribbon = New Ribbon(Me)
            OptionSets = New OptionSetCollection(Me)
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property DockWithinContainer As Control
            Get
                Return mContainer
            End Get
            Set(ByVal value As Control)
                mContainer = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit -= 1
            Invalidate()
        End Sub

        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdate > 0 Then mUpdate -= 1
            Invalidate()
        End Sub

        ' Rebuilds the manager that the object (a tool, group, tab, ribbon or bar) belongs to, if any.
        Friend Shared Sub InvalidateOf(ByVal o As Object)
            Dim m As UltraToolbarsManager = ToolBase.ManagerOf(o)
            If m IsNot Nothing Then m.Invalidate()
        End Sub

        Friend Sub OnToolKeyUp(ByVal e As ToolKeyEventArgs)
            If EventManager.IsEnabled(ToolbarEventIds.ToolKeyUp) Then RaiseEvent ToolKeyUp(Me, e)
        End Sub

        Friend Sub OnAfterRibbonTabSelected(ByVal e As RibbonTabEventArgs)
            If EventManager.IsEnabled(ToolbarEventIds.AfterRibbonTabSelected) AndAlso Not mBuilding Then RaiseEvent AfterRibbonTabSelected(Me, e)
        End Sub

        ' Every placed tool of the manager: roots, ribbon, menus and bars.
        Friend Function AllInstances() As List(Of ToolBase)
            Dim all As New List(Of ToolBase)
            Dim add As Action(Of IEnumerable(Of ToolBase)) = Nothing
            add = Sub(list)
                      For Each t As ToolBase In list
                          all.Add(t)
                          If TypeOf t Is PopupMenuTool Then add(CType(t, PopupMenuTool).Tools)
                      Next
                  End Sub
            add(Tools)
            For Each tab As RibbonTab In Ribbon.Tabs
                For Each g As RibbonGroup In tab.Groups
                    add(g.Tools)
                Next
            Next
            add(Ribbon.ApplicationMenu.ToolAreaLeft.Tools)
            add(Ribbon.ApplicationMenu.FooterToolbar.Tools)
            add(Ribbon.QuickAccessToolbar.Tools)
            add(Ribbon.TabItemToolbar.Tools)
            Return all
        End Function

        Friend Function InstancesOf(Of T As ToolBase)(ByVal key As String) As List(Of T)
            Return AllInstances().OfType(Of T)().Where(Function(x) String.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase)).ToList()
        End Function

        Friend Sub SyncItems()
            For Each t As ToolBase In AllInstances()
                t.SyncItem()
            Next
        End Sub

        ' Rebuilds the shown ribbon when not initialising or updating.
        Friend Sub Invalidate()
            If mInit > 0 OrElse mUpdate > 0 OrElse mBuilding OrElse mContainer Is Nothing Then Return
            Rebuild()
        End Sub

        Friend Function BuildItem(ByVal tool As ToolBase, ByVal inMenu As Boolean) As ToolStripItem
            Dim item As ToolStripItem = tool.CreateItem(inMenu)
            tool.Item = item
            If TypeOf item Is ToolStripButton OrElse (TypeOf item Is ToolStripMenuItem AndAlso Not TypeOf tool Is PopupMenuTool) OrElse TypeOf item Is ToolStripSplitButton Then
                AddHandler item.Click, Sub() ToolClicked(tool)
            End If
            tool.SyncItem()
            Return item
        End Function

        ' A user's click: state buttons toggle, then ToolClick is raised.
        Friend Sub ToolClicked(ByVal tool As ToolBase)
            ActiveTool = tool
            If TypeOf tool Is StateButtonTool Then CType(tool, StateButtonTool).ToggleByUser()
            If EventManager.IsEnabled(ToolbarEventIds.ToolClick) Then RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub

        ' A selected tab that is hidden hands the selection on as a user's choice would.
        Private Sub Rebuild()
            Dim hidden As Boolean = Ribbon.SelectedTab IsNot Nothing AndAlso Not Ribbon.SelectedTab.Shown
            mBuilding = True
            Try
                If mHost Is Nothing Then
                    mHost = New Panel With {.Dock = DockStyle.Top, .Height = 130}
                    mTabs = New TabControl With {.Dock = DockStyle.Fill}
                    mMenuStrip = New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
                    mHost.Controls.Add(mTabs)
                    mHost.Controls.Add(mMenuStrip)
                    AddHandler mTabs.SelectedIndexChanged, Sub()
                                                               If Not mBuilding AndAlso mTabs.SelectedTab IsNot Nothing Then Ribbon.SelectedTab = CType(mTabs.SelectedTab.Tag, RibbonTab)
                                                           End Sub
                End If
                If mHost.Parent IsNot mContainer Then
                    mContainer.Controls.Add(mHost)
                    mHost.SendToBack()
                End If
                ' The tab area stays shown while the root Tools holds any tool, even with
                ' Ribbon.Visible False, unlike the library, where a hidden ribbon is not shown.
                mHost.Visible = Ribbon.Visible OrElse Tools.Count > 0

                mMenuStrip.Items.Clear()
                Dim appMenu As New ToolStripDropDownButton("File") With {.ShowDropDownArrow = False}
                For Each bar As UltraToolbarBase In {Ribbon.ApplicationMenu.ToolAreaLeft, Ribbon.ApplicationMenu.FooterToolbar}
                    If appMenu.DropDownItems.Count > 0 AndAlso bar.Tools.Count > 0 Then appMenu.DropDownItems.Add(New ToolStripSeparator)
                    For Each t As ToolBase In bar.Tools
                        appMenu.DropDownItems.Add(BuildItem(t, True))
                    Next
                Next
                mMenuStrip.Items.Add(appMenu)
                For Each t As ToolBase In Ribbon.QuickAccessToolbar.Tools
                    Dim item As ToolStripItem = BuildItem(t, False)
                    item.DisplayStyle = ToolStripItemDisplayStyle.Image
                    mMenuStrip.Items.Add(item)
                Next
                For Each t As ToolBase In Ribbon.TabItemToolbar.Tools
                    Dim item As ToolStripItem = BuildItem(t, False)
                    item.Alignment = ToolStripItemAlignment.Right
                    mMenuStrip.Items.Add(item)
                Next

                ' The old pages are disposed with their strips once the event that rebuilt the ribbon is over,
                ' not on the finalizer thread, where a text box leaving its strip lays the strip out.
                Dim old As List(Of TabPage) = mTabs.TabPages.Cast(Of TabPage).ToList()
                mTabs.TabPages.Clear()
                Dim dispose As Action = Sub() old.ForEach(Sub(p) p.Dispose())
                If mHost.IsHandleCreated Then mHost.BeginInvoke(dispose) Else dispose()
                For Each tab As RibbonTab In Ribbon.Tabs
                    If Not tab.Shown Then Continue For
                    Dim page As New TabPage(If(tab.Caption, tab.Key)) With {.Tag = tab, .Enabled = tab.UIElement.Enabled}
                    ' The tools flow onto further rows, and the ribbon grows to show every row of the selected tab.
                    Dim strip As New ToolStrip With {.Dock = DockStyle.Fill, .GripStyle = ToolStripGripStyle.Hidden, .ImageScalingSize = New Size(32, 32), .LayoutStyle = ToolStripLayoutStyle.Flow}
                    AddHandler strip.Layout, Sub() If strip.Visible Then mHost.Height = Math.Max(130, mHost.Height + strip.GetPreferredSize(strip.Size).Height - strip.Height)
                    For Each g As RibbonGroup In tab.Groups
                        If Not g.Visible Then Continue For
                        If strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                        For Each t As ToolBase In g.Tools
                            strip.Items.Add(BuildItem(t, False))
                        Next
                    Next
                    page.Controls.Add(strip)
                    mTabs.TabPages.Add(page)
                Next
                If Ribbon.SelectedTab Is Nothing OrElse Not Ribbon.SelectedTab.Shown Then
                    Ribbon.SelectedTab = Ribbon.Tabs.FirstOrDefault(Function(x) x.Shown)
                End If
                ShowSelectedTab()
            Finally
                mBuilding = False
            End Try
            If hidden AndAlso Ribbon.SelectedTab IsNot Nothing Then OnAfterRibbonTabSelected(New RibbonTabEventArgs(Ribbon.SelectedTab))
        End Sub

        Friend Sub SyncTabs()
            If mTabs Is Nothing Then Return
            For Each page As TabPage In mTabs.TabPages
                page.Enabled = CType(page.Tag, RibbonTab).UIElement.Enabled
            Next
        End Sub

        Friend Sub ShowSelectedTab()
            If mTabs Is Nothing Then Return
            Dim was As Boolean = mBuilding
            mBuilding = True
            For Each page As TabPage In mTabs.TabPages
                If page.Tag Is Ribbon.SelectedTab Then mTabs.SelectedTab = page
            Next
            mBuilding = was
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mHost IsNot Nothing Then mHost.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' The edge areas of the form where the manager's bars dock; the ribbon itself docks at the top.
    Public Class UltraToolbarsDockArea
        Inherits Control

        Private mPosition As DockedPosition
        Public Property ToolbarsManager As UltraToolbarsManager
        Public Property InitialResizeAreaExtent As Integer

        Public Property DockedPosition As DockedPosition
            Get
                Return mPosition
            End Get
            Set(ByVal value As DockedPosition)
                mPosition = value
                Select Case value
                    Case DockedPosition.Top : Dock = DockStyle.Top
                    Case DockedPosition.Bottom : Dock = DockStyle.Bottom
                    Case DockedPosition.Left : Dock = DockStyle.Left
                    Case DockedPosition.Right : Dock = DockStyle.Right
                End Select
            End Set
        End Property

        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            ' The areas hold no bars of their own, so they take no room.
            If Dock = DockStyle.Top OrElse Dock = DockStyle.Bottom Then height = 0
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right Then width = 0
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub
    End Class

End Namespace
