' Stand-in for an SSRS report server (not the real product): starts ReportServer on 127.0.0.1.
' Usage: ReportServer.exe [port, 8080] [catalog file, Reports.txt]
Module Program

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8080)
        Dim catalogFile As String = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports.txt"))
        Dim server As New ReportServerHost(catalogFile, port)
        server.Serve("Report server stand-in listening on http://127.0.0.1:" & port & "/ReportServer, catalog in " & catalogFile)
    End Sub

End Module
