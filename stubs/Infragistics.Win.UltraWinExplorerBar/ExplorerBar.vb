' Stand-in for the Infragistics.Win.UltraWinExplorerBar assembly: an explorer bar on a panel,
' holding groups (a header, then a container control or a list of items) and raising the
' events the callers handle when the user clicks. Group headers are laid out as UIElements
' that pass through the bar's CreationFilter before they are drawn.
Imports System.ComponentModel
Imports Infragistics.Shared
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum UltraExplorerBarStyle
        [Default] = 0
        ExplorerBar
        Listbar
        OutlookNavigationPane
        Toolbox
        VisualStudio2005Toolbox
    End Enum

    Public Enum UltraExplorerBarViewStyle
        [Default] = 0
        Office2000
        Office2003
        Office2007
        XPExplorerBar
    End Enum

    Public Enum GroupStyle
        [Default] = 0
        LargeImages
        SmallImages
        ControlContainer
        Navigation
        BoxContainer
        Office2007Toolbox
    End Enum

    Public Enum ItemHotTrackStyle
        [Default] = 0
        None
        HighlightEntireItem
        HighlightImage
    End Enum

    Public Enum AnimationSpeed
        [Default] = 0
        Slow
        Medium
        Fast
    End Enum

    ' Actions the callers perform: clicking the active item, in navigation pane and other styles.
    Public Enum UltraExplorerBarAction
        ClickActiveItem = 28
        NavigationPaneClickActiveItem = 56
    End Enum

    Public Enum ClickArea
        None = 0
        GroupCaption
        GroupCaptionAdditional
        Item
        ItemArea
    End Enum

    Public Enum NavigationPaneClickArea
        None = 0
        GroupHeader
        GroupControlArea
        OverflowButtonArea
    End Enum

    Public Class AppearancesSettings
        Public Property Appearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property SelectedHeaderAppearance As New Appearance
        Public Property ItemAreaAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
        Public Property ActiveAppearance As New Appearance
    End Class

    Public Class GroupSettings
        Public Property Style As GroupStyle
        Public Property AllowEdit As DefaultableBoolean
        Public Property AllowItemDrop As DefaultableBoolean
        Public Property AllowItemUncheck As DefaultableBoolean
        Public Property AllowDrag As DefaultableBoolean
        Public Property BorderStyleItemArea As UIElementBorderStyle
        Public Property HeaderVisible As DefaultableBoolean
        Public Property ShowExpansionIndicator As DefaultableBoolean
        Public Property ContainerHeight As Integer = -1
        Public Property AppearancesSmall As New AppearancesSettings
        Public Property AppearancesLarge As New AppearancesSettings
    End Class

    Public Class ItemSettings
        Public Property AllowEdit As DefaultableBoolean
        Public Property HotTrackBorderStyle As UIElementBorderStyle
        Public Property HotTrackStyle As ItemHotTrackStyle
        Public Property AppearancesSmall As New AppearancesSettings
        Public Property AppearancesLarge As New AppearancesSettings
        Public Property ForceSerialization As Boolean
    End Class

    Public Class MarginsSettings
        Public Property ForceSerialization As Boolean
    End Class

    Public Class UltraExplorerBarItem
        Inherits OwnedSubObjectBase(Of UltraExplorerBarGroup)
        Private mText As String
        ''' <summary>
        ''' Nothing reads an item's own Settings in this stub, so per-item appearances, hot tracking
        ''' and editing have no effect, unlike the library.
        ''' </summary>
        Public Property Settings As New ItemSettings
        Public Property Visible As Boolean = True

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                If Bar IsNot Nothing Then Bar.Rebuild()
            End Set
        End Property

        Public ReadOnly Property Group As UltraExplorerBarGroup
            Get
                Return Owner
            End Get
        End Property

        Private ReadOnly Property Bar As UltraExplorerBar
            Get
                Return If(Owner Is Nothing, Nothing, Owner.ExplorerBar)
            End Get
        End Property

        Public Property Active As Boolean
            Get
                Return Bar IsNot Nothing AndAlso Bar.ActiveItem Is Me
            End Get
            Set(ByVal value As Boolean)
                If Bar IsNot Nothing Then Bar.ActiveItem = If(value, Me, Nothing)
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Bar IsNot Nothing AndAlso Bar.CheckedItem Is Me
            End Get
            Set(ByVal value As Boolean)
                If Bar IsNot Nothing Then Bar.CheckedItem = If(value, Me, Nothing)
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits OwnedSubObjectsCollectionBase(Of UltraExplorerBarItem, UltraExplorerBarGroup)

        Friend Sub New(ByVal group As UltraExplorerBarGroup)
            MyBase.New(group)
        End Sub

        Public Overloads Function Add(ByVal key As String, ByVal text As String) As UltraExplorerBarItem
            Return Add(New UltraExplorerBarItem With {.Key = key, .Text = text})
        End Function

        Public Overloads Function Insert(ByVal index As Integer, ByVal key As String, ByVal text As String) As UltraExplorerBarItem
            Dim item As New UltraExplorerBarItem With {.Key = key, .Text = text}
            Insert(index, item)
            Return item
        End Function

        Protected Overrides Sub OnAdded(ByVal obj As UltraExplorerBarItem)
            MyBase.OnAdded(obj)
            If Owner.ExplorerBar IsNot Nothing Then Owner.ExplorerBar.Rebuild()
        End Sub

        Protected Overrides Sub OnRemoved(ByVal obj As UltraExplorerBarItem)
            If Owner.ExplorerBar IsNot Nothing Then
                If Owner.ExplorerBar.ActiveItem Is obj Then Owner.ExplorerBar.ActiveItem = Nothing
                Owner.ExplorerBar.Rebuild()
            End If
            MyBase.OnRemoved(obj)
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Inherits OwnedSubObjectBase(Of UltraExplorerBar)
        Private mText As String
        Private mExpanded As Boolean = True
        Private mVisible As Boolean = True
        Private mContainer As UltraExplorerBarContainerControl
        Public ReadOnly Property Items As UltraExplorerBarItemsCollection
        ''' <summary>
        ''' Of a group's own settings only ContainerHeight is read here; the library lets each group
        ''' setting, Style included, override the bar's GroupSettings, but this stub takes style,
        ''' header, drop and indicator choices from the bar alone.
        ''' </summary>
        Public Property Settings As New GroupSettings

        Public Sub New()
            Items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public Sub New(ByVal key As String)
            Me.New()
            Me.Key = key
        End Sub

        Public ReadOnly Property ExplorerBar As UltraExplorerBar
            Get
                Return Owner
            End Get
        End Property

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                If Owner IsNot Nothing Then Owner.Rebuild()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If Owner IsNot Nothing Then Owner.Rebuild()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return mExpanded
            End Get
            Set(ByVal value As Boolean)
                If mExpanded = value Then Return
                mExpanded = value
                If Owner IsNot Nothing Then Owner.Rebuild() : Owner.OnGroupExpansion(Me)
            End Set
        End Property

        Public Property Active As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.ActiveGroup Is Me
            End Get
            Set(ByVal value As Boolean)
                If Owner IsNot Nothing Then Owner.ActiveGroup = If(value, Me, Nothing)
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedGroup Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedGroup = Me
            End Set
        End Property

        ' The control shown under the header; made on first use.
        Public Property Container As UltraExplorerBarContainerControl
            Get
                If mContainer Is Nothing Then
                    mContainer = New UltraExplorerBarContainerControl
                    If Owner IsNot Nothing Then Owner.Rebuild()
                End If
                Return mContainer
            End Get
            Set(ByVal value As UltraExplorerBarContainerControl)
                mContainer = value
                If Owner IsNot Nothing Then Owner.Rebuild()
            End Set
        End Property

        Friend ReadOnly Property HasContainer As Boolean
            Get
                Return mContainer IsNot Nothing
            End Get
        End Property
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits OwnedSubObjectsCollectionBase(Of UltraExplorerBarGroup, UltraExplorerBar)

        Friend Sub New(ByVal bar As UltraExplorerBar)
            MyBase.New(bar)
        End Sub

        Public Overloads Function Add(ByVal key As String, ByVal text As String) As UltraExplorerBarGroup
            Return Add(New UltraExplorerBarGroup(key) With {.Text = text})
        End Function

        Public Overloads Function Add(ByVal key As String) As UltraExplorerBarGroup
            Return Add(key, key)
        End Function

        Public Sub CollapseAll()
            For Each g As UltraExplorerBarGroup In Me
                g.Expanded = False
            Next
        End Sub

        Public Sub ExpandAll()
            For Each g As UltraExplorerBarGroup In Me
                g.Expanded = True
            Next
        End Sub

        Protected Overrides Sub OnAdded(ByVal obj As UltraExplorerBarGroup)
            MyBase.OnAdded(obj)
            Owner.Rebuild()
        End Sub

        Protected Overrides Sub OnRemoved(ByVal obj As UltraExplorerBarGroup)
            If Owner.SelectedGroup Is obj Then Owner.SelectedGroup = Nothing
            If obj.HasContainer AndAlso obj.Container.Parent Is Owner Then Owner.Controls.Remove(obj.Container)
            MyBase.OnRemoved(obj)
            Owner.Rebuild()
        End Sub
    End Class

    ''' <summary>
    ''' Holds only the switch for all events: the library's ExplorerBarEventManager also turns
    ''' single events on and off by id, which no caller can do with this stub.
    ''' </summary>
    Public Class ExplorerBarEventManager
        Public Property AllEventsEnabled As Boolean = True
    End Class

    Public Class UltraExplorerBarContainerControl
        Inherits Panel

        ' Filling a navigation pane, the container takes its size from the bar's layout: a height
        ' set from outside (the desktop sizes it as the bar paints) changes nothing.
        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            If Dock = DockStyle.Fill AndAlso specified = BoundsSpecified.Height Then Return
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub
    End Class

    Public Class UltraExplorerBarGroupHeaderUIElement
        Inherits UIElement
    End Class

    Public Class ExpansionButtonUIElement
        Inherits UIElement

        Public Sub New(ByVal parent As UIElement, ByVal rect As Rectangle)
            MyBase.New(parent, rect)
        End Sub
    End Class

    ''' <summary>
    ''' This stub never creates the overflow button area or its quick-customize button, so a
    ''' navigation pane here has neither and a creation filter never meets these elements, unlike
    ''' the library's navigation pane.
    ''' </summary>
    Public Class NavigationOverflowButtonAreaUIElement
        Inherits UIElement
    End Class

    Public Class NavigationOverflowQuickCustomizeButtonUIElement
        Inherits UIElement
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs
        Public ReadOnly Property Group As UltraExplorerBarGroup

        Public Sub New(ByVal group As UltraExplorerBarGroup)
            Me.Group = group
        End Sub
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem

        Public Sub New(ByVal item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class ItemDroppedEventArgs
        Inherits ItemEventArgs
        Public ReadOnly Property OriginalGroup As UltraExplorerBarGroup

        Public Sub New(ByVal item As UltraExplorerBarItem, ByVal originalGroup As UltraExplorerBarGroup)
            MyBase.New(item)
            Me.OriginalGroup = originalGroup
        End Sub
    End Class

    Public Class CancelableContextMenuInitializingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property ClickArea As ClickArea
        Public ReadOnly Property Group As UltraExplorerBarGroup
        Public ReadOnly Property Item As UltraExplorerBarItem
        Public ReadOnly Property ResetMenu As New ContextMenu
        Public Property ContextMenu As ContextMenu

        Public Sub New(ByVal area As ClickArea, ByVal group As UltraExplorerBarGroup, ByVal item As UltraExplorerBarItem)
            ClickArea = area : Me.Group = group : Me.Item = item
        End Sub
    End Class

    Public Class CancelableNavigationContextMenuInitializingEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property ClickArea As NavigationPaneClickArea
        Public ReadOnly Property Group As UltraExplorerBarGroup
        Public ReadOnly Property ResetMenu As New ContextMenu
        Public Property NavigationContextMenu As ContextMenu

        Public Sub New(ByVal area As NavigationPaneClickArea, ByVal group As UltraExplorerBarGroup)
            ClickArea = area : Me.Group = group
        End Sub
    End Class

    Public Class UltraExplorerBar
        Inherits Panel
        Implements ISupportInitialize

        Private mInit As Integer
        Private mActiveItem As UltraExplorerBarItem
        Private mCheckedItem As UltraExplorerBarItem
        Private mSelectedGroup As UltraExplorerBarGroup
        Private mUpdate As Integer
        Private mRebuilding As Boolean
        Public Property ActiveGroup As UltraExplorerBarGroup
        Public ReadOnly Property EventManager As New ExplorerBarEventManager
        Private ReadOnly mOwn As New List(Of Control)
        Private mDragItem As UltraExplorerBarItem
        Private mDragBox As Rectangle

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
        ''' <summary>
        ''' Of these, only Style, AllowItemDrop, HeaderVisible, ShowExpansionIndicator and
        ''' ContainerHeight are read here: group captions cannot be edited or groups dragged, and
        ''' the appearances leave the fixed colours of headers and lists unchanged.
        ''' </summary>
        Public ReadOnly Property GroupSettings As New GroupSettings
        ''' <summary>
        ''' Only AppearancesSmall.Appearance.Image is read from this, as the image on every item's
        ''' label; the library also applies the other appearances and hot tracking.
        ''' </summary>
        Public ReadOnly Property ItemSettings As New ItemSettings
        Public ReadOnly Property Margins As New MarginsSettings
        Public Property Style As UltraExplorerBarStyle
        ''' <summary>
        ''' From ViewStyle to Appearance these are only stored: nothing in this stub reads them, so
        ''' animation, spacing, app styling, appearances and the navigation pane's header, overflow
        ''' and header-count settings do not change how the bar looks, as they do in the library.
        ''' </summary>
        Public Property ViewStyle As UltraExplorerBarViewStyle
        Public Property AnimationEnabled As Boolean = True
        Public Property AnimationSpeed As AnimationSpeed
        Public Property GroupSpacing As Integer
        Public Property NavigationCurrentGroupAreaHeaderVisible As Boolean = True
        Public Property NavigationOverflowButtonAreaVisible As Boolean = True
        Public Property NavigationOverflowButtonAreaAppearance As New Appearance
        Public Property NavigationMaxGroupHeaders As Integer = -1
        Public Property ShowDefaultContextMenu As Boolean = True
        Public Property UseAppStyling As Boolean = True
        Public Property StyleSetName As String
        Public Property Appearance As New Appearance
        Public Property CreationFilter As IUIElementCreationFilter

        Public Event ActiveItemChanged As EventHandler(Of ItemEventArgs)
        Public Event ItemClick As EventHandler(Of ItemEventArgs)
        Public Event ItemDropped As EventHandler(Of ItemDroppedEventArgs)
        Public Event GroupClick As EventHandler(Of GroupEventArgs)
        Public Event GroupExpanded As EventHandler(Of GroupEventArgs)
        Public Event GroupCollapsed As EventHandler(Of GroupEventArgs)
        Public Event SelectedGroupChanged As EventHandler(Of GroupEventArgs)
        Public Event ContextMenuInitializing As EventHandler(Of CancelableContextMenuInitializingEventArgs)
        Public Event NavigationContextMenuInitializing As EventHandler(Of CancelableNavigationContextMenuInitializingEventArgs)

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            AutoScroll = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit -= 1
            Rebuild()
        End Sub

        Public Sub BeginUpdate()
            mUpdate += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdate > 0 Then mUpdate -= 1
            Rebuild()
        End Sub

        Public Function GetItemByKey(ByVal key As String) As UltraExplorerBarItem
            For Each g As UltraExplorerBarGroup In Groups
                If g.Items.Exists(key) Then Return g.Items(key)
            Next
            Return Nothing
        End Function

        Private ReadOnly Property IsNavigationPane As Boolean
            Get
                ' Every other style, the toolbox ones included, gets the same stacked, expandable
                ' layout here, whereas the library draws each style in its own way.
                Return Style = UltraExplorerBarStyle.OutlookNavigationPane OrElse Style = UltraExplorerBarStyle.Listbar
            End Get
        End Property

        Public Property ActiveItem As UltraExplorerBarItem
            Get
                Return mActiveItem
            End Get
            Set(ByVal value As UltraExplorerBarItem)
                If mActiveItem Is value Then Return
                mActiveItem = value
                Rebuild()
                If EventManager.AllEventsEnabled Then RaiseEvent ActiveItemChanged(Me, New ItemEventArgs(value))
            End Set
        End Property

        Public Property CheckedItem As UltraExplorerBarItem
            Get
                Return mCheckedItem
            End Get
            Set(ByVal value As UltraExplorerBarItem)
                mCheckedItem = value
                Rebuild()
            End Set
        End Property

        Public Property SelectedGroup As UltraExplorerBarGroup
            Get
                If mSelectedGroup Is Nothing AndAlso IsNavigationPane Then Return Groups.FirstOrDefault(Function(g) g.Visible)
                Return mSelectedGroup
            End Get
            Set(ByVal value As UltraExplorerBarGroup)
                If mSelectedGroup Is value Then Return
                mSelectedGroup = value
                Rebuild()
                If value IsNot Nothing AndAlso EventManager.AllEventsEnabled Then RaiseEvent SelectedGroupChanged(Me, New GroupEventArgs(value))
            End Set
        End Property

        Public Sub PerformAction(ByVal action As UltraExplorerBarAction)
            ' Only these two actions do anything in this stub; any other value falls through
            ' without error, while the library carries out the full set of its actions.
            Select Case action
                Case UltraExplorerBarAction.ClickActiveItem, UltraExplorerBarAction.NavigationPaneClickActiveItem
                    If mActiveItem IsNot Nothing Then ClickItem(mActiveItem)
            End Select
        End Sub

        ''' <summary>
        ''' Only the after-events exist here: the library first raises the cancelable GroupExpanding
        ''' or GroupCollapsing, so a handler there could refuse the change, which this stub cannot.
        ''' </summary>
        Friend Sub OnGroupExpansion(ByVal group As UltraExplorerBarGroup)
            If group.Expanded Then
                If EventManager.AllEventsEnabled Then RaiseEvent GroupExpanded(Me, New GroupEventArgs(group))
            Else
                If EventManager.AllEventsEnabled Then RaiseEvent GroupCollapsed(Me, New GroupEventArgs(group))
            End If
        End Sub

        Private Sub ClickItem(ByVal item As UltraExplorerBarItem)
            ActiveItem = item
            CheckedItem = item
            If EventManager.AllEventsEnabled Then RaiseEvent ItemClick(Me, New ItemEventArgs(item))
        End Sub

        ' Lays out headers, containers and item lists again.
        Friend Sub Rebuild()
            If mInit > 0 OrElse mUpdate > 0 OrElse mRebuilding OrElse IsDisposed Then Return
            mRebuilding = True
            SuspendLayout()
            For Each c As Control In mOwn
                Controls.Remove(c)
                c.Dispose()
            Next
            mOwn.Clear()
            Dim order As New List(Of Control)
            Dim nav As Boolean = IsNavigationPane
            For Each g As UltraExplorerBarGroup In Groups
                If g.HasContainer AndAlso g.Container.Parent IsNot Me Then Controls.Add(g.Container)
                If g.HasContainer Then g.Container.Visible = False
                If Not g.Visible Then Continue For
                Dim showHeader As Boolean = GroupSettings.HeaderVisible <> DefaultableBoolean.False
                If showHeader Then
                    Dim header As New GroupHeader(Me, g) With {.Dock = If(nav, DockStyle.Bottom, DockStyle.Top)}
                    mOwn.Add(header)
                    ' Bottom-docked headers go in reverse so the first group stays on top.
                    If nav Then order.Insert(0, header) Else order.Add(header)
                End If
                Dim open As Boolean = If(nav, g Is SelectedGroup, g.Expanded)
                If Not open Then Continue For
                Dim content As Control
                If g.HasContainer OrElse GroupSettings.Style = GroupStyle.ControlContainer Then
                    content = g.Container
                Else
                    content = BuildItemList(g)
                    mOwn.Add(content)
                End If
                content.Visible = True
                If nav Then
                    content.Dock = DockStyle.Fill
                Else
                    content.Dock = DockStyle.Top
                    Dim h As Integer = If(g.Settings.ContainerHeight > 0, g.Settings.ContainerHeight, GroupSettings.ContainerHeight)
                    ' The designer's height, or the container's own where the form's font scaled it up.
                    If h > 0 Then content.Height = Math.Max(h, content.Height)
                End If
                order.Add(content)
            Next
            For Each c As Control In order
                If c.Parent IsNot Me Then Controls.Add(c)
            Next
            ' Docked controls lay out from the highest index; fill comes last.
            For i As Integer = 0 To order.Count - 1
                If order(i).Dock <> DockStyle.Fill Then Controls.SetChildIndex(order(i), Controls.Count - 1 - i)
            Next
            For Each c As Control In order.Where(Function(x) x.Dock = DockStyle.Fill)
                Controls.SetChildIndex(c, 0)
            Next
            ResumeLayout(True)
            ' Mono sizes the scroll range before it docks the children: a second layout sizes it on where they now lie.
            PerformLayout()
            mRebuilding = False
        End Sub

        Private Function BuildItemList(ByVal g As UltraExplorerBarGroup) As Control
            Dim list As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True, .BackColor = Color.White, .AllowDrop = GroupSettings.AllowItemDrop <> DefaultableBoolean.False}
            list.Height = Math.Max(24, g.Items.Count * 22 + 6)
            For Each it As UltraExplorerBarItem In g.Items
                If Not it.Visible Then Continue For
                Dim item As UltraExplorerBarItem = it
                Dim lbl As New Label With {.Text = item.Text, .AutoSize = True, .Margin = New Padding(8, 3, 3, 3), .Cursor = Cursors.Hand}
                Dim img As Image = TryCast(If(ItemSettings.AppearancesSmall.Appearance.Image, Nothing), Image)
                If img IsNot Nothing Then lbl.Image = img : lbl.ImageAlign = ContentAlignment.MiddleLeft : lbl.Padding = New Padding(img.Width + 2, 0, 0, 0)
                If item Is mActiveItem OrElse item Is mCheckedItem Then lbl.Font = New Font(lbl.Font, FontStyle.Bold)
                AddHandler lbl.MouseUp, Sub(s, e) ItemMouseUp(item, lbl, e)
                AddHandler lbl.MouseDown, Sub(s, e) If e.Button = MouseButtons.Left AndAlso list.AllowDrop Then mDragItem = item : mDragBox = New Rectangle(e.X - SystemInformation.DragSize.Width \ 2, e.Y - SystemInformation.DragSize.Height \ 2, SystemInformation.DragSize.Width, SystemInformation.DragSize.Height)
                ' The drag starts once the pointer has moved beyond the drag size with the button held: a click stays a click.
                AddHandler lbl.MouseMove, Sub(s, e) If e.Button = MouseButtons.Left AndAlso mDragItem Is item AndAlso Not mDragBox.Contains(e.Location) Then mDragItem = Nothing : lbl.DoDragDrop(item, DragDropEffects.Move)
                list.Controls.Add(lbl)
            Next
            AddHandler list.DragEnter, Sub(s, e) e.Effect = If(e.Data.GetDataPresent(GetType(UltraExplorerBarItem)), DragDropEffects.Move, DragDropEffects.None)
            AddHandler list.DragDrop, Sub(s, e) DropItem(CType(e.Data.GetData(GetType(UltraExplorerBarItem)), UltraExplorerBarItem), g)
            AddHandler list.MouseUp, Sub(s, e) If e.Button = MouseButtons.Right Then ShowContextMenu(ClickArea.ItemArea, g, Nothing, list, e.Location)
            Return list
        End Function

        Private Sub ItemMouseUp(ByVal item As UltraExplorerBarItem, ByVal lbl As Control, ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Right Then
                ShowContextMenu(ClickArea.Item, item.Group, item, lbl, e.Location)
            ElseIf e.Button = MouseButtons.Left Then
                ' After the mouse event, as the click lays the bar out again.
                BeginInvoke(New Action(Sub() ClickItem(item)))
            End If
        End Sub

        ' An item dragged onto another group moves there and ItemDropped is raised with the group it came from.
        Friend Sub DropItem(ByVal item As UltraExplorerBarItem, ByVal target As UltraExplorerBarGroup)
            mDragItem = Nothing
            If item Is Nothing OrElse item.Group Is target Then Return
            Dim original As UltraExplorerBarGroup = item.Group
            original.Items.Remove(item)
            target.Items.Add(item)
            If EventManager.AllEventsEnabled Then RaiseEvent ItemDropped(Me, New ItemDroppedEventArgs(item, original))
        End Sub

        Friend Sub ShowContextMenu(ByVal area As ClickArea, ByVal g As UltraExplorerBarGroup, ByVal item As UltraExplorerBarItem, ByVal ctl As Control, ByVal p As Point)
            Dim menu As ContextMenu = Nothing
            If IsNavigationPane Then
                Dim e As New CancelableNavigationContextMenuInitializingEventArgs(If(area = ClickArea.GroupCaption, NavigationPaneClickArea.GroupHeader, NavigationPaneClickArea.GroupControlArea), g)
                If EventManager.AllEventsEnabled Then RaiseEvent NavigationContextMenuInitializing(Me, e)
                If Not e.Cancel Then menu = e.NavigationContextMenu
                If area = ClickArea.Item AndAlso Not e.Cancel Then
                    Dim ie As New CancelableContextMenuInitializingEventArgs(area, g, item)
                    If EventManager.AllEventsEnabled Then RaiseEvent ContextMenuInitializing(Me, ie)
                    menu = If(ie.Cancel, Nothing, ie.ContextMenu)
                End If
            Else
                Dim e As New CancelableContextMenuInitializingEventArgs(area, g, item)
                If EventManager.AllEventsEnabled Then RaiseEvent ContextMenuInitializing(Me, e)
                If Not e.Cancel Then menu = e.ContextMenu
            End If
            ' With no menu from a handler nothing appears here, whatever ShowDefaultContextMenu
            ' says, whereas the library would show its own default menu.
            If menu IsNot Nothing AndAlso menu.MenuItems.Count > 0 Then menu.Show(ctl, p)
        End Sub

        Friend Sub HeaderClicked(ByVal g As UltraExplorerBarGroup)
            If EventManager.AllEventsEnabled Then RaiseEvent GroupClick(Me, New GroupEventArgs(g))
            If IsNavigationPane Then
                SelectedGroup = g
            Else
                g.Expanded = Not g.Expanded
            End If
        End Sub
    End Class

    ' A group's header: its elements are made, passed through the creation filter, then drawn.
    Friend Class GroupHeader
        Inherits Control

        Private ReadOnly mBar As UltraExplorerBar
        Private ReadOnly mGroup As UltraExplorerBarGroup

        Public Sub New(ByVal bar As UltraExplorerBar, ByVal group As UltraExplorerBarGroup)
            mBar = bar
            mGroup = group
            Height = 24
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
            ' An item dropped on the header moves to its group, as on the group's item list; after the drag, as the move lays the bar out again.
            AllowDrop = bar.GroupSettings.AllowItemDrop <> DefaultableBoolean.False
            AddHandler DragEnter, Sub(s, e) e.Effect = If(e.Data.GetDataPresent(GetType(UltraExplorerBarItem)), DragDropEffects.Move, DragDropEffects.None)
            AddHandler DragDrop, Sub(s, e) bar.BeginInvoke(New Action(Of UltraExplorerBarItem)(Sub(item) bar.DropItem(item, group)), e.Data.GetData(GetType(UltraExplorerBarItem)))
            ' A click leaves the keyboard focus where it was: a focused header, dropped as the bar is laid
            ' out again, left the fields unable to take the focus back.
            SetStyle(ControlStyles.Selectable, False)
        End Sub

        Private Function CreateElement() As UltraExplorerBarGroupHeaderUIElement
            Dim header As New UltraExplorerBarGroupHeaderUIElement With {.Rect = ClientRectangle, .Context = mGroup}
            Dim filter As IUIElementCreationFilter = mBar.CreationFilter
            If filter Is Nothing OrElse Not filter.BeforeCreateChildElements(header) Then
                Dim showButton As Boolean = mBar.GroupSettings.ShowExpansionIndicator <> DefaultableBoolean.False AndAlso mBar.Style <> UltraExplorerBarStyle.OutlookNavigationPane
                If showButton Then
                    Dim button As New ExpansionButtonUIElement(header, New Rectangle(Width - 20, (Height - 16) \ 2, 16, 16))
                End If
                Dim text As New EditorWithTextUIElement(header, New Rectangle(4, 0, Width - If(showButton, 28, 8), Height), mGroup.Text)
                If filter IsNot Nothing Then filter.AfterCreateChildElements(header)
            End If
            Return header
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim sel As Boolean = mGroup.Selected
            ' Fixed colours: the header, selected-header and bar appearances set by callers are
            ' never read here, whereas the library draws headers by them.
            Using b As New SolidBrush(If(sel, Color.FromArgb(255, 213, 141), Color.FromArgb(214, 223, 247)))
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim header As UltraExplorerBarGroupHeaderUIElement = CreateElement()
            ' Only text and expansion-button elements are drawn: any other element a creation
            ' filter adds stays invisible, whereas the library draws every element in the tree.
            For Each el As UIElement In header.ChildElements
                If TypeOf el Is EditorWithTextUIElement Then
                    TextRenderer.DrawText(e.Graphics, CType(el, EditorWithTextUIElement).Text, New Font(Font, FontStyle.Bold), el.Rect, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
                ElseIf TypeOf el Is ExpansionButtonUIElement Then
                    TextRenderer.DrawText(e.Graphics, If(mGroup.Expanded, "▲", "▼"), Font, el.Rect, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button = MouseButtons.Left Then
                mBar.BeginInvoke(New Action(Sub() mBar.HeaderClicked(mGroup)))
            ElseIf e.Button = MouseButtons.Right Then
                mBar.ShowContextMenu(ClickArea.GroupCaption, mGroup, Nothing, Me, e.Location)
            End If
        End Sub
    End Class

End Namespace
