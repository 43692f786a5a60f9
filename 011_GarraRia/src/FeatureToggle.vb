''' <summary>
''' Plain data holder for a feature toggle, with seven string properties (including the ids), each
''' backed by its own private field. Setters store values unchecked, and the empty constructor
''' leaves every property Nothing until a caller fills it in. Ids and status are kept as text, so
''' any conversion or comparison is left to the code that uses this object.
''' </summary>
Public Class FeatureToggle

    Dim _code, _toggleDesc, _activationCode, _status, _templateId As String
    Dim _toggleId, _statusId As String


    Public Sub New()
    End Sub

    Property ToggleId As String
        Get
            Return _toggleId
        End Get
        Set(value As String)
            _toggleId = value
        End Set
    End Property

    Property Code As String
        Get
            Return _code
        End Get
        Set(value As String)
            _code = value
        End Set
    End Property

    Property ToggleDescription As String
        Get
            Return _toggleDesc
        End Get
        Set(value As String)
            _toggleDesc = value
        End Set
    End Property

    Property ActivationCode As String
        Get
            Return _activationCode
        End Get
        Set(value As String)
            _activationCode = value
        End Set
    End Property

    Property Status As String
        Get
            Return _status
        End Get
        Set(value As String)
            _status = value
        End Set
    End Property

    Property TemplateId As String
        Get
            Return _templateId
        End Get
        Set(value As String)
            _templateId = value
        End Set
    End Property

    Property StatusId As String
        Get
            Return _statusId
        End Get
        Set(value As String)
            _statusId = value
        End Set
    End Property

End Class
