Public Class DrarovikAddRemButtons

    Private Sub DrarovikAddRemButtons_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The height is pinned at 240, the designer size, on every resize. Setting it here raises
        ' Resize once more only when it changed.
        Me.Height = 240
        ' Only the width follows the control; the strip keeps its own designer height.
        tstMain.Width = Me.Width
    End Sub


    'This is the event that will be raised whenever a Button is clicked
    Public Event ButtonClick(ByVal WhatWasClicked As ButtonClicked)
    'These values denote the ability of this control to fire different click events
    Public Enum ButtonClicked
        ''' <summary>
        ''' Values follow declaration order, cmdAddAll = 0 to cmdRemoveAll = 3, so reordering
        ''' changes any stored numbers.
        ''' </summary>
        cmdAddAll   'This means an 'Add All' button was clicked on this control
        cmdAdd
        cmdRemove
        cmdRemoveAll
        ' The names frmVacancy uses for the same four buttons.
        ButtonAddAll = cmdAddAll : ButtonAdd = cmdAdd : ButtonRemove = cmdRemove : ButtonRemoveAll = cmdRemoveAll
    End Enum
    'When this button is clicked, simply Raise the Event and send this page's parent 
    'the 'AddAll' value, so it is clear what action it shoud perform
    Private Sub cmdAddAll_Click(sender As Object, e As EventArgs) Handles cmdAddAll.Click
        ' Listeners receive only this value, never the sender.
        RaiseEvent ButtonClick(ButtonClicked.cmdAddAll)
    End Sub
    'When this button is clicked, simply Raise the Event and send this page's parent 
    'the 'Add' value, so it is clear what action it shoud perform
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdAdd)
    End Sub
    'When this button is clicked, simply Raise the Event and send this page's parent 
    'the 'Remove' value, so it is clear what action it shoud perform
    Private Sub cmdRemove_Click(sender As Object, e As EventArgs) Handles cmdRemove.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdRemove)
    End Sub
    'When this button is clicked, simply Raise the Event and send this page's parent 
    'the 'RemoveAll' value, so it is clear what action it shoud perform
    Private Sub cmdRemoveAll_Click(sender As Object, e As EventArgs) Handles cmdRemoveAll.Click
        RaiseEvent ButtonClick(ButtonClicked.cmdRemoveAll)
    End Sub
End Class
