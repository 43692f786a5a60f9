' Stand-in for the OLE DB provider of System.Data (stubs/System.Data.OleDb): the names the code
' makes. Compiled into each project that makes OLE DB objects, where these Friend types are taken
' in place of System.Data's, which Mono does not implement.
Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Inherits StandInConnection

        Public Sub New(Optional connectionString As String = "")
            MyBase.New(connectionString)
        End Sub
    End Class

    Friend Class OleDbCommand
        Inherits StandInCommand

        Public Sub New(Optional cmdText As String = "")
            MyBase.New(cmdText)
        End Sub
    End Class

    Friend Class OleDbDataAdapter
        Inherits StandInDataAdapter

        Public Sub New(Optional selectCommand As OleDbCommand = Nothing)
            MyBase.New(selectCommand)
        End Sub
    End Class

End Namespace
