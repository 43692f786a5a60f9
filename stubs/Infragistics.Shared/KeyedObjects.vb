' Stand-in for the Infragistics.Shared assembly: keyed objects, the keyed collections and the event managers the
' other Infragistics stand-ins build on, and the notifying collection the Janus stand-ins build on.
Namespace Infragistics.Shared

    Public Class KeyedSubObjectBase
        Public Property Key As String = ""
        Public Property Tag As Object
        Public Overrides Function ToString() As String
            Return Key
        End Function
    End Class

    ''' <summary>A keyed object that knows the owner of the collection holding it and its place there (set as it is added).</summary>
    Public Class OwnedSubObjectBase(Of TOwner As Class)
        Inherits KeyedSubObjectBase
        Friend mOwner As TOwner
        Friend mList As IList

        Public ReadOnly Property Owner As TOwner
            Get
                Return mOwner
            End Get
        End Property

        ' The position in the owner's collection, or -1 when in none.
        Public ReadOnly Property Index As Integer
            Get
                Return If(mList Is Nothing, -1, mList.IndexOf(Me))
            End Get
        End Property
    End Class

    ''' <summary>Which of a control's events are raised: all unless turned off, one by one or together.</summary>
    Public Class EventManagerBase(Of TEventId)
        Private ReadOnly mDisabled As New HashSet(Of TEventId)
        Public Property AllEventsEnabled As Boolean = True

        Public Sub SetEnabled(ByVal id As TEventId, ByVal enabled As Boolean)
            If enabled Then mDisabled.Remove(id) Else mDisabled.Add(id)
        End Sub

        Public Function IsEnabled(ByVal id As TEventId) As Boolean
            Return AllEventsEnabled AndAlso Not mDisabled.Contains(id)
        End Function
    End Class

    ''' <summary>A list read by position and in order: the subclass gives the list.</summary>
    Public MustInherit Class ListBase(Of T)
        Implements IEnumerable(Of T)

        Protected MustOverride ReadOnly Property List As List(Of T)

        Default Public Overridable ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ' A list of keyed objects, reached by position or by key (keys compare without case).
    Public Class KeyedSubObjectsCollectionBase(Of T As KeyedSubObjectBase)
        Inherits ListBase(Of T)

        Private ReadOnly mList As New List(Of T)
        Private ReadOnly mByKey As New Dictionary(Of String, T)(StringComparer.OrdinalIgnoreCase)
        Public Event Changed As EventHandler

        Protected Overrides ReadOnly Property List As List(Of T)
            Get
                Return mList
            End Get
        End Property

        Default Public Overridable Overloads ReadOnly Property Item(ByVal key As String) As T
            Get
                Dim o As T = Find(key)
                If o Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return o
            End Get
        End Property

        Public Function IndexOf(ByVal key As String) As Integer
            Return List.FindIndex(Function(o) String.Equals(o.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function IndexOf(ByVal obj As T) As Integer
            Return List.IndexOf(obj)
        End Function

        Public Function Exists(ByVal key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        ' By the key index, or by a search when a key changed after the object was added.
        Private Function Find(ByVal key As String) As T
            Dim o As T = Nothing
            If key IsNot Nothing AndAlso mByKey.TryGetValue(key, o) AndAlso String.Equals(o.Key, key, StringComparison.OrdinalIgnoreCase) AndAlso List.Contains(o) Then Return o
            Dim i As Integer = IndexOf(key)
            Return If(i < 0, Nothing, List(i))
        End Function

        Public Function Contains(ByVal obj As T) As Boolean
            Return List.Contains(obj)
        End Function

        Public Overridable Function Add(ByVal obj As T) As T
            Insert(List.Count, obj)
            Return obj
        End Function

        Public Overridable Sub Insert(ByVal index As Integer, ByVal obj As T)
            If obj.Key <> "" AndAlso Exists(obj.Key) Then Throw New ArgumentException("Key already exists: " & obj.Key, "key")
            List.Insert(index, obj)
            If obj.Key <> "" Then mByKey(obj.Key) = obj
            OnAdded(obj)
            OnChanged()
        End Sub

        Public Sub AddRange(ByVal objs() As T)
            For Each o As T In objs
                Add(o)
            Next
        End Sub

        Public Sub Remove(ByVal obj As T)
            If List.Remove(obj) Then Unindex(obj) : OnRemoved(obj) : OnChanged()
        End Sub

        Public Sub Remove(ByVal key As String)
            Dim i As Integer = IndexOf(key)
            If i >= 0 Then RemoveAt(i)
        End Sub

        Public Sub RemoveAt(ByVal index As Integer)
            Dim o As T = List(index)
            List.RemoveAt(index)
            Unindex(o)
            OnRemoved(o)
            OnChanged()
        End Sub

        Public Sub Clear()
            Dim old As New List(Of T)(List)
            List.Clear()
            mByKey.Clear()
            For Each o As T In old
                OnRemoved(o)
            Next
            OnChanged()
        End Sub

        Private Sub Unindex(ByVal obj As T)
            Dim o As T = Nothing
            If obj.Key IsNot Nothing AndAlso mByKey.TryGetValue(obj.Key, o) AndAlso o Is obj Then mByKey.Remove(obj.Key)
        End Sub

        Protected Overridable Sub OnAdded(ByVal obj As T)
        End Sub

        Protected Overridable Sub OnRemoved(ByVal obj As T)
        End Sub

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>The keyed collection of one owner: an object added gets the owner, one removed loses it.</summary>
    Public Class OwnedSubObjectsCollectionBase(Of T As OwnedSubObjectBase(Of TOwner), TOwner As Class)
        Inherits KeyedSubObjectsCollectionBase(Of T)
        Protected ReadOnly Owner As TOwner

        Public Sub New(ByVal owner As TOwner)
            Me.Owner = owner
        End Sub

        Protected Overrides Sub OnAdded(ByVal obj As T)
            obj.mOwner = Owner
            obj.mList = List
        End Sub

        Protected Overrides Sub OnRemoved(ByVal obj As T)
            obj.mOwner = Nothing
            obj.mList = Nothing
        End Sub
    End Class

    ''' <summary>A collection that hands each item put in to OnItemSet and tells OnChanged of every change.</summary>
    Public MustInherit Class NotifyingCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Protected Overridable Sub OnItemSet(ByVal item As T)
        End Sub

        Protected MustOverride Sub OnChanged()

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            OnItemSet(item)
            OnChanged()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item)
            OnItemSet(item)
            OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            OnChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnChanged()
        End Sub
    End Class

End Namespace
