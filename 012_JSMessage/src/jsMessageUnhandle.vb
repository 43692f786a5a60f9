' Dialog for an unhandled exception: it shows the system error icon, lets the user copy the
' exception's stack trace or open furtherInfo, and closes with Retry or Abort for the caller to
' act on.
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Diagnostics
Public Class jsMessageUnhandle
    Private unhandledException As Exception
    Private stack As StackTrace

    Public Sub New(ByVal sender As Object, ByVal e As Exception)
        InitializeComponent()
        ' Built from e, so it holds the exception's own frames, not this constructor's.
        stack = New StackTrace(e)
        Me.unhandledException = e
        Me.imgError.Image = System.Drawing.SystemIcons.Error.ToBitmap
    End Sub

    Private Sub btnCopyClipBoard_Click(sender As Object, e As EventArgs) Handles btnCopyClipBoard.Click

        Clipboard.Clear()
        Clipboard.SetText(stack.ToString)

    End Sub

    Private Sub lnklblClickHere_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklblClickHere.LinkClicked

        Dim furtherInfoFrm As furtherInfo
        furtherInfoFrm = New furtherInfo(unhandledException)
        furtherInfoFrm.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so this frees it.
        furtherInfoFrm.Dispose()

    End Sub

    Private Sub btnRecover_Click(sender As Object, e As EventArgs) Handles btnRecover.Click

        Me.DialogResult = DialogResult.Retry
        Me.Close()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.DialogResult = DialogResult.Abort
        Me.Close()

    End Sub
End Class
