''' <summary>
''' Shows progress as a row of picture boxes, giving "ball" to the one whose name ends in the
''' current position and "wBall" to the rest. Calls from other threads are marshalled to the UI
''' thread, and the form takes focus back whenever it loses it.
''' </summary>
Public Class frmProgress
    Private _position As Integer

    Public Property position As Integer
        Get
            Return _position
        End Get
        Set(ByVal value As Integer)
            _position = value
        End Set
    End Property

    Public Sub setProgress(ByVal position As Integer)
        ' Off the UI thread, the value is stored in position so invokeme can pass it back into
        ' setProgress on the UI thread.
        If InvokeRequired Then
            Me.position = position
            Invoke(New MethodInvoker(AddressOf invokeme))
        Else
            For Each ctl As Control In Controls
                If ctl.GetType Is GetType(PictureBox) Then
                    Dim thePict As PictureBox = CType(ctl, PictureBox)
                    ' Only the name's last character is read, so with position 3 a box named like
                    ' "pic3" gets "ball".
                    If CInt(thePict.Name.Substring(thePict.Name.Length - 1)) = position Then
                        thePict.Image = CType(My.Resources.ResourceManager.GetObject("ball"), Image)
                    Else
                        thePict.Image = CType(My.Resources.ResourceManager.GetObject("wBall"), Image)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub invokeme()
        Me.setProgress(Me.position)
    End Sub

    Private Sub frmProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The back color matches the transparency key, so the form background becomes see-through.
        Me.TransparencyKey = System.Drawing.Color.LightBlue
        Me.BackColor = System.Drawing.Color.LightBlue
        Me.Focus()
    End Sub

    Private Sub frmProgress_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus
        Me.Focus()
    End Sub

    Private Sub frmProgress_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Me.Focus()
    End Sub
End Class
