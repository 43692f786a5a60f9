' Stand-in for the ADODB COM library: Connection. A connection string of the SQL Server kinds
' (SQLOLEDB/SQLNCLI/MSOLEDBSQL: Data Source, Initial Catalog, User Id, Password) opens that server
' and database on the MariaDB that stands in for SQL Server (port 3306 unless "server,port").
' Provider=MSPersist reads saved recordset files; the Jet/ACE text driver reads a folder of
' text files as tables.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace ADODB

    Public Class Connection

        Public Property ConnectionString As String = ""
        Public Property CommandTimeout As Integer = 30
        Friend DbString As String = ""
        Friend Provider As String = ""
        Friend DataSource As String = ""
        Private mState As Integer

        Public ReadOnly Property State As Integer
            Get
                Return mState
            End Get
        End Property

        Friend ReadOnly Property IsFileProvider As Boolean
            Get
                Return Provider.StartsWith("MSPersist", StringComparison.OrdinalIgnoreCase) OrElse
                    Provider.StartsWith("Microsoft.Jet", StringComparison.OrdinalIgnoreCase) OrElse
                    Provider.StartsWith("Microsoft.ACE", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public Sub Open(Optional ConnectionString As String = "")
            If ConnectionString <> "" Then Me.ConnectionString = ConnectionString
            Dim parts As New DbConnectionStringBuilder()
            parts.ConnectionString = Me.ConnectionString
            Provider = Part(parts, "Provider")
            DataSource = Part(parts, "Data Source", "Server", "Address")
            If Not IsFileProvider Then
                Dim server As String = DataSource, port As UInteger = 3306
                If server.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase) Then server = server.Substring(4)
                If server.Contains(",") Then port = CUInt(server.Substring(server.IndexOf(","c) + 1)) : server = server.Substring(0, server.IndexOf(","c))
                If server.Contains("\") Then server = server.Substring(0, server.IndexOf("\"c))
                Dim target As New MySqlConnectionStringBuilder With {
                    .Server = server, .Port = port,
                    .Database = Part(parts, "Initial Catalog", "Database"),
                    .UserID = Part(parts, "User Id", "UID", "User"),
                    .Password = Part(parts, "Password", "PWD"),
                    .SslMode = MySqlSslMode.None, .AllowUserVariables = True,
                    .ConvertZeroDateTime = True, .DefaultCommandTimeout = CUInt(CommandTimeout)}
                DbString = target.ConnectionString
                Session().Dispose()     ' fails as ADO's Open does when the server refuses
            End If
            mState = ObjectStateEnum.adStateOpen
        End Sub

        Private Shared Function Part(parts As DbConnectionStringBuilder, ParamArray keys() As String) As String
            Dim value As Object = Nothing
            For Each key In keys
                If parts.TryGetValue(key, value) Then Return CStr(value).Trim()
            Next
            Return ""
        End Function

        Public Function Execute(CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional Options As Integer = -1) As Recordset
            Dim rs As New Recordset
            RecordsAffected = rs.Load(Me, CommandText)
            Return rs
        End Function

        Public Sub Close()
            mState = ObjectStateEnum.adStateClosed
        End Sub

        ' The type of the column name (table.column, or column of a table the SQL names), "" if none.
        Friend Function ColumnType(name As String, sql As String) As String
            Dim m = Regex.Match(name, "^(?:\[?(\w+)\]?\.)?\[?(\w+)\]?$")
            If Not m.Success Then Return ""
            Using db = Session(), cmd As New MySqlCommand("select TABLE_NAME, DATA_TYPE from information_schema.COLUMNS where TABLE_SCHEMA = DATABASE() and COLUMN_NAME = @c", db)
                cmd.Parameters.AddWithValue("@c", m.Groups(2).Value)
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        Dim table = rd.GetString(0)
                        If If(m.Groups(1).Success, String.Equals(table, m.Groups(1).Value, StringComparison.OrdinalIgnoreCase), Regex.IsMatch(sql, "\b" & table & "\b", RegexOptions.IgnoreCase)) Then Return rd.GetString(1)
                    End While
                End Using
            End Using
            Return ""
        End Function

        ' A MariaDB session from the pool for one statement, so that recordsets, writes and
        ' background readers never share one session (a recordset also writes back after its
        ' connection was closed).
        Friend Function Session() As MySqlConnection
            Dim db As New MySqlConnection(DbString)
            db.Open()
            Return db
        End Function

    End Class

End Namespace
