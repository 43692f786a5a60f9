' Stand-in for the ADODB COM library: Field and Fields, the columns of a Recordset. Value reads
' and writes the recordset's current row.
Namespace ADODB

    Public Class Field

        Private ReadOnly mRs As Recordset
        Friend ReadOnly Index As Integer
        Friend BaseTable As String = ""
        Friend BaseColumn As String = ""
        Friend IsKey As Boolean
        Friend IsAuto As Boolean

        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As DataTypeEnum
        Public ReadOnly Property DefinedSize As Integer
        Public Property Precision As Byte
        Public Property NumericScale As Byte

        Friend Sub New(rs As Recordset, index As Integer, name As String, type As DataTypeEnum, definedSize As Integer)
            mRs = rs
            Me.Index = index
            Me.Name = name
            Me.Type = type
            Me.DefinedSize = definedSize
        End Sub

        Friend Function CopyFor(rs As Recordset) As Field
            Return New Field(rs, Index, Name, Type, DefinedSize) With {.BaseTable = BaseTable, .BaseColumn = BaseColumn,
                .IsKey = IsKey, .IsAuto = IsAuto, .Precision = Precision, .NumericScale = NumericScale}
        End Function

        Public Property Value As Object
            Get
                Return mRs.CurrentRow().Values(Index)
            End Get
            Set(value As Object)
                mRs.SetValue(Me, value)
            End Set
        End Property

    End Class

    Public Class Fields
        Implements IEnumerable

        Private ReadOnly mRs As Recordset
        Friend ReadOnly List As New List(Of Field)

        Friend Sub New(rs As Recordset)
            mRs = rs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ' A field by position or by name (names match without regard to case, as ADO's do).
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    Dim found = List.Find(Function(f) String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                    Return found
                End If
                ' An index beyond the list throws ArgumentOutOfRangeException here, where ADO
                ' raises the same cannot-be-found error that it raises for a wrong name.
                Return List(CInt(Index))
            End Get
        End Property

        ' Adds a column to a recordset that is not open yet; Recordset.Open() with no source then
        ' opens it empty with these columns.
        Public Sub Append(Name As String, Type As DataTypeEnum, Optional DefinedSize As Integer = 0)
            If mRs.State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            If List.Exists(Function(f) String.Equals(f.Name, Name, StringComparison.OrdinalIgnoreCase)) Then Throw New ArgumentException("Field '" & Name & "' already exists.")
            ' Append takes no Attributes or FieldValue arguments in this stub, unlike ADO's.
            List.Add(New Field(mRs, List.Count, Name, Type, DefinedSize))
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function

    End Class

End Namespace
