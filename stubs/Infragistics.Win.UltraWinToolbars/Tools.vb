' Stand-in for the Infragistics.Win.UltraWinToolbars assembly: tools, their shared and instance
' settings and the keyed collections that hold them. Tools of one key share the state of the
' root tool held in UltraToolbarsManager.Tools.
Imports Infragistics.Shared
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinToolbars

    ''' <summary>
    ''' Tool types, their shared and per-placement settings, and the keyed collections that hold
    ''' them. Each placement is shown as a WinForms ToolStrip item, built by CreateItem and
    ''' refreshed by SyncItem, whereas the library draws its tools itself. Setters of shared state
    ''' go to the root tool of the key through RootTool and StateRoot. They then ask the owning
    ''' manager, found by walking up the owners in ManagerOf, to resync every item. AddTool creates
    ''' a new instance from the root tool's key, and for state buttons it also copies the option set
    ''' key and toolbar display style.
    ''' </summary>
    Public Enum RibbonToolSize
        [Default] = 0
        Normal
        Large
        ImageOnly
        ImageAndTextNormal
    End Enum

    Public Enum StateButtonToolbarDisplayStyle
        [Default] = 0
        Glyph
        StateButton
        CheckBox
        UseInheritedPopupToolbarDisplayStyle
    End Enum

    Public Enum DropDownArrowStyle
        [Default] = 0
        None
        Standard
        Segmented
    End Enum

    Public Enum ToolDisplayStyle
        [Default] = 0
        ImageOnlyOnToolbars
        TextOnlyAlways
        TextOnlyInMenus
        ImageAndText
        DefaultForToolType
    End Enum

    Public Enum DropDownStyle
        [Default] = 0
        DropDown
        DropDownList
    End Enum

    Public Enum ShowGalleryItemText
        [Default] = 0
        Always
        Never
        SelectedItem
    End Enum

    Public Class AppearanceHolder
        Public Property Appearance As New Appearance
    End Class

    ' Settings shared by every instance of a tool key.
    Public Class SharedProps
        Inherits ToolPropsBase
    End Class

    Public Class ToolPropsBase
        Friend Owner As ToolBase
        Private mCaption As String = ""
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True
        Private mToolTipText As String = ""

        Public Property Category As String
        Public Property ToolTipTitle As String
        Public Property CustomizerCaption As String
        Public Property Tag As Object
        ''' <summary>
        ''' DisplayStyle and Shortcut are only stored, and SyncItem never reads them. The library
        ''' uses the display style to choose between image and text, and acts on the tool's shortcut
        ''' key.
        ''' </summary>
        Public Property DisplayStyle As ToolDisplayStyle
        Public Property Shortcut As Shortcut
        Public Property AppearancesSmall As New AppearanceHolder
        Public Property AppearancesLarge As New AppearanceHolder

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value : Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value : Changed()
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

        Public Property ToolTipText As String
            Get
                Return mToolTipText
            End Get
            Set(ByVal value As String)
                mToolTipText = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            If Owner IsNot Nothing AndAlso Owner.Manager IsNot Nothing Then Owner.Manager.SyncItems()
        End Sub
    End Class

    ' Settings of one placement of a tool.
    Public Class InstanceProps
        Friend Owner As ToolBase
        Private mVisible As DefaultableBoolean

        Public Property PreferredSizeOnRibbon As RibbonToolSize
        Public Property MinimumSizeOnRibbon As RibbonToolSize
        Public Property IsFirstInGroup As Boolean
        Public Property ButtonGroup As String
        Public Property Width As Integer
        Public Property Caption As String

        Public Property Visible As DefaultableBoolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As DefaultableBoolean)
                mVisible = value
                If Owner IsNot Nothing AndAlso Owner.Manager IsNot Nothing Then Owner.Manager.SyncItems()
            End Set
        End Property
    End Class

    Public MustInherit Class ToolBase
        Inherits OwnedSubObjectBase(Of Object)

        Private ReadOnly mShared As New SharedProps
        Private ReadOnly mInstance As New InstanceProps
        Friend Item As ToolStripItem
        Private mControl As Control

        Protected Sub New(ByVal key As String)
            Me.Key = key
            mShared.Owner = Me
            mInstance.Owner = Me
        End Sub

        Public Property CustomizedCaption As String
        Public Property CustomizedImage As Image

        ' The tool of this key held by the manager, whose state every instance shares.
        Public ReadOnly Property RootTool As ToolBase
            Get
                Dim m As UltraToolbarsManager = Manager
                If m Is Nothing OrElse Not m.Tools.Exists(Key) Then Return Me
                Return m.Tools(Key)
            End Get
        End Property

        ' The root tool when it is a T, else this tool: the one holding the state every instance shares.
        Friend Function StateRoot(Of T As ToolBase)() As T
            Return If(TryCast(RootTool, T), TryCast(Me, T))
        End Function

        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return StateRoot(Of ToolBase)().mShared
            End Get
        End Property

        Public ReadOnly Property SharedPropsInternal As SharedProps
            Get
                Return SharedProps
            End Get
        End Property

        Public ReadOnly Property InstanceProps As InstanceProps
            Get
                Return mInstance
            End Get
        End Property

        Public Overridable Property Control As Control
            Get
                Return mControl
            End Get
            Set(ByVal value As Control)
                mControl = value
                UltraToolbarsManager.InvalidateOf(Me)
            End Set
        End Property

        Public ReadOnly Property Manager As UltraToolbarsManager
            Get
                Return ManagerOf(Owner)
            End Get
        End Property

        ' The manager reached from the object through its owners, or Nothing.
        Friend Shared Function ManagerOf(ByVal o As Object) As UltraToolbarsManager
            While o IsNot Nothing
                If TypeOf o Is UltraToolbarsManager Then Return CType(o, UltraToolbarsManager)
                o = OwnerOf(o)
            End While
            Return Nothing
        End Function

        Private Shared Function OwnerOf(ByVal o As Object) As Object
            If TypeOf o Is ToolBase Then Return CType(o, ToolBase).Owner
            If TypeOf o Is RibbonGroup Then Return CType(o, RibbonGroup).Owner
            If TypeOf o Is RibbonTab Then Return CType(o, RibbonTab).Owner
            If TypeOf o Is Ribbon Then Return CType(o, Ribbon).Manager
            If TypeOf o Is UltraToolbarBase Then Return CType(o, UltraToolbarBase).Manager
            Return Nothing
        End Function

        Public ReadOnly Property OwnerIsMenu As Boolean
            Get
                Return TypeOf Owner Is PopupMenuTool
            End Get
        End Property

        Public ReadOnly Property OwningMenu As PopupMenuTool
            Get
                Return TryCast(Owner, PopupMenuTool)
            End Get
        End Property

        Public ReadOnly Property OwnerIsRibbonGroup As Boolean
            Get
                Return TypeOf Owner Is RibbonGroup
            End Get
        End Property

        Public ReadOnly Property OwningRibbonGroup As RibbonGroup
            Get
                Return TryCast(Owner, RibbonGroup)
            End Get
        End Property

        Public ReadOnly Property OwnerIsApplicationMenuArea As Boolean
            Get
                Return TypeOf Owner Is ApplicationMenuAreaBase
            End Get
        End Property

        ' A new placement of this tool, sharing the root's state.
        Friend Overridable Function CreateInstance() As ToolBase
            Return CType(Activator.CreateInstance(Me.GetType(), Key), ToolBase)
        End Function

        ' The strip item that shows this instance.
        Friend Overridable Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            If inMenu Then Return New ToolStripMenuItem()
            Return New ToolStripButton() With {.TextImageRelation = TextImageRelation.ImageAboveText}
        End Function

        ' Copies the shared state onto the strip item.
        Friend Overridable Sub SyncItem()
            If Item Is Nothing Then Return
            Dim sp As SharedProps = SharedProps
            If Not TypeOf Item Is ToolStripControlHost Then Item.Text = If(InstanceProps.Caption, sp.Caption)
            Item.ToolTipText = sp.ToolTipText
            Item.Enabled = sp.Enabled
            Item.Visible = sp.Visible AndAlso InstanceProps.Visible <> DefaultableBoolean.False
            Dim img As Object = If(sp.AppearancesLarge.Appearance.Image, sp.AppearancesSmall.Appearance.Image)
            If TypeOf img Is Image Then Item.Image = CType(img, Image)
        End Sub
    End Class

    Public Class ToolsCollection
        Inherits OwnedSubObjectsCollectionBase(Of ToolBase, Object)

        Public Sub New(ByVal owner As Object)
            MyBase.New(owner)
        End Sub

        ' Places a new instance of the manager's tool of that key here.
        Public Function AddTool(ByVal key As String) As ToolBase
            Dim m As UltraToolbarsManager = ToolBase.ManagerOf(Owner)
            If m Is Nothing OrElse Not m.Tools.Exists(key) Then Throw New ArgumentException("No tool with key " & key, "key")
            Return Add(m.Tools(key).CreateInstance())
        End Function

        Protected Overrides Sub OnAdded(ByVal obj As ToolBase)
            MyBase.OnAdded(obj)
            UltraToolbarsManager.InvalidateOf(Owner)
        End Sub

        Protected Overrides Sub OnRemoved(ByVal obj As ToolBase)
            MyBase.OnRemoved(obj)
            UltraToolbarsManager.InvalidateOf(Owner)
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class StateButtonTool
        Inherits ToolBase

        Private mChecked As Boolean
        Public Property OptionSetKey As String
        Public Property ToolbarDisplayStyle As StateButtonToolbarDisplayStyle

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public Sub New(ByVal key As String, ByVal optionSetKey As String)
            MyBase.New(key)
            Me.OptionSetKey = optionSetKey
        End Sub

        ' Checked belongs to the root tool; checking one tool of an option set unchecks the rest.
        Public Property Checked As Boolean
            Get
                Return StateRoot(Of StateButtonTool)().mChecked
            End Get
            Set(ByVal value As Boolean)
                Dim root As StateButtonTool = StateRoot(Of StateButtonTool)()
                If root IsNot Me Then root.Checked = value : Return
                mChecked = value
                Dim m As UltraToolbarsManager = Manager
                If m Is Nothing Then Return
                If value AndAlso Not String.IsNullOrEmpty(OptionSetKey) Then
                    For Each t As ToolBase In m.Tools
                        Dim other As StateButtonTool = TryCast(t, StateButtonTool)
                        If other IsNot Nothing AndAlso other IsNot Me AndAlso String.Equals(other.OptionSetKey, OptionSetKey, StringComparison.OrdinalIgnoreCase) Then other.mChecked = False
                    Next
                End If
                m.SyncItems()
            End Set
        End Property

        Friend Overrides Function CreateInstance() As ToolBase
            Return New StateButtonTool(Key, OptionSetKey) With {.ToolbarDisplayStyle = ToolbarDisplayStyle}
        End Function

        Friend Overrides Sub SyncItem()
            MyBase.SyncItem()
            If TypeOf Item Is ToolStripButton Then CType(Item, ToolStripButton).Checked = Checked
            If TypeOf Item Is ToolStripMenuItem Then CType(Item, ToolStripMenuItem).Checked = Checked
        End Sub

        ' A click toggles the state; in an option set that allows no all-up state it only checks.
        Friend Sub ToggleByUser()
            Dim m As UltraToolbarsManager = Manager
            Dim os As OptionSet = Nothing
            If m IsNot Nothing AndAlso Not String.IsNullOrEmpty(OptionSetKey) AndAlso m.OptionSets.Exists(OptionSetKey) Then os = m.OptionSets(OptionSetKey)
            If Checked AndAlso os IsNot Nothing AndAlso Not os.AllowAllUp Then Return
            Checked = Not Checked
        End Sub
    End Class

    Public Class TextBoxTool
        Inherits ToolBase

        Private mText As String = ""

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public Property Text As String
            Get
                Return StateRoot(Of TextBoxTool)().mText
            End Get
            Set(ByVal value As String)
                Dim root As TextBoxTool = StateRoot(Of TextBoxTool)()
                If root IsNot Me Then root.Text = value : Return
                mText = If(value, "")
                If Manager IsNot Nothing Then Manager.SyncItems()
            End Set
        End Property

        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim box As New ToolStripTextBox()
            If InstanceProps.Width > 0 Then box.AutoSize = False : box.Width = InstanceProps.Width
            AddHandler box.TextChanged, Sub() If box.Text <> Text Then Text = box.Text
            AddHandler box.KeyUp, Sub(s, e) If Manager IsNot Nothing Then Manager.OnToolKeyUp(New ToolKeyEventArgs(Me, e))
            Return box
        End Function

        Friend Overrides Sub SyncItem()
            MyBase.SyncItem()
            If Item IsNot Nothing AndAlso Item.Text <> Text Then Item.Text = Text
        End Sub
    End Class

    Public Class ComboBoxTool
        Inherits ToolBase

        Private mValueList As ValueList
        Private mValue As Object
        Public Property DropDownStyle As DropDownStyle
        Public Property AutoComplete As Boolean
        Public Event ToolValueChanged As ToolEventHandler

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Private ReadOnly Property Root As ComboBoxTool
            Get
                Return StateRoot(Of ComboBoxTool)()
            End Get
        End Property

        Public Property ValueList As ValueList
            Get
                If Root IsNot Me Then Return Root.ValueList
                If mValueList Is Nothing Then mValueList = New ValueList
                Return mValueList
            End Get
            Set(ByVal value As ValueList)
                If Root IsNot Me Then Root.ValueList = value : Return
                mValueList = value
                UltraToolbarsManager.InvalidateOf(Me)
            End Set
        End Property

        Public Property Value As Object
            Get
                If Root IsNot Me Then Return Root.Value
                Return mValue
            End Get
            Set(ByVal value As Object)
                If Root IsNot Me Then Root.Value = value : Return
                If Object.Equals(mValue, value) Then Return
                mValue = value
                Dim m As UltraToolbarsManager = Manager
                If m Is Nothing Then
                    RaiseEvent ToolValueChanged(Me, New ToolEventArgs(Me))
                Else
                    For Each t As ComboBoxTool In m.InstancesOf(Of ComboBoxTool)(Key)
                        t.RaiseValueChanged()
                    Next
                    m.SyncItems()
                End If
            End Set
        End Property

        Public Property Text As String
            Get
                Return If(ValueList.GetText(Value), Convert.ToString(Value))
            End Get
            Set(ByVal value As String)
                Me.Value = value
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                For i As Integer = 0 To ValueList.ValueListItems.Count - 1
                    If Object.Equals(ValueList.ValueListItems(i).DataValue, Value) Then Return i
                Next
                Return -1
            End Get
            Set(ByVal value As Integer)
                Me.Value = If(value < 0, Nothing, ValueList.ValueListItems(value).DataValue)
            End Set
        End Property

        Public ReadOnly Property SelectedItem As ValueListItem
            Get
                Dim i As Integer = SelectedIndex
                Return If(i < 0, Nothing, ValueList.ValueListItems(i))
            End Get
        End Property

        Friend Sub RaiseValueChanged()
            RaiseEvent ToolValueChanged(Me, New ToolEventArgs(Me))
        End Sub

        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim box As New ToolStripComboBox()
            box.DropDownStyle = If(DropDownStyle = UltraWinToolbars.DropDownStyle.DropDown, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            If InstanceProps.Width > 0 Then box.Width = InstanceProps.Width
            For Each li As ValueListItem In ValueList.ValueListItems
                box.Items.Add(li)
            Next
            AddHandler box.SelectedIndexChanged, Sub() If box.SelectedIndex >= 0 Then Value = CType(box.SelectedItem, ValueListItem).DataValue
            AddHandler box.KeyUp, Sub(s, e) If Manager IsNot Nothing Then Manager.OnToolKeyUp(New ToolKeyEventArgs(Me, e))
            Return box
        End Function

        Friend Overrides Sub SyncItem()
            MyBase.SyncItem()
            Dim box As ToolStripComboBox = TryCast(Item, ToolStripComboBox)
            If box IsNot Nothing AndAlso box.SelectedIndex <> SelectedIndex AndAlso SelectedIndex < box.Items.Count Then box.SelectedIndex = SelectedIndex
        End Sub
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase

        Public ReadOnly Property Tools As ToolsCollection
        Public Property DropDownArrowStyle As DropDownArrowStyle

        Public Sub New(ByVal key As String)
            MyBase.New(key)
            Tools = New ToolsCollection(Me)
        End Sub

        Public ReadOnly Property NonInheritedTools As ToolsCollection
            Get
                Return Tools
            End Get
        End Property

        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim item As ToolStripDropDownItem = If(inMenu, CType(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton() With {.TextImageRelation = TextImageRelation.ImageAboveText})
            ' Menu tools without their own list show the root tool's list.
            Dim list As ToolsCollection = If(Tools.Count = 0 AndAlso TypeOf RootTool Is PopupMenuTool, CType(RootTool, PopupMenuTool).Tools, Tools)
            For Each t As ToolBase In list
                item.DropDownItems.Add(Manager.BuildItem(t, True))
            Next
            Return item
        End Function
    End Class

    Public Class GalleryToolItemSettings
        Public Property Appearance As New Appearance
    End Class

    Public Class GalleryToolItem
        Inherits KeyedSubObjectBase
        Public Property Title As String
        Public ReadOnly Property Settings As New GalleryToolItemSettings
    End Class

    Public Class GalleryToolItemCollection
        Inherits KeyedSubObjectsCollectionBase(Of GalleryToolItem)

        Public Overloads Function Add(ByVal key As String) As GalleryToolItem
            Return Add(New GalleryToolItem With {.Key = key})
        End Function
    End Class

    Public Class PopupGalleryTool
        Inherits ToolBase

        Private ReadOnly mItems As New GalleryToolItemCollection
        Public Property DropDownArrowStyle As DropDownArrowStyle
        Public Property ItemSizeInPreview As Size
        Public Property ShowItemText As ShowGalleryItemText
        Public Property ShowPreviewInRibbon As Boolean

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Public ReadOnly Property Items As GalleryToolItemCollection
            Get
                Return StateRoot(Of PopupGalleryTool)().mItems
            End Get
        End Property

        ''' <summary>
        ''' The gallery appears as a plain drop-down list of titled entries, rebuilt each time it
        ''' opens, rather than the library's gallery. ItemSizeInPreview, ShowItemText and
        ''' ShowPreviewInRibbon are never read.
        ''' </summary>
        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim item As New ToolStripDropDownButton() With {.TextImageRelation = TextImageRelation.ImageAboveText}
            AddHandler item.DropDownOpening, Sub()
                                                 item.DropDownItems.Clear()
                                                 For Each gi As GalleryToolItem In Items
                                                     item.DropDownItems.Add(If(gi.Title, gi.Key), TryCast(gi.Settings.Appearance.Image, Image))
                                                 Next
                                             End Sub
            item.DropDownItems.Add("")
            Return item
        End Function
    End Class

    Public Class ControlContainerTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            If Control Is Nothing Then Return New ToolStripLabel()
            Return New ToolStripControlHost(Control)
        End Function
    End Class

    Public Class PopupControlContainerTool
        Inherits ToolBase

        Public Sub New(ByVal key As String)
            MyBase.New(key)
        End Sub

        Friend Overrides Function CreateItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim item As New ToolStripDropDownButton() With {.TextImageRelation = TextImageRelation.ImageAboveText}
            If Control IsNot Nothing Then
                Dim dd As New ToolStripDropDown()
                dd.Items.Add(New ToolStripControlHost(Control))
                item.DropDown = dd
            End If
            Return item
        End Function
    End Class

    Public Class OptionSet
        Inherits OwnedSubObjectBase(Of UltraToolbarsManager)
        Public Property AllowAllUp As Boolean = True

        ' The checked state button of this set.
        Public ReadOnly Property SelectedTool As StateButtonTool
            Get
                If Owner Is Nothing Then Return Nothing
                Return Owner.Tools.OfType(Of StateButtonTool)().FirstOrDefault(Function(t) String.Equals(t.OptionSetKey, Key, StringComparison.OrdinalIgnoreCase) AndAlso t.Checked)
            End Get
        End Property

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class OptionSetCollection
        Inherits OwnedSubObjectsCollectionBase(Of OptionSet, UltraToolbarsManager)

        Friend Sub New(ByVal manager As UltraToolbarsManager)
            MyBase.New(manager)
        End Sub
    End Class

    Public Class ToolEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase

        Public Sub New(ByVal tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    Public Delegate Sub ToolEventHandler(ByVal sender As Object, ByVal e As ToolEventArgs)

    Public Class ToolClickEventArgs
        Inherits ToolEventArgs

        Public Sub New(ByVal tool As ToolBase)
            MyBase.New(tool)
        End Sub
    End Class

    Public Class ToolKeyEventArgs
        Inherits ToolEventArgs
        Public ReadOnly Property KeyEventArgs As KeyEventArgs

        Public Sub New(ByVal tool As ToolBase, ByVal e As KeyEventArgs)
            MyBase.New(tool)
            KeyEventArgs = e
        End Sub

        Public ReadOnly Property KeyCode As Keys
            Get
                Return KeyEventArgs.KeyCode
            End Get
        End Property
    End Class

End Namespace
