' Holds a field's descriptive settings as plain strings and builds a list of cross-reference items
' for it. Setting XRefEnt fills XRefListItems from a database query, while setting XRefList fills
' it by parsing a semicolon-separated string. Both setters append to the same list instead of
' replacing it.
Imports GarraRia.HRDataFunctions
Imports System.Runtime.InteropServices
Public Class DVField
    Private _Name As String
    Private _PrimaryKey As String
    Private _Type As String
    Private _Length As String
    Private _Scale As String
    Private _xrefent As String
    Private _xrefList As String
    Private _Precision As String
    ''' <summary>
    ''' This list is created once and never cleared, so setting XRefEnt or XRefList more than once
    ''' keeps adding items.
    ''' </summary>
    Private _XRefListItems As New List(Of String)

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property PrimaryKey As String
        Get
            Return _PrimaryKey
        End Get
        Set(ByVal value As String)
            _PrimaryKey = value
        End Set
    End Property

    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property

    Public Property Length As String
        Get
            Return _Length
        End Get
        Set(ByVal value As String)
            _Length = value
        End Set
    End Property

    Public Property Scale As String
        Get
            Return _Scale
        End Get
        Set(ByVal value As String)
            _Scale = value
        End Set
    End Property

    Public Property XRefEnt As String
        Get
            Return _xrefent
        End Get
        Set(ByVal value As String)
            _xrefent = value
            ' _xrefent is assigned first, so the query below reads the new XRefEnt value.
            GetXRefListFromSQL(value)
        End Set
    End Property

    Public Property XRefList As String
        Get
            Return _xrefList
        End Get
        Set(ByVal value As String)
            _xrefList = value
            SplitXrefList(value)
        End Set
    End Property

    Public Property Precision As String
        Get
            Return _Precision
        End Get
        Set(ByVal value As String)
            _Precision = value
        End Set
    End Property

    Public Property XRefListItems As List(Of String)
        Get
            Return _XRefListItems
        End Get
        Set(value As List(Of String))
            _XRefListItems = value
        End Set
    End Property

    Private Sub GetXRefListFromSQL(ByVal value As String)
        ' Both names are placed into the SQL text exactly as given, with no quoting.
        Dim SQL As String = String.Format("select {0} from {1}", value, XRefEnt)
        Dim rs As New ADODB.Recordset

        ' If the enquiry fails, the list is left unchanged.
        If gfncEnquiryRecordSet(SQL, rs, "") Then
            rs.MoveFirst()
            While Not rs.EOF
                ' Each row's value for that column is converted to text and added in the order the
                ' records are read.
                XRefListItems.Add(rs.Fields(value).Value.ToString())
                rs.MoveNext()
            End While
            gsubCloseRecordSet(rs)
        End If

    End Sub

    Private Sub SplitXrefList(ByVal listString As String)
        ' An empty string adds nothing, but Nothing would fail on .Length.
        If listString.Length >= 1 Then
            For Each element As String In listString.Split(";")
                ' For "A=1;B=2" this adds "A" and "B". An entry with no "=" is added whole, and a
                ' trailing ";" adds an empty item.
                Dim items As String() = element.Split("=")
                XRefListItems.Add(items(0).ToString())
            Next
        End If

    End Sub


End Class
