''' <summary>
''' Wraps four buttons in one control that reports every click through a single ButtonClick event
''' carrying which button it was, so a host form can handle all four in one handler. On each resize
''' the control pins its own height at 50 and stretches tstMain to its current width.
''' </summary>
Public Class DrarovikGridButtons
    Public Enum ButtonClicked
        cmdNew
        cmdEdit
        cmdDelete
        cmdView
        ' The names the forms of other parts use for the same four buttons.
        btnNew = cmdNew : NewClicked = cmdNew : AddButton = cmdNew
        btnEdit = cmdEdit : EditClicked = cmdEdit : EditButton = cmdEdit
        btnDelete = cmdDelete : DeleteClicked = cmdDelete : DeleteButton = cmdDelete
        ''' <summary>
        ''' UndoClicked shares cmdView's value, so a handler that tests for UndoClicked also matches
        ''' a View click.
        ''' </summary>
        btnView = cmdView : ViewClicked = cmdView : ViewButton = cmdView : UndoClicked = cmdView
    End Enum

    Public Event ButtonClick(ByVal WhatWasClicked As ButtonClicked)

    Private Sub DrarovikGridButtons_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Me.Height = 50
        tstMain.Width = Me.Width
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdNew)
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdEdit)
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdDelete)
    End Sub

    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdView)
    End Sub
End Class
