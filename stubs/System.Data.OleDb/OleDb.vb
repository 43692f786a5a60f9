' Stand-in for the OLE DB provider of System.Data, which Mono does not implement: connection,
' command, parameters and data adapter over the local MariaDB through MySqlConnector. The
' connection string is mapped and the T-SQL translated by the ADODB stand-in's own code; each "?"
' in the command text takes the next parameter's value. The names the code makes
' (OleDbConnection, OleDbCommand, OleDbDataAdapter) are declared over these classes in
' Linked/OleDb.vb and Linked/OleDb.cs, compiled into each project that makes them.
Imports System.Data.Common
Imports MySqlConnector

Namespace System.Data.OleDb

    ''' <summary>
    ''' Unlike OLE DB, each command runs on a session of its own rather than on the connection's one
    ''' session. That session is closed after a non-query or scalar, and with the reader otherwise.
    ''' Only the parameters' values and order reach the server: their types, sizes and directions
    ''' and the command's CommandType are ignored, so output parameters are never filled.
    ''' </summary>
    Public Class StandInConnection
        Inherits DbConnection

        Private mAdo As ADODB.Connection

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String

        ''' <summary>
        ''' Opens a new ADODB connection in place of any earlier one, where OleDbConnection throws
        ''' InvalidOperationException on a connection already open.
        ''' </summary>
        Public Overrides Sub Open()
            Dim ado As New ADODB.Connection
            ado.Open(ConnectionString)
            mAdo = ado
        End Sub

        Public Overrides Sub Close()
            mAdo = Nothing
        End Sub

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(mAdo Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ' A MariaDB session from the pool for one statement, as the ADODB stand-in takes.
        Friend Function Session() As MySqlConnection
            If mAdo Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Return mAdo.Session()
        End Function

        ''' <summary>
        ''' Database and ServerVersion are always empty here, where OleDbConnection reports the open
        ''' connection's values.
        ''' </summary>
        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return If(mAdo Is Nothing, "", mAdo.DataSource)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' ChangeDatabase and transactions throw NotSupportedException here, while OleDbConnection
        ''' supports both.
        ''' </summary>
        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New StandInCommand("") With {.Connection = Me}
        End Function

    End Class

    Public Class StandInCommand
        Inherits DbCommand

        Private ReadOnly mParameters As New StandInParameterCollection

        Public Sub New(commandText As String)
            Me.CommandText = commandText
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both
        Protected Overrides Property DbConnection As DbConnection
        Protected Overrides Property DbTransaction As DbTransaction

        Public Shadows ReadOnly Property Parameters As StandInParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        ' The translated statement on a session of its own, with the parameters' values in order.
        Private Function Statement() As MySqlCommand
            Dim conn = TryCast(DbConnection, StandInConnection)
            If conn Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Dim cmd As New MySqlCommand(ADODB.TSql.Translate(CommandText), conn.Session()) With {.CommandTimeout = CommandTimeout}
            For Each p As DbParameter In mParameters
                cmd.Parameters.Add(New MySqlParameter With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd = Statement(), db = cmd.Connection
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd = Statement(), db = cmd.Connection
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return Statement().ExecuteReader(behavior Or CommandBehavior.CloseConnection)
        End Function

        ''' <summary>
        ''' Prepare and Cancel do nothing here, unlike OleDbCommand's.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New StandInParameter
        End Function

    End Class

    Public Class StandInParameter
        Inherits DbParameter

        Public Overrides Property DbType As DbType = DbType.String
        Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable As Boolean
        Public Overrides Property ParameterName As String = ""
        Public Overrides Property Size As Integer
        Public Overrides Property SourceColumn As String = ""
        Public Overrides Property SourceColumnNullMapping As Boolean
        Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value As Object

        Public Overrides Sub ResetDbType()
        End Sub

    End Class

    Public Class StandInParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mList As New List(Of DbParameter)

        ''' <summary>
        ''' The OleDbType is dropped, so the value goes to the server untyped.
        ''' </summary>
        Public Overloads Function Add(parameterName As String, oleDbType As OleDbType, size As Integer, sourceColumn As String) As StandInParameter
            Dim p As New StandInParameter With {.ParameterName = parameterName, .Size = size, .SourceColumn = sourceColumn}
            mList.Add(p)
            Return p
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As StandInParameter
            Dim p As New StandInParameter With {.ParameterName = parameterName, .Value = value}
            mList.Add(p)
            Return p
        End Function

        Public Overloads Overrides Function Add(value As Object) As Integer
            mList.Add(DirectCast(value, DbParameter))
            Return mList.Count - 1
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return mList
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mList.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return mList(index)
        End Function

        ''' <summary>
        ''' A name not in the list throws ArgumentOutOfRangeException from the list, where
        ''' OleDbParameterCollection throws IndexOutOfRangeException.
        ''' </summary>
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return mList(IndexOf(parameterName))
        End Function

        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            mList(index) = value
        End Sub

        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            mList(IndexOf(parameterName)) = value
        End Sub

        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return mList.FindIndex(Function(p) p.ParameterName = parameterName)
        End Function

        Public Overrides Function IndexOf(value As Object) As Integer
            Return mList.IndexOf(TryCast(value, DbParameter))
        End Function

        Public Overrides Function Contains(parameterName As String) As Boolean
            Return IndexOf(parameterName) >= 0
        End Function

        Public Overrides Function Contains(value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub Insert(index As Integer, value As Object)
            mList.Insert(index, DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub Remove(value As Object)
            mList.Remove(DirectCast(value, DbParameter))
        End Sub

        Public Overrides Sub RemoveAt(index As Integer)
            mList.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(parameterName As String)
            mList.RemoveAt(IndexOf(parameterName))
        End Sub

        Public Overrides Sub Clear()
            mList.Clear()
        End Sub

        Public Overrides Sub AddRange(values As Array)
            mList.AddRange(values.Cast(Of DbParameter))
        End Sub

        Public Overrides Sub CopyTo(array As Array, index As Integer)
            DirectCast(mList, ICollection).CopyTo(array, index)
        End Sub

    End Class

    Public Class StandInDataAdapter
        Inherits DbDataAdapter

        Public Sub New(selectCommand As StandInCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Shadows Property SelectCommand As StandInCommand
            Get
                Return MyBase.SelectCommand
            End Get
            Set(value As StandInCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand As StandInCommand
            Get
                Return MyBase.InsertCommand
            End Get
            Set(value As StandInCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand As StandInCommand
            Get
                Return MyBase.UpdateCommand
            End Get
            Set(value As StandInCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand As StandInCommand
            Get
                Return MyBase.DeleteCommand
            End Get
            Set(value As StandInCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

        ' The rows of an ADODB recordset, from its current row on, as the table srcTable of the
        ' data set (added when it has none); returns the number of rows added.
        Public Overloads Function Fill(dataSet As DataSet, ADODBRecordSet As Object, srcTable As String) As Integer
            Dim rs = DirectCast(ADODBRecordSet, ADODB.Recordset)
            Dim table = If(dataSet.Tables(srcTable), dataSet.Tables.Add(srcTable))
            For Each fld As ADODB.Field In rs.Fields
                ' Every column is typed Object and the added rows stay in the Added state.
                ' OleDbDataAdapter instead maps the field types and, with AcceptChangesDuringFill
                ' on by default, leaves the rows Unchanged.
                If Not table.Columns.Contains(fld.Name) Then table.Columns.Add(fld.Name, GetType(Object))
            Next
            Dim count = 0
            Do While Not rs.EOF
                Dim row = table.NewRow()
                For Each fld As ADODB.Field In rs.Fields
                    row(fld.Name) = If(fld.Value, DBNull.Value)
                Next
                table.Rows.Add(row)
                count += 1
                rs.MoveNext()
            Loop
            Return count
        End Function

    End Class

End Namespace
