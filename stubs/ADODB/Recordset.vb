' Stand-in for the ADODB COM library: Recordset. It holds the rows of its query in memory (a
' client-side cursor) and writes what the code adds, changes and deletes back to the one table
' that the query reads, by primary key (else by all original values), with parameters.
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace ADODB

    Public Class Recordset

        Friend Class Row
            Friend Values() As Object
            Friend Original() As Object     ' Nothing until the row is in the table
            Friend Changed() As Boolean
        End Class

        Private mFields As New Fields(Me)
        Private mRows As New List(Of Row)
        Private mPos As Integer
        Private mEditing As Boolean
        Private mDeleted As Boolean
        Private mState As Integer
        Private mConn As Connection
        Private mTable As String = ""

        ''' <summary>
        ''' Only stored. The rows are always held in memory, as with ADO's client cursor, whatever
        ''' this is set to.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer

        Public ReadOnly Property Fields As Fields
            Get
                Return mFields
            End Get
        End Property

        Public ReadOnly Property State As Integer
            Get
                Return mState
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return mPos >= mRows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return mPos < 0 OrElse mRows.Count = 0
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' Always the number of rows held, where ADO gives -1 for a forward-only server
                ' cursor.
                Return mRows.Count
            End Get
        End Property

        ' 1-based; -2 (adPosBOF) before the first row, -3 (adPosEOF) after the last.
        Public ReadOnly Property AbsolutePosition As Integer
            Get
                ' This can only be read in this stub. ADO also lets code set it to move to that
                ' row.
                If EOF Then Return -3
                If BOF Then Return -2
                Return mPos + 1
            End Get
        End Property

        ''' <summary>
        ''' CursorType, LockType and Options are ignored, so a recordset opened read-only can still
        ''' be changed and written back here, where ADO refuses updates to it.
        ''' </summary>
        Public Sub Open(Optional Source As Object = Nothing, Optional ActiveConnection As Object = Nothing,
                        Optional CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified,
                        Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional Options As Integer = -1)
            If mState = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            mRows = New List(Of Row) : mPos = 0 : mEditing = False : mDeleted = False
            ' Source must be text here. A Command object, which ADO's Open also takes, fails at
            ' this conversion.
            If Source Is Nothing OrElse CStr(Source) = "" Then
                mState = ObjectStateEnum.adStateOpen        ' opens empty with the appended fields
                Return
            End If
            mFields = New Fields(Me) : mTable = ""
            If TypeOf ActiveConnection Is Connection Then
                mConn = DirectCast(ActiveConnection, Connection)
            Else
                mConn = New Connection
                mConn.Open(CStr(ActiveConnection))
            End If
            If mConn.Provider.StartsWith("MSPersist", StringComparison.OrdinalIgnoreCase) Then
                FileFormats.LoadXml(Me, CStr(Source))
            ElseIf mConn.IsFileProvider Then
                FileFormats.LoadText(Me, mConn.DataSource, CStr(Source), Not Regex.IsMatch(mConn.ConnectionString, "HDR\s*=\s*No", RegexOptions.IgnoreCase))
            Else
                Load(mConn, CStr(Source))
            End If
            mState = ObjectStateEnum.adStateOpen
        End Sub

        ' Runs the (translated) SQL; a query's rows and columns fill this recordset. Returns the
        ' number of records affected (-1 for a query).
        Friend Function Load(conn As Connection, sql As String, Optional params As List(Of Parameter) = Nothing) As Integer
            mConn = conn
            If conn Is Nothing OrElse conn.State <> ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Using db = conn.Session(), cmd As New MySqlCommand(TSql.Translate(sql, Function(name) conn.ColumnType(name, sql)), db)
                cmd.CommandTimeout = conn.CommandTimeout
                For Each p In If(params, New List(Of Parameter))
                    cmd.Parameters.Add(New MySqlParameter With {.Value = If(p.Value, DBNull.Value)})
                Next
                Using rd = cmd.ExecuteReader()
                    If rd.FieldCount = 0 Then Return rd.RecordsAffected
                    Dim schema = rd.GetSchemaTable()
                    mFields = New Fields(Me)
                    For i = 0 To rd.FieldCount - 1
                        Dim col = schema.Rows(i)
                        Dim f As New Field(Me, i, rd.GetName(i), AdoType(rd.GetFieldType(i), rd.GetDataTypeName(i), CInt(col("ColumnSize"))), CInt(col("ColumnSize"))) With {
                            .BaseTable = If(TypeOf col("BaseTableName") Is String, CStr(col("BaseTableName")), ""),
                            .BaseColumn = If(TypeOf col("BaseColumnName") Is String, CStr(col("BaseColumnName")), ""),
                            .IsKey = col("IsKey").Equals(True), .IsAuto = col("IsAutoIncrement").Equals(True)}
                        If Not IsDBNull(col("NumericPrecision")) Then f.Precision = CByte(Math.Min(255, CInt(col("NumericPrecision"))))
                        If Not IsDBNull(col("NumericScale")) Then f.NumericScale = CByte(Math.Min(255, CInt(col("NumericScale"))))
                        mFields.List.Add(f)
                        If mTable = "" AndAlso f.BaseTable <> "" Then mTable = f.BaseTable
                    Next
                    While rd.Read()
                        Dim values(rd.FieldCount - 1) As Object
                        rd.GetValues(values)
                        AddRow(values, True)
                    End While
                    mState = ObjectStateEnum.adStateOpen
                    Return -1
                End Using
            End Using
        End Function

        Private Shared Function AdoType(t As Type, dbType As String, size As Integer) As DataTypeEnum
            Select Case Type.GetTypeCode(t)
                Case TypeCode.String
                    If dbType.StartsWith("CHAR", StringComparison.OrdinalIgnoreCase) Then Return DataTypeEnum.adChar
                    Return If(size > 8000, DataTypeEnum.adLongVarChar, DataTypeEnum.adVarChar)
                Case TypeCode.Int16 : Return DataTypeEnum.adSmallInt
                Case TypeCode.Int32, TypeCode.UInt16 : Return DataTypeEnum.adInteger
                Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64 : Return DataTypeEnum.adBigInt
                Case TypeCode.Byte, TypeCode.SByte : Return DataTypeEnum.adUnsignedTinyInt
                Case TypeCode.Boolean : Return DataTypeEnum.adBoolean
                Case TypeCode.Decimal : Return DataTypeEnum.adNumeric
                Case TypeCode.Double : Return DataTypeEnum.adDouble
                Case TypeCode.Single : Return DataTypeEnum.adSingle
                Case TypeCode.DateTime : Return If(dbType.ToUpperInvariant() = "DATE", DataTypeEnum.adDBDate, DataTypeEnum.adDBTimeStamp)
            End Select
            If t Is GetType(Guid) Then Return DataTypeEnum.adGUID
            If t Is GetType(TimeSpan) Then Return DataTypeEnum.adDBTime
            Return DataTypeEnum.adLongVarBinary
        End Function

        ' Used by the loaders: a field of a recordset being filled, and a row as read.
        Friend Sub AddField(f As Field)
            mFields.List.Add(f)
        End Sub

        Friend Sub AddRow(values() As Object, stored As Boolean)
            Dim r As New Row With {.Values = values, .Changed = New Boolean(values.Length - 1) {}}
            If stored Then r.Original = CType(values.Clone(), Object())
            mRows.Add(r)
        End Sub

        Friend Sub SetOpen()
            mState = ObjectStateEnum.adStateOpen
        End Sub

        Friend Function CurrentRow() As Row
            If mState <> ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            If EOF OrElse BOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.")
            Return mRows(mPos)
        End Function

        ' A value is converted to the field's type as ADO does on assignment (a date or number
        ' given as text); Nothing stores Null.
        Friend Sub SetValue(f As Field, value As Object)
            Dim r = CurrentRow()
            If value Is Nothing Then value = DBNull.Value
            If TypeOf value Is String Then
                Select Case f.Type
                    Case DataTypeEnum.adDBTimeStamp, DataTypeEnum.adDBDate
                        If IsDate(value) Then value = CDate(value)
                    Case DataTypeEnum.adNumeric, DataTypeEnum.adDecimal, DataTypeEnum.adDouble, DataTypeEnum.adSingle,
                         DataTypeEnum.adInteger, DataTypeEnum.adSmallInt, DataTypeEnum.adBigInt, DataTypeEnum.adUnsignedTinyInt
                        ' Any numeric text becomes a Decimal, whatever the field's numeric type,
                        ' so reading it back before a reload gives a Decimal where ADO gives the
                        ' field's own type.
                        If IsNumeric(value) Then value = CDec(value)
                End Select
            End If
            r.Values(f.Index) = value
            r.Changed(f.Index) = True
            mEditing = True
        End Sub

        Private Sub Settle()
            If mEditing Then Update()
            mDeleted = False
        End Sub

        Public Sub MoveFirst()
            Settle()
            mPos = 0
        End Sub

        Public Sub MoveLast()
            Settle()
            mPos = mRows.Count - 1
        End Sub

        Public Sub MoveNext()
            If mEditing Then Update()
            If mDeleted Then mDeleted = False : Return      ' the next row has moved up into place
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True.")
            mPos += 1
        End Sub

        Public Sub MovePrevious()
            Settle()
            If BOF Then Throw New InvalidOperationException("Either BOF or EOF is True.")
            mPos -= 1
        End Sub

        Public Sub AddNew()
            Settle()
            Dim values(mFields.Count - 1) As Object
            For i = 0 To values.Length - 1 : values(i) = DBNull.Value : Next
            AddRow(values, False)
            mPos = mRows.Count - 1
            mEditing = True
        End Sub

        ' Saves the current row: INSERT for a new row, UPDATE of the changed columns otherwise.
        Public Sub Update()
            ' Takes no Fields or Values arguments here, and writes at once even under
            ' adLockBatchOptimistic, where ADO waits for UpdateBatch.
            If Not mEditing Then Return
            Dim r = CurrentRow()
            If mTable <> "" Then
                Using db = mConn.Session(), cmd = db.CreateCommand()
                    Dim cols As New List(Of String), vals As New List(Of String), sets As New List(Of String)
                    For Each f As Field In mFields
                        If f.BaseTable <> mTable OrElse f.BaseColumn = "" OrElse Not r.Changed(f.Index) Then Continue For
                        cmd.Parameters.AddWithValue("@v" & f.Index, r.Values(f.Index))
                        cols.Add(Quote(f.BaseColumn))
                        vals.Add("@v" & f.Index)
                        sets.Add(Quote(f.BaseColumn) & " = @v" & f.Index)
                    Next
                    If r.Original Is Nothing Then
                        cmd.CommandText = "INSERT INTO " & Quote(mTable) & " (" & String.Join(", ", cols) & ") VALUES (" &
                            String.Join(", ", vals) & ")"
                        cmd.ExecuteNonQuery()
                        For Each f As Field In mFields      ' the number the table gave the new row
                            If f.IsAuto AndAlso f.BaseTable = mTable AndAlso Not r.Changed(f.Index) Then
                                r.Values(f.Index) = If(f.Type = DataTypeEnum.adInteger, CObj(CInt(cmd.LastInsertedId)), cmd.LastInsertedId)
                            End If
                        Next
                    ElseIf sets.Count > 0 Then
                        cmd.CommandText = "UPDATE " & Quote(mTable) & " SET " & String.Join(", ", sets) & Where(r, cmd)
                        cmd.ExecuteNonQuery()
                    End If
                End Using
            End If
            r.Original = CType(r.Values.Clone(), Object())
            r.Changed = New Boolean(r.Values.Length - 1) {}
            mEditing = False
        End Sub

        ''' <summary>
        ''' AffectRecords is ignored. Only the current row is removed.
        ''' </summary>
        Public Sub Delete(Optional AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            Dim r = CurrentRow()
            If mTable <> "" AndAlso r.Original IsNot Nothing Then
                Using db = mConn.Session(), cmd = db.CreateCommand()
                    cmd.CommandText = "DELETE FROM " & Quote(mTable) & Where(r, cmd)
                    cmd.ExecuteNonQuery()
                End Using
            End If
            mRows.RemoveAt(mPos)
            mEditing = False
            mDeleted = True
        End Sub

        ' The row as it stands in the table: by its primary key, else by every original value.
        Private Function Where(r As Row, cmd As MySqlCommand) As String
            Dim keyed = mFields.List.Where(Function(f) f.BaseTable = mTable AndAlso f.BaseColumn <> "").ToList()
            If keyed.Exists(Function(f) f.IsKey) Then keyed = keyed.FindAll(Function(f) f.IsKey)
            Dim terms As New List(Of String)
            For Each f In keyed
                If IsDBNull(r.Original(f.Index)) Then
                    terms.Add(Quote(f.BaseColumn) & " IS NULL")
                Else
                    cmd.Parameters.AddWithValue("@w" & f.Index, r.Original(f.Index))
                    terms.Add(Quote(f.BaseColumn) & " = @w" & f.Index)
                End If
            Next
            Return " WHERE " & String.Join(" AND ", terms) & If(keyed.Exists(Function(f) f.IsKey), "", " LIMIT 1")
        End Function

        Private Shared Function Quote(name As String) As String
            Return "`" & name.Replace("`", "``") & "`"
        End Function

        ' A second cursor on the same rows: what one adds, changes or deletes the other sees.
        Public Function Clone(Optional LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified) As Recordset
            ' LockType is ignored, so a clone asked for as read-only can still change and write
            ' rows here, unlike ADO.
            Dim rs As New Recordset With {.mRows = mRows, .mConn = mConn, .mTable = mTable, .mState = mState, .CursorLocation = CursorLocation}
            For Each f As Field In mFields
                rs.mFields.List.Add(f.CopyFor(rs))
            Next
            Return rs
        End Function

        ''' <summary>
        ''' Pending changes of the current row are dropped here without an error, where ADO refuses
        ''' to close while an edit is in progress.
        ''' </summary>
        Public Sub Close()
            If mState <> ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            mRows = New List(Of Row)
            mEditing = False
            mState = ObjectStateEnum.adStateClosed
        End Sub

    End Class

End Namespace
