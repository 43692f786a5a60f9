Imports System.Threading

''' <summary>
''' Shows Cursor while the user interface thread has been busy for longer than Delay: a message
''' filter marks when the thread starts work, the Idle event when it ends, and a background thread
''' watches the time between.
''' </summary>
Public NotInheritable Class AutoWaitCursor
    Implements IMessageFilter

    Public Shared Property Cursor As Cursor = Cursors.WaitCursor
    Public Shared Property Delay As TimeSpan = TimeSpan.FromMilliseconds(150)
    Public Shared Property MainWindowHandle As IntPtr

    Private Shared busy As Boolean
    Private Shared busySince As DateTime
    Private Shared shown As Boolean
    Private Shared watcher As Thread

    Private Sub New()
    End Sub

    Public Shared Sub Start()
        If watcher IsNot Nothing Then Exit Sub
        Application.AddMessageFilter(New AutoWaitCursor)
        AddHandler Application.Idle, AddressOf ApplicationIdle
        watcher = New Thread(AddressOf Watch) With {.IsBackground = True, .Name = "AutoWaitCursor"}
        watcher.Start()
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If Not busy Then
            busySince = DateTime.Now
            busy = True
        End If
        Return False
    End Function

    Private Shared Sub ApplicationIdle(sender As Object, e As EventArgs)
        busy = False
        If shown Then
            shown = False
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Shared Sub Watch()
        Do
            Thread.Sleep(CInt(Math.Max(10, Delay.TotalMilliseconds / 2)))
            If busy AndAlso Not shown AndAlso MainWindowHandle <> IntPtr.Zero AndAlso DateTime.Now - busySince > Delay Then
                shown = True
                System.Windows.Forms.Cursor.Current = Cursor
            End If
        Loop
    End Sub

End Class
