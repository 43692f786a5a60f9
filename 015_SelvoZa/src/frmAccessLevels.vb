' Edits the access-level rows that one user has in ADMACCLVL, using a Janus GridEX grid.
' GetArguments supplies the user id before the form loads. Loading then uses that id for column
' defaults, for the user drop-down and for the row query. The form builds one OleDb adapter with
' hand-written commands. The OK and Delete buttons send only the changed rows through that adapter
' on a fresh connection, then mark the grid's table as unchanged.
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports JSEnvironment = GarraRia.GlobalEnvironment

Public Class frmAccessLevels
    Dim mUserId As String
    ''' <summary>
    ''' Built once in SetupDataAdapter and shared by both save handlers. Each save attaches a new
    ''' connection to its commands.
    ''' </summary>
    Dim mDataAdapter As OleDbDataAdapter

    Public Sub GetArguments(userId As String)
        mUserId = userId
    End Sub

    Private Sub frmAccessLevels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        SetupDataAdapter()
        Dim t As GridEXTable = grdAccessLevels.RootTable
        ' Rows added in the grid start with the edited user's id and a U_VERSION of "!".
        t.Columns("USER_ID").DefaultValue = mUserId
        t.Columns("U_VERSION").DefaultValue = "!"
        With grdAccessLevels
            DirectCast(.DropDowns("USER_ID"), GridEX).SetDataBinding(GetUsers, "")
            .DataSource = GetAccessLevels()
        End With
    End Sub

    Private Sub SetupDataAdapter()
        mDataAdapter = New OleDbDataAdapter

        With mDataAdapter
            .SelectCommand = New OleDbCommand("select * from ADMACCLVL where USER_ID = ? and ACCESS_LEVEL = ?")
            With .SelectCommand.Parameters
                ' Original values make the select and delete match a row by the key it was loaded
                ' with, even if the grid changed its key columns.
                .Add("@USER_ID", OleDbType.VarChar, 10, "USER_ID").SourceVersion = DataRowVersion.Original
                .Add("@ACCESS_LEVEL", OleDbType.Numeric, 8, "ACCESS_LEVEL").SourceVersion = DataRowVersion.Original
            End With

            .InsertCommand = New OleDbCommand("insert into ADMACCLVL (USER_ID, U_VERSION, ACCESS_LEVEL, ALT_USER_ID) VALUES(?, ?, ?, ?)")
            With .InsertCommand.Parameters
                .Add("@USER_ID", OleDbType.VarChar, 10, "USER_ID")
                .Add("@U_VERSION", OleDbType.Char, 1, "U_VERSION")
                .Add("@ACCESS_LEVEL", OleDbType.Numeric, 8, "ACCESS_LEVEL")
                .Add("@ALT_USER_ID", OleDbType.VarChar, 10, "ALT_USER_ID")
            End With

            ' Parameters are positional, so their Add order must match the placeholders. The where
            ' clause matches the row's original ACCESS_LEVEL and ALT_USER_ID. If no row matches,
            ' Update raises DBConcurrencyException.
            .UpdateCommand = New OleDbCommand("update ADMACCLVL set ACCESS_LEVEL = ?, ALT_USER_ID = ? where USER_ID = ? and ACCESS_LEVEL = ? and ((? = 1 and ALT_USER_ID is null) or ALT_USER_ID = ?)")
            With .UpdateCommand.Parameters
                .Add("@ACCESS_LEVEL", OleDbType.Numeric, 8, "ACCESS_LEVEL")
                .Add("@ALT_USER_ID", OleDbType.VarChar, 10, "ALT_USER_ID")
                .Add("@USER_ID", OleDbType.VarChar, 10, "USER_ID")
                .Add("@ORIG_ACCESS_LEVEL", OleDbType.Numeric, 8, "ACCESS_LEVEL").SourceVersion = DataRowVersion.Original
                ' SourceColumnNullMapping sends 1 when the original ALT_USER_ID is null and 0
                ' otherwise. With a null original, the clause becomes "1 = 1 and ALT_USER_ID is
                ' null".
                With .Add("@IS_NULL_ALT_USER_ID", OleDbType.Integer, 0, "ALT_USER_ID")
                    .SourceVersion = DataRowVersion.Original
                    .SourceColumnNullMapping = True
                End With
                .Add("@ORIG_ALT_USER_ID", OleDbType.VarChar, 10, "ALT_USER_ID").SourceVersion = DataRowVersion.Original
            End With

            .DeleteCommand = New OleDbCommand("delete from ADMACCLVL where USER_ID = ? and ACCESS_LEVEL = ?")
            With .DeleteCommand.Parameters
                .Add("@USER_ID", OleDbType.VarChar, 10, "USER_ID").SourceVersion = DataRowVersion.Original
                .Add("@ACCESS_LEVEL", OleDbType.Numeric, 8, "ACCESS_LEVEL").SourceVersion = DataRowVersion.Original
            End With
        End With
    End Sub

    Private Function GetUsers() As DataTable
        ' Lists every user except the one being edited. Each NAME is rewritten as "NAME (USER_ID)"
        ' with the id's trailing spaces trimmed, so "X" with id "AB  " becomes "X (AB)".
        Using oleDbConnection As New OleDbConnection(JSEnvironment.mobjEnvironment.connectionString)
            oleDbConnection.Open()

            Dim dt As New DataTable
            Dim dbCmd = New OleDbCommand("select USER_ID, NAME from ADMUSER where USER_ID <> ? order by NAME")
            dbCmd.Parameters.AddWithValue("@USER_ID", mUserId)
            dbCmd.Connection = oleDbConnection
            Dim da As New OleDbDataAdapter(dbCmd)
            da.Fill(dt)
            Dim dr As DataRow
            For Each dr In dt.Rows
                dr("NAME") = dr("NAME") & " (" & RTrim(dr("USER_ID")) & ")"
            Next
            Return dt
        End Using
    End Function
    Private Function GetAccessLevels() As DataTable
        Using oleDbConnection As New OleDbConnection(JSEnvironment.mobjEnvironment.connectionString)
            oleDbConnection.Open()
            Dim dbCmd = New OleDbCommand("select * from ADMACCLVL where USER_ID = ? order by ACCESS_LEVEL")
            Dim dt As New DataTable
            dbCmd.Connection = oleDbConnection
            dbCmd.Parameters.AddWithValue("@USER_ID", mUserId)
            Dim da As New OleDbDataAdapter(dbCmd)

            da.Fill(dt)
            ' A composite key on USER_ID and ACCESS_LEVEL makes the table reject a second row with
            ' the same pair.
            Dim pk(1) As DataColumn
            pk(0) = dt.Columns("USER_ID")
            pk(1) = dt.Columns("ACCESS_LEVEL")
            dt.PrimaryKey = pk
            Return dt
        End Using
    End Function

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
   Handles btnDelete.Click
        If grdAccessLevels.RowCount < 1 Then
            Return
        End If
        ' The table is saved right after the delete, along with any other pending edits. If
        ' nothing is pending, the form closes instead. This happens, for example, when the deleted
        ' row had been added but never saved.
        grdAccessLevels.Delete()
        Dim t As DataTable = grdAccessLevels.DataSource
        Dim u As DataTable = t.GetChanges
        If u Is Nothing Then
            Close()
            Return
        End If
        Using cn As New OleDbConnection(JSEnvironment.mobjEnvironment.connectionString)
            ' Update opens and closes the connection itself. Using disposes of it afterwards.
            mDataAdapter.SelectCommand.Connection = cn
            mDataAdapter.InsertCommand.Connection = cn
            mDataAdapter.UpdateCommand.Connection = cn
            mDataAdapter.DeleteCommand.Connection = cn
            ' Only the changed copy is sent. AcceptChanges on the bound table keeps those rows
            ' from being sent again. If Update throws, that step is skipped and the edits stay
            ' pending.
            mDataAdapter.Update(u)
            t.AcceptChanges()
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
   Handles btnOk.Click
        ' Uses the same save path as Delete. After saving, the form stays open; it closes only
        ' when there were no changes.
        Dim t As DataTable = grdAccessLevels.DataSource
        Dim u As DataTable = t.GetChanges
        If u Is Nothing Then
            Close()
            Return
        End If

    Using cn As New OleDbConnection(JSEnvironment.mobjEnvironment.connectionString)
      mDataAdapter.SelectCommand.Connection = cn
      mDataAdapter.InsertCommand.Connection = cn
      mDataAdapter.UpdateCommand.Connection = cn
      mDataAdapter.DeleteCommand.Connection = cn
      mDataAdapter.Update(u)
      t.AcceptChanges()
    End Using

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles btnClose.Click
        ' Closes without saving, so any pending grid edits are dropped.
        Close()
    End Sub

End Class
