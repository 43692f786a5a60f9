''' <summary>
''' Holds an employee identifier. The setter trims the value and stores an empty string when given
''' Nothing.
''' </summary>
Public Class HRRecord

    Private _emp_id As String
    Public Property emp_id() As String
    Get
        Return _emp_id
    End Get
    Set(ByVal Value As String)
        If Not Value Is Nothing Then
            _emp_id = Trim(Value)
        Else
            _emp_id = ""
        End If
    End Set
    End Property

End Class
