' Holds a toggle's code, identifier, description and activation code as four string properties,
' each backed by its own private field; values pass through with no validation or defaulting, so
' an unset property returns Nothing rather than an empty string.
Option Strict Off
Option Explicit On
Public Class Toggle
    Dim _code As String
    Dim _Id As String
    Dim _desc As String
    Dim _activationCode As String

    Public Property Code As String
        Get
            Return _code
        End Get
        Set(value As String)
            _code = value
        End Set
    End Property

    Public Property Id As String
        Get
            Return _Id
        End Get
        Set(value As String)
            _Id = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _desc
        End Get
        Set(value As String)
            _desc = value
        End Set
    End Property

    Public Property ActivationCode As String
        Get
            Return _activationCode
        End Get
        Set(value As String)
            _activationCode = value
        End Set
    End Property
End Class
