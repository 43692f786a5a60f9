''' <summary>
''' Details window of jsMessage and jsMessageUnhandle: shows the exception passed in (its type,
''' message, source and stack), or says that there is none.
''' </summary>
Public Class furtherInfo
    Inherits Form

    Private txtDetails As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

    Public Sub New(ByVal e As Exception)
        Text = "Further Information"
        Size = New Size(600, 400)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(txtDetails)
        If e Is Nothing Then
            txtDetails.Text = "No further information is available."
        Else
            txtDetails.Text = e.GetType.FullName & vbCrLf & e.Message & vbCrLf & "Source: " & e.Source & vbCrLf & vbCrLf & e.ToString
        End If
    End Sub

End Class
