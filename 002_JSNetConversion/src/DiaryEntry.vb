''' <summary>
''' Every setter trims and stores an empty string for Nothing. A property never set still reads
''' Nothing, and CreateRows writes these values unchanged.
''' </summary>
Public Class DiaryEntry

    ''' <summary>
    ''' Getters hand back the backing field as stored, so trimming happens only on write; setting
    ''' seq_id to "  42 " later reads "42".
    ''' </summary>
    Private _seq_id As String
    Public Property seq_id() As String
        Get
            Return _seq_id
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _seq_id = Trim(Value)
            Else
                _seq_id = ""
            End If
        End Set
    End Property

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

    Private _date As String
    ''' <summary>
    ''' The brackets escape the Date keyword so that the property can still be named date.
    ''' </summary>
    Public Property [date]() As String
        Get
            Return _date
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                ' The value is stored as yyyy-MM-ddTHH:mm:ss, so "2023-12-25" becomes
                ' "2023-12-25T00:00:00". Any value FormatDateTimeIso8601 cannot parse is stored as
                ' an empty string rather than kept.
                Value = FormatDateTimeIso8601(Value)
                ' Trim runs on the formatter's result, so FormatDateTimeIso8601 receives the value
                ' with any surrounding spaces still in place.
                _date = Trim(Value)
            Else
                _date = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' No check limits am_pm to particular values, so any string, such as "xx", is stored as given
    ''' apart from trimming.
    ''' </summary>
    Private _am_pm As String
    Public Property am_pm() As String
        Get
            Return _am_pm
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _am_pm = Trim(Value)
            Else
                _am_pm = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' type_id stays a string with no numeric conversion, so " 07 " is stored as "07" with its
    ''' leading zero kept.
    ''' </summary>
    Private _type_id As String
    Public Property type_id() As String
        Get
            Return _type_id
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _type_id = Trim(Value)
            Else
                _type_id = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only outer spaces are removed; inner spacing, as in "half  day", is kept exactly.
    ''' </summary>
    Private _description As String
    Public Property description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _description = Trim(Value)
            Else
                _description = ""
            End If
        End Set
    End Property

    Private _knownas As String
    Public Property knownas() As String
        Get
            Return _knownas
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                _knownas = Trim(Value)
            Else
                _knownas = ""
            End If
        End Set
    End Property

    Private _tool_tip_text As String
    Public Property tool_tip_text() As String
        Get
            Return _tool_tip_text
        End Get
        Set(ByVal Value As String)
            ' Assigning "" and assigning Nothing both leave "" here, so after any set the two
            ' cases cannot be told apart.
            If Not Value Is Nothing Then
                _tool_tip_text = Trim(Value)
            Else
                _tool_tip_text = ""
            End If
        End Set
    End Property

End Class
