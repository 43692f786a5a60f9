Option Strict Off
Option Explicit On

''' <summary>
''' Runs an action once calls have paused: each Invoke restarts the wait, and the action runs
''' on the UI thread when the interval passes without another Invoke (e.g. search as you type).
''' </summary>
Public Class Debouncer
    Implements IDisposable

    Private ReadOnly mAction As Action
    Private WithEvents mTimer As New Timer

    Public Sub New(ByVal interval As TimeSpan, ByVal action As Action)
        mAction = action
        mTimer.Interval = Math.Max(1, CInt(interval.TotalMilliseconds))
    End Sub

    Public Sub Invoke()
        mTimer.Stop()
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(sender As Object, e As EventArgs) Handles mTimer.Tick
        mTimer.Stop()
        mAction()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

End Class
