' Stand-in for the finance system's query engine web service (not the real product): starts
' QueryEngineServer on 127.0.0.1.
' Usage: QueryEngine.exe [port, 8766] [templates file, Templates.xml] [MySQL connection string]
Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8766)
        Dim templates As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates.xml"))
        Dim connection As String = If(args.Length > 2, args(2), "Server=127.0.0.1;Port=3306;Database=SELVOZA;User Id=selvoza;Password=selvoza")
        Dim server As New QueryEngineServer(templates, connection, port)
        server.Serve("Query engine stand-in listening on http://127.0.0.1:" & port & "/, templates in " & templates)
    End Sub

End Module
