' Stand-in for the Infragistics.Win assembly: the shared enums, Appearance, ValueList and the
' UIElement tree with its creation-filter hook that the other Infragistics stand-ins use.
Namespace Infragistics.Win

    Public Enum DefaultableBoolean
        [Default] = 0
        [True] = 1
        [False] = 2
    End Enum

    Public Enum UIElementBorderStyle
        [Default] = 0
        None
        Solid
        Dashed
        Dotted
        Inset
        Raised
        Rounded1
        Rounded4
    End Enum

    Public Enum GradientStyle
        [Default] = 0
        None
        Vertical
        Horizontal
    End Enum

    Public Enum HAlign
        [Default] = 0
        Left
        Center
        Right
    End Enum

    Public Enum VAlign
        [Default] = 0
        Top
        Middle
        Bottom
    End Enum

    Public Enum Alpha
        [Default] = 0
        Opaque
        Transparent
        UseAlphaLevel
    End Enum

    Public Class FontData
        Public Property Bold As DefaultableBoolean
    End Class

    Public MustInherit Class AppearanceBase
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderColor2 As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Image As Object
        Public Property TextHAlign As HAlign
        Public Property TextVAlign As VAlign
        Public Property ThemedElementAlpha As Alpha
        Public Property BorderAlpha As Alpha
        Public Property ImageBackground As Image
        Public Property FontData As New FontData

        Public Property TextVAlignAsString As String
            Get
                Return TextVAlign.ToString()
            End Get
            Set(ByVal value As String)
                TextVAlign = CType([Enum].Parse(GetType(VAlign), value, True), VAlign)
            End Set
        End Property

        Public Sub Reset()
            BackColor = Color.Empty : BackColor2 = Color.Empty : BackGradientStyle = GradientStyle.Default
            BorderColor = Color.Empty : BorderColor2 = Color.Empty : ForeColor = Color.Empty
            Image = Nothing : TextHAlign = HAlign.Default : TextVAlign = VAlign.Default
            ThemedElementAlpha = Alpha.Default : BorderAlpha = Alpha.Default : ImageBackground = Nothing : FontData = New FontData
        End Sub
    End Class

    Public Class Appearance
        Inherits AppearanceBase
        Public Property Key As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Tag As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal dataValue As Object, ByVal displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub

        Public Overrides Function ToString() As String
            Return If(DisplayText, Convert.ToString(DataValue))
        End Function
    End Class

    Public Class ValueListItemsCollection
        Inherits List(Of ValueListItem)

        Public Overloads Function Add(ByVal dataValue As Object, ByVal displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function
    End Class

    Public Class ValueList
        Public Property Key As String
        Public Property SelectedIndex As Integer = -1
        Public Property PreferredDropDownSize As Size
        Public ReadOnly Property ValueListItems As New ValueListItemsCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal id As Integer)
        End Sub

        Public ReadOnly Property SelectedItem As ValueListItem
            Get
                Return If(SelectedIndex >= 0 AndAlso SelectedIndex < ValueListItems.Count, ValueListItems(SelectedIndex), Nothing)
            End Get
        End Property

        ' The display text of the item holding the given value, or Nothing.
        Public Function GetText(ByVal dataValue As Object) As String
            For Each item As ValueListItem In ValueListItems
                If Object.Equals(item.DataValue, dataValue) OrElse Convert.ToString(item.DataValue) = Convert.ToString(dataValue) Then Return item.DisplayText
            Next
            Return Nothing
        End Function
    End Class

    ' One piece of a control's drawn surface, with its rectangle, children and the object it shows.
    Public Class UIElement
        Public Property Rect As Rectangle
        Public Property Parent As UIElement
        Private mEnabled As Boolean = True
        Public Property Context As Object
        Public Property SelectableItem As Object
        Public ReadOnly Property ChildElements As New List(Of UIElement)

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As UIElement, ByVal rect As Rectangle)
            Me.Parent = parent
            Me.Rect = rect
            If parent IsNot Nothing Then parent.ChildElements.Add(Me)
        End Sub

        Public Overridable Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
            End Set
        End Property

        Public Function GetDescendant(ByVal type As Type) As UIElement
            For Each child As UIElement In ChildElements
                If type.IsInstanceOfType(child) Then Return child
                Dim found As UIElement = child.GetDescendant(type)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        ' The deepest element under the point.
        Public Overridable Function ElementFromPoint(ByVal point As Point) As UIElement
            If Not Rect.Contains(point) Then Return Nothing
            For Each child As UIElement In ChildElements
                Dim found As UIElement = child.ElementFromPoint(point)
                If found IsNot Nothing Then Return found
            Next
            Return Me
        End Function

        ' The first object of the given type shown by this element or one of its parents.
        Public Function GetContext(ByVal type As Type) As Object
            Dim e As UIElement = Me
            While e IsNot Nothing
                If e.Context IsNot Nothing AndAlso type.IsInstanceOfType(e.Context) Then Return e.Context
                e = e.Parent
            End While
            Return Nothing
        End Function
    End Class

    Public Class EditorWithTextUIElement
        Inherits UIElement
        Public Property Text As String

        Public Sub New(ByVal parent As UIElement, ByVal rect As Rectangle, ByVal text As String)
            MyBase.New(parent, rect)
            Me.Text = text
        End Sub
    End Class

    Public Interface IUIElementCreationFilter
        Sub AfterCreateChildElements(ByVal parent As UIElement)
        Function BeforeCreateChildElements(ByVal parent As UIElement) As Boolean
    End Interface

End Namespace

Namespace Infragistics.Win.AppStyling

    ' Holds the application style library that was loaded last.
    Public NotInheritable Class StyleManager
        Private Sub New()
        End Sub

        Public Shared Property StyleLibrary As Byte()

        ''' <summary>
        ''' This stub only keeps the bytes in StyleLibrary, whereas the Infragistics StyleManager
        ''' applies the loaded style library to the application's controls.
        ''' </summary>
        Public Shared Sub Load(ByVal stream As IO.Stream)
            If stream Is Nothing Then Throw New ArgumentNullException("stream")
            Using ms As New IO.MemoryStream
                stream.CopyTo(ms)
                StyleLibrary = ms.ToArray()
            End Using
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.IGControls

    Public Class IGMenuItem
        Inherits MenuItem

        Public Sub New(ByVal text As String, ByVal onClick As EventHandler)
            MyBase.New(text, onClick)
        End Sub
    End Class

End Namespace
