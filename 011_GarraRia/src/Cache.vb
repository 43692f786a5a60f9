Option Strict Off
Option Explicit On

''' <summary>
''' Values kept for the life of the process, by key. Adding a key again replaces its value;
''' Get returns Nothing for a key never added (a value of Nothing is still an item).
''' </summary>
Public Class Cache

    Public Class CacheItem
        Public ReadOnly Property Key As String
        Public ReadOnly Property Value As Object

        Public Sub New(ByVal strKey As String, ByVal objValue As Object)
            Key = strKey
            Value = objValue
        End Sub
    End Class

    Private Shared ReadOnly mItems As New Concurrent.ConcurrentDictionary(Of String, CacheItem)

    Public Shared Sub Add(ByVal strKey As String, ByVal objValue As Object)
        mItems(strKey) = New CacheItem(strKey, objValue)
    End Sub

    Public Shared Function [Get](ByVal strKey As String) As CacheItem
        Dim objItem As CacheItem = Nothing
        mItems.TryGetValue(strKey, objItem)
        Return objItem
    End Function

    Public Shared Sub Remove(ByVal strKey As String)
        Dim objItem As CacheItem = Nothing
        mItems.TryRemove(strKey, objItem)
    End Sub

End Class
