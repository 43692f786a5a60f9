' Holds an arbitrary key object paired with a value object, and renders as text through the value
' only, so the key stays out of any display text.
Option Explicit On
Option Strict On

Public Class EvriMex
    Private _key As Object
    Private _value As Object

    Public Sub New(ByVal key As Object, ByVal value As Object)

        _key = key
        _value = value

	End Sub

    Public Overrides Function ToString() As String

        ' Throws if the value is Nothing, because ToString is called on it without a check.
        Return _value.ToString

    End Function


#Region "Properties"

    Public Property Key() As Object
        Get
            Return _key
        End Get
        Set(ByVal value As Object)
            _key = value
        End Set
    End Property

    Public Property Value() As Object
        Get
            Return _value
        End Get
        Set(ByVal value As Object)
            _value = value
        End Set
    End Property

#End Region

End Class
