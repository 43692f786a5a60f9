' Stand-in for a Dynamics NAV server (not the real product): starts NavServer on 127.0.0.1.
' Usage: DynamicsNavServer.exe [web-service port, 9047] [OData port, 9048] [data file, NavData.xml]
Module Program

    Sub Main(ByVal args() As String)
        Dim wsPort As Integer = If(args.Length > 0, CInt(args(0)), 9047)
        Dim odataPort As Integer = If(args.Length > 1, CInt(args(1)), 9048)
        Dim dataFile As String = If(args.Length > 2, args(2), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NavData.xml"))
        Dim server As New NavServer(dataFile, wsPort, odataPort)
        server.Serve("NAV stand-in listening on 127.0.0.1:" & wsPort & " and :" & odataPort & ", data in " & dataFile)
    End Sub

End Module
