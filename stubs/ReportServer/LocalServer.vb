' Stand-in support (not any real product's code) shared by the local stand-in servers ReportServer,
' JobBoardServer, QueryEngine and DynamicsNavServer, and linked into each: an HttpListener on
' 127.0.0.1 at the server's ports, whose requests a background thread hands one at a time to the
' server's Handle; a request that Handle fails on is answered by the server's Failed.
Imports System.Net
Imports System.Text

Public MustInherit Class LocalServer

    Private ReadOnly listener As New HttpListener

    Protected Sub New(ByVal ParamArray ports() As Integer)
        For Each port In ports
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Next
    End Sub

    Public Sub Start()
        listener.Start()
        Dim worker As New Threading.Thread(AddressOf Listen) With {.IsBackground = True}
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    ''' <summary>Starts the server, writes the message and serves until the process ends.</summary>
    Public Sub Serve(ByVal message As String)
        Start()
        Console.WriteLine(message)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Private Sub Listen()
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Handle(ctx)
            Catch ex As Exception
                ' A client that has gone cannot be answered: the server goes on with the next.
                Try
                    Failed(ctx, ex)
                Catch
                End Try
            End Try
        End While
    End Sub

    ''' <summary>Answers one request.</summary>
    Protected MustOverride Sub Handle(ByVal ctx As HttpListenerContext)

    ''' <summary>Answers a request that Handle failed on.</summary>
    Protected MustOverride Sub Failed(ByVal ctx As HttpListenerContext, ByVal ex As Exception)

    Protected Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal body() As Byte)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = body.Length
        ctx.Response.OutputStream.Write(body, 0, body.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>A text reply, in UTF-8 without a byte-order mark.</summary>
    Protected Shared Sub Reply(ByVal ctx As HttpListenerContext, ByVal status As Integer, ByVal contentType As String, ByVal body As String)
        Reply(ctx, status, contentType, New UTF8Encoding(False).GetBytes(body))
    End Sub

End Class
