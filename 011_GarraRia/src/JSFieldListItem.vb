''' <summary>
''' Holds one entry of a field list: a key/value pair whose value supplies the displayed text, plus
''' string attributes describing the field, such as type, size, default, filter, tooltip, name and
''' group. ToString returns the value's text, so anything that shows the object by its string form
''' shows the value. Most attributes are plain stored strings, but FieldUpdate and FieldMandatory
''' fall back to "Y" and "N" when unset or empty. FieldCaptionAmended is worked out on each read
''' from the value plus markers for a default, a filter and a tooltip, and assignments to it are
''' ignored.
''' </summary>
Public Class JSFieldListItem
    Dim _key As Object
    Dim _value As Object
    Dim _FieldType As String
    Dim _FieldUpdate As String
    Dim _FieldSize As String
    Dim _FieldMandatory As String
    Dim _FieldClearOnSubmit As String
    Dim _FieldTooltip As String
    Dim _FieldDefault As String
    Dim _FieldDefaultType As String
    Dim _FieldFilter As String
    Dim _FieldName As String
    Dim _GroupID As String
    Dim _FieldCaptionAmended As String

    ''' <summary>
    ''' Key and Value are kept as Object, so any type can serve as either; every other attribute
    ''' stays Nothing until its property is set.
    ''' </summary>
    Sub New(key As Object, value As Object)
        _key = key
        _value = value
    End Sub

    Public Overloads Overrides Function ToString() As String
        Return _value.ToString
    End Function

    Public Property Key As Object
        Get
            Return _key
        End Get
        Set(value As Object)
            _key = value
        End Set
    End Property

    Public Property Value As Object
        Get
            Return _value
        End Get
        Set(value As Object)
            _value = value
        End Set
    End Property

    Public Property FieldType As String
        Get
            Return _FieldType
        End Get
        Set(value As String)
            _FieldType = value
        End Set
    End Property

    Public Property FieldUpdate As String
        Get
            ' VB string equality treats Nothing as equal to String.Empty, so a field that was
            ' never set also reads as "Y".
            If _FieldUpdate = String.Empty Then
                Return "Y"
            Else
                Return _FieldUpdate
            End If

        End Get
        Set(value As String)
            ' An empty or Nothing assignment stores "Y" itself, so the backing field and the
            ' getter agree.
            If value = String.Empty Then
                _FieldUpdate = "Y"
            Else
                _FieldUpdate = value
            End If
        End Set
    End Property

    Public Property FieldSize As String
        Get
            Return _FieldSize
        End Get
        Set(value As String)
            _FieldSize = value
        End Set
    End Property

    Public Property FieldMandatory As String
        Get
            ' Same rule as FieldUpdate, but the fallback is "N": a Nothing or empty value reads
            ' and stores as "N".
            If _FieldMandatory = String.Empty Then
                Return "N"
            Else
                Return _FieldMandatory
            End If

        End Get
        Set(value As String)
            If value = String.Empty Then
                _FieldMandatory = "N"
            Else
                _FieldMandatory = value
            End If
        End Set
    End Property

    Public Property FieldTooltip As String
        Get
            Return _FieldTooltip
        End Get
        Set(value As String)
            _FieldTooltip = value
        End Set
    End Property
    Public Property FieldClearOnSubmit As String
        Get
            Return _FieldClearOnSubmit
        End Get
        Set(value As String)
            _FieldClearOnSubmit = value
        End Set
    End Property
    Public Property FieldDefault As String
        Get
            Return _FieldDefault
        End Get
        Set(value As String)
            _FieldDefault = value
        End Set
    End Property
    Public Property FieldDefaultType As String
        Get
            Return _FieldDefaultType
        End Get
        Set(value As String)
            _FieldDefaultType = value
        End Set
    End Property
    Public Property FieldFilter As String
        Get
            Return _FieldFilter
        End Get
        Set(value As String)
            _FieldFilter = value
        End Set
    End Property
    Public Property FieldName As String
        Get
            Return _FieldName
        End Get
        Set(value As String)
            _FieldName = value
        End Set
    End Property
    Public Property GroupID As String
        Get
            Return _GroupID
        End Get
        Set(value As String)
            _GroupID = value
        End Set
    End Property

    Public Property FieldCaptionAmended() As String
        Get
            ' The caption is rebuilt from Value on every read, and the backing field only holds
            ' the last result. Markers are added in the fixed order D, F, T, and unset attributes
            ' count as "", so they add nothing. Example: Value "Name", default "0", no filter and
            ' tooltip "Help" give "Name (D) (T)".
            _FieldCaptionAmended = Me.Value
            If Me._FieldDefault <> "" Then
                ' Both branches append " (D)" when the default is non-empty, so FieldType does not
                ' change the result here.
                If Me._FieldType <> "B" Then
                    _FieldCaptionAmended = _FieldCaptionAmended & " (D)"
                Else
                    If Me._FieldDefault <> "" Then
                        _FieldCaptionAmended = _FieldCaptionAmended & " (D)"
                    End If
                End If
            End If
            If Me._FieldFilter <> "" Then
                _FieldCaptionAmended = _FieldCaptionAmended & " (F)"
            End If
            If Me._FieldTooltip <> "" Then
                _FieldCaptionAmended = _FieldCaptionAmended & " (T)"
            End If
            Return _FieldCaptionAmended
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
End Class
