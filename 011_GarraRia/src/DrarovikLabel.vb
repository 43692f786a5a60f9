''' <summary>
''' When clicked, it passes the label and its form to HRGPFunctions.gsubHelp.
''' </summary>
Public Class DrarovikLabel
    Private Sub DrarovikLabel_Click(sender As Object, e As EventArgs) Handles Me.Click
        Dim lblHelp As Label = CType(sender, Label)

        HRGPFunctions.gsubHelp(lblHelp.FindForm, lblHelp)
    End Sub
End Class
