' Holds a template's identifier and description as two string properties, each reading and writing
' its own private field unchanged, so an unset property returns Nothing.
Option Strict Off
Option Explicit On
Public Class Template
    Dim _templateId As String
    Dim _templateDesc As String

    Public Property Id As String
        Get
            Return _templateId
        End Get
        Set(value As String)
            _templateId = value
        End Set
    End Property

    Public Property TemplateDescription As String
        Get
            Return _templateDesc
        End Get
        Set(value As String)
            _templateDesc = value
        End Set
    End Property
End Class
