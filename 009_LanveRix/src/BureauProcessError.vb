''' <summary>
''' Holds one failure as an organisation name paired with an error description. Both values are
''' plain settable properties, and the constructor sets the organisation first and then the
''' description.
''' </summary>
Public Class BureauProcessError
    Private _Organisation As String
    Public Property Organisation() As String
        Get
            Return _Organisation
        End Get
        Set(ByVal value As String)
            _Organisation = value
        End Set
    End Property

    Private _ErrorDescription As String
    Public Property ErrorDescription() As String
        Get
            Return _ErrorDescription
        End Get
        Set(ByVal value As String)
            _ErrorDescription = value
        End Set
    End Property

    Public Sub New(ByVal org As String, ByVal err As String)
        Organisation = org
        ErrorDescription = err
    End Sub
End Class
