''' <summary>
''' Loads the UK/ADM DEFDBVER parameter into a text box on form load. If it is empty, the form and
''' box are narrowed and a placeholder message is shown instead.
''' </summary>
Public Class frmDefaultDBVersion
    Private Sub frmDefaultDBVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strReleaseNo As String
        strReleaseNo = gGetParameter("UK", "ADM", "DEFDBVER", "", "")

        If strReleaseNo = String.Empty Then
            Me.Width = 343
            txtDefaultVersion.Width = 160
            txtDefaultVersion.Text = "No version available to display."
        Else
            txtDefaultVersion.Text = strReleaseNo
        End If


    End Sub

End Class
