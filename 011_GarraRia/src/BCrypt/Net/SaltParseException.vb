Imports System.Runtime.Serialization

Namespace BCrypt.Net
''' <summary>
''' Exception type for salt parsing failures; it adds no members of its own and only passes its
''' arguments to ApplicationException.
''' </summary>
Public Class SaltParseException
    Inherits ApplicationException

    Public Sub New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    ''' <summary>
    ''' This constructor is used when the exception is deserialized.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
    End Sub
End Class
End Namespace
