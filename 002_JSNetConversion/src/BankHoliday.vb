''' <summary>
''' Carries a bank holiday as two string properties, the plain value and a formatted one. Both
''' setters trim surrounding whitespace and store an empty string in place of Nothing, so after any
''' assignment the getters never return Nothing.
''' </summary>
Public Class BankHoliday

    Private _bank_holiday As String
    Public Property bank_holiday() As String
        Get
            Return _bank_holiday
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _bank_holiday = Trim(Value)
            Else
                _bank_holiday = ""
            End If
        End Set
    End Property

    Private _bank_holiday_formatted As String
    Public Property bank_holiday_formatted() As String
        Get
            Return _bank_holiday_formatted
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _bank_holiday_formatted = Trim(Value)
            Else
                _bank_holiday_formatted = ""
            End If
        End Set
    End Property

End Class
