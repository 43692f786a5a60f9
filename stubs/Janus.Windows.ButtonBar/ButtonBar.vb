' Stand-in for Janus.Windows.ButtonBar (Janus button bar control): a panel with one header button
' per group and the selected group's items in a ListView, holding what the menu builder sets.

Namespace Janus.Windows.ButtonBar

    Public Enum ButtonBarView
        LargeIcons
        SmallIcons
    End Enum

    Public Class ButtonBar
        Inherits Panel

        Private ReadOnly mGroups As ButtonBarGroupCollection
        Private ReadOnly mList As New ListView()
        Private mSelected As ButtonBarGroup

        Public Sub New()
            mGroups = New ButtonBarGroupCollection(Me)
            mList.MultiSelect = False
            Controls.Add(mList)
        End Sub

        Public ReadOnly Property Groups As ButtonBarGroupCollection
            Get
                Return mGroups
            End Get
        End Property

        Friend Property SelectedGroup As ButtonBarGroup
            Get
                Return mSelected
            End Get
            Set(value As ButtonBarGroup)
                mSelected = value
                Rebuild()
            End Set
        End Property

        ' Lays out the headers (groups up to the selected one at the top, the rest at the bottom)
        ' and lists the selected group's items between them.
        Friend Sub Rebuild()
            If mSelected IsNot Nothing AndAlso Not mGroups.Contains(mSelected) Then mSelected = Nothing
            SuspendLayout()
            For Each c As Control In Controls.Cast(Of Control).ToArray()
                If c IsNot mList Then Controls.Remove(c) : c.Dispose()
            Next
            Const H As Integer = 24
            Dim selIndex As Integer = If(mSelected Is Nothing, mGroups.Count - 1, mGroups.IndexOf(mSelected))
            Dim below As Integer = mGroups.Count - 1 - selIndex
            For i As Integer = 0 To mGroups.Count - 1
                Dim g As ButtonBarGroup = mGroups(i)
                Dim header As New Button With {.Text = g.Text, .Width = ClientSize.Width, .Height = H,
                    .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or If(i <= selIndex, AnchorStyles.Top, AnchorStyles.Bottom),
                    .Top = If(i <= selIndex, i * H, ClientSize.Height - (mGroups.Count - i) * H)}
                AddHandler header.Click, Sub() g.Selected = True
                Controls.Add(header)
            Next
            mList.SetBounds(0, (selIndex + 1) * H, ClientSize.Width, Math.Max(0, ClientSize.Height - (selIndex + 1 + below) * H))
            mList.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            mList.Items.Clear()
            If mSelected IsNot Nothing Then
                mList.View = If(mSelected.View = ButtonBarView.LargeIcons, View.LargeIcon, View.SmallIcon)
                For Each item As ButtonBarItem In mSelected.Items
                    mList.Items.Add(New ListViewItem(item.Text) With {.Name = item.Key, .ForeColor = item.FormatStyle.ForeColor, .Tag = item})
                Next
            End If
            ResumeLayout()
        End Sub

    End Class

    Public Class ButtonBarGroupCollection
        Inherits Infragistics.Shared.NotifyingCollection(Of ButtonBarGroup)

        Private ReadOnly mOwner As ButtonBar

        Friend Sub New(owner As ButtonBar)
            mOwner = owner
        End Sub

        ''' <summary>The group with this key, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(key As String) As ButtonBarGroup
            Get
                Return Me.FirstOrDefault(Function(g) g.Key = key)
            End Get
        End Property

        Protected Overrides Sub OnItemSet(item As ButtonBarGroup)
            item.Owner = mOwner
        End Sub

        Protected Overrides Sub OnChanged()
            mOwner.Rebuild()
        End Sub
    End Class

    Public Class ButtonBarGroup
        Private ReadOnly mItems As ButtonBarItemCollection
        Private mText As String = ""

        Public Sub New()
            mItems = New ButtonBarItemCollection(Me)
        End Sub

        Public Property Key As String = ""
        Public Property View As ButtonBarView = ButtonBarView.SmallIcons
        Friend Property Owner As ButtonBar

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Items As ButtonBarItemCollection
            Get
                Return mItems
            End Get
        End Property

        ''' <summary>Setting it to True makes this the group whose items the bar shows.</summary>
        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedGroup Is Me
            End Get
            Set(value As Boolean)
                If Owner Is Nothing Then Return
                If value Then
                    Owner.SelectedGroup = Me
                ElseIf Owner.SelectedGroup Is Me Then
                    Owner.SelectedGroup = Nothing
                End If
            End Set
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Rebuild()
        End Sub
    End Class

    Public Class ButtonBarItemCollection
        Inherits Infragistics.Shared.NotifyingCollection(Of ButtonBarItem)

        Private ReadOnly mGroup As ButtonBarGroup

        Friend Sub New(group As ButtonBarGroup)
            mGroup = group
        End Sub

        Protected Overrides Sub OnChanged()
            mGroup.Changed()
        End Sub
    End Class

    Public Class ButtonBarItem
        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String = ""
        Public Property Key As String = ""
        ''' <summary>
        ''' SmallImageIndex is only stored here: the list has no image list, so each item shows its
        ''' text without its icon, unlike the real Janus button bar, which draws the item's image.
        ''' </summary>
        Public Property SmallImageIndex As Integer = -1
        Public ReadOnly Property FormatStyle As New ButtonBarFormatStyle()
    End Class

    Public Class ButtonBarFormatStyle
        Public Property ForeColor As Color = SystemColors.ControlText
    End Class

End Namespace
