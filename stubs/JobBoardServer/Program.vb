' Stand-in for the eTeach and GetGot job boards (not the real services): starts JobBoard on 127.0.0.1.
' Usage: JobBoardServer.exe [port, 8020]; point the ADM parameters ETEACH_URL and GETGOT at it.
Module Program

    Sub Main(ByVal args() As String)
        Dim board As New JobBoard(If(args.Length > 0, CInt(args(0)), 8020))
        board.Serve("Job board stand-in listening on " & board.Address)
    End Sub

End Module
