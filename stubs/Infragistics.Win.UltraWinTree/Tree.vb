' Stand-in for the Infragistics.Win.UltraWinTree assembly: UltraTree on a TreeView, with keyed
' nodes whose appearances (image, bold font, colours) are put on the TreeView nodes.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTree

    Public Class NodeOverride
        Public Property NodeAppearance As New Appearance
        ''' <summary>
        ''' HotTracking, ImageSize and the hot-tracking and active-node appearances are only stored
        ''' here, because the drawing reads nothing but NodeAppearance; UltraTree uses them when it
        ''' paints nodes.
        ''' </summary>
        Public Property HotTrackingNodeAppearance As New Appearance
        Public Property ActiveNodeAppearance As New Appearance
        Public Property HotTracking As DefaultableBoolean
        Public Property ImageSize As Size
    End Class

    Public Class UltraTreeColumnSet
        Public Property Key As String
    End Class

    Public Class ColumnSettings
        Public Property RootColumnSet As UltraTreeColumnSet
    End Class

    Public Class UltraTreeNode
        Inherits TreeNode

        Public ReadOnly Property Override As New NodeOverride

        Public Sub New(ByVal key As String, ByVal text As String)
            MyBase.New(text)
            Name = key
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return Name
            End Get
        End Property

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes)
            End Get
        End Property

        Public ReadOnly Property HasNodes As Boolean
            Get
                Return MyBase.Nodes.Count > 0
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(ByVal value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Shadows Property Selected As Boolean
            Get
                Return TreeView IsNot Nothing AndAlso TreeView.SelectedNode Is Me
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso TreeView IsNot Nothing Then TreeView.SelectedNode = Me
            End Set
        End Property
    End Class

    Public Class TreeNodesCollection
        Inherits Infragistics.Shared.ListBase(Of UltraTreeNode)
        Private ReadOnly mNodes As TreeNodeCollection

        Friend Sub New(ByVal nodes As TreeNodeCollection)
            mNodes = nodes
        End Sub

        Protected Overrides ReadOnly Property List As List(Of UltraTreeNode)
            Get
                Return mNodes.OfType(Of UltraTreeNode)().ToList()
            End Get
        End Property

        ''' <summary>
        ''' No key check is made, so a key that is already present is added again; UltraTree throws
        ''' for a key that already exists in the tree.
        ''' </summary>
        Public Function Add(ByVal key As String, ByVal text As String) As UltraTreeNode
            Dim n As New UltraTreeNode(key, text)
            mNodes.Add(n)
            Return n
        End Function

        Public Function Add(ByVal key As String) As UltraTreeNode
            Return Add(key, key)
        End Function

        Public Function Exists(ByVal key As String) As Boolean
            Return mNodes.ContainsKey(key)
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal key As String) As UltraTreeNode
            Get
                Return CType(mNodes(key), UltraTreeNode)
            End Get
        End Property

        Public Sub Clear()
            mNodes.Clear()
        End Sub
    End Class

    Public Class UltraTree
        Inherits TreeView

        Public ReadOnly Property Override As New NodeOverride
        Public ReadOnly Property ColumnSettings As New ColumnSettings
        Public Property Appearance As New Appearance
        Private mBorderStyle As UIElementBorderStyle

        Public Shadows ReadOnly Property Nodes As TreeNodesCollection
            Get
                Return New TreeNodesCollection(MyBase.Nodes)
            End Get
        End Property

        Public Shadows Property BorderStyle As UIElementBorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As UIElementBorderStyle)
                mBorderStyle = value
                ' Every style except None becomes a single-line border here, while UltraTree draws
                ' the dashed, dotted, rounded and other styles.
                MyBase.BorderStyle = If(value = UIElementBorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Property ActiveNode As UltraTreeNode
            Get
                Return TryCast(SelectedNode, UltraTreeNode)
            End Get
            Set(ByVal value As UltraTreeNode)
                SelectedNode = value
            End Set
        End Property

        Public Function GetNodeFromPoint(ByVal x As Integer, ByVal y As Integer) As UltraTreeNode
            Return TryCast(GetNodeAt(x, y), UltraTreeNode)
        End Function

        Public Function GetNodeFromPoint(ByVal p As Point) As UltraTreeNode
            Return GetNodeFromPoint(p.X, p.Y)
        End Function

        Public Shadows Sub EndUpdate()
            ' Appearances reach the TreeView nodes only here and when the handle is created, and
            ' only bold, back colour and image are copied; a later change shows only after the
            ' next EndUpdate. UltraTree applies appearance changes, including fore colour,
            ' whenever it repaints.
            ApplyAppearances(MyBase.Nodes)
            MyBase.EndUpdate()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            ApplyAppearances(MyBase.Nodes)
        End Sub

        ' Puts the tree's and each node's appearance onto the TreeView nodes.
        Private Sub ApplyAppearances(ByVal nodes As TreeNodeCollection)
            If Not Appearance.BackColor.IsEmpty Then BackColor = Appearance.BackColor
            For Each n As TreeNode In nodes
                Dim u As UltraTreeNode = TryCast(n, UltraTreeNode)
                If u IsNot Nothing Then
                    Dim a As Appearance = u.Override.NodeAppearance
                    If a.FontData.Bold = DefaultableBoolean.True Then u.NodeFont = New Font(Font, FontStyle.Bold)
                    If Not a.BackColor.IsEmpty Then u.BackColor = a.BackColor
                    Dim img As Image = TryCast(a.Image, Image)
                    If img IsNot Nothing Then
                        If ImageList Is Nothing Then ImageList = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}
                        Dim key As String = "img" & img.GetHashCode()
                        If Not ImageList.Images.ContainsKey(key) Then ImageList.Images.Add(key, img)
                        u.ImageKey = key
                        u.SelectedImageKey = key
                    End If
                End If
                ApplyAppearances(n.Nodes)
            Next
        End Sub
    End Class

End Namespace
