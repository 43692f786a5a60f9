' Shows a frmProgress window and animates it from a BackgroundWorker for as long as the caller
' keeps Loading True. gfncLoadWithProgress creates and shows the window, then starts the worker.
' The worker runs gfncLoadingProcess, which steps the window's progress every half second. When
' Loading becomes False the loop ends, and cleanup closes the window and disposes the worker.
' Loading must already be True before gfncLoadWithProgress is called; otherwise the loop exits at
' once and the window closes immediately.
Imports System.ComponentModel
Public Class LoadingProgress

    Private bgw As New System.ComponentModel.BackgroundWorker
    Private ChangeMessage As Boolean = False
    Public Property progress As frmProgress
    Private mPosition As Integer
    Private mLoading As Boolean
    Private mMessage As String

    ' window is defined as just another property.
    ' Loading indicated when progress window is active
    Public Property MyPosition As Integer
        Get
            MyPosition = mPosition
        End Get
        Set(value As Integer)
            mPosition = value
        End Set
    End Property

    Public Property Loading As Boolean
        Get
            Loading = mLoading
        End Get
        Set(value As Boolean)
            mLoading = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return mMessage
        End Get
        Set(ByVal value As String)
            mMessage = value
            ' Setting Message before gfncLoadWithProgress has created the window fails, because
            ' progress is still Nothing.
            progress.lblLoading.Text = Me.Message
        End Set
    End Property

    ''' <summary>
    ''' Executes Update display on handle
    ''' </summary>
    ''' <remarks></remarks>
    Private Event RefreshDisplay As RefreshDisplayEventHandler

    Public Sub New()

    End Sub

    Public Sub gfncLoadWithProgress(Optional ByVal message As String = "Loading...")

        progress = New frmProgress
        progress.lblLoading.Text = message
        progress.Show()
        Me.mMessage = message
        ' Each call replaces the worker and the window with new ones.
        bgw = New System.ComponentModel.BackgroundWorker
        AddHandler bgw.DoWork, AddressOf gfncLoadingProcess
        AddHandler bgw.RunWorkerCompleted, AddressOf cleanup
        bgw.RunWorkerAsync()

    End Sub

    Public Sub gfncLoadingProcess(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim i = 1

        ' Loading is read on every pass, so clearing it from another thread ends the loop within
        ' about 500 ms.
        While (Loading = True)
            progress.setProgress(i)
            System.Threading.Thread.Sleep(500)

            i = i + 1
            ' The step cycles 1, 2, 3, 4, 5, 1, and so on.
            If i > 5 Then
                i = 1
            End If

            ' Any exception from refreshing the window is ignored, so the loop keeps running.
            Try
                progress.Refresh()
            Catch ex As Exception

            End Try
        End While

    End Sub

    ''' <summary>
    ''' Runs once DoWork has returned, which happens only after Loading has become False.
    ''' </summary>
    Public Sub cleanup(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

        progress.Close()
        bgw.Dispose()

    End Sub


    Public Sub UpdateDisplay() Handles Me.RefreshDisplay
        progress.Refresh()
    End Sub

    Private Delegate Sub RefreshDisplayEventHandler()

End Class
