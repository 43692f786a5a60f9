Namespace My

    Partial Friend Class MyApplication

        ' An unhandled error goes to the desktop's notification list (JSMessage.UnhandledCapture)
        ' and is reported by jsMessageUnhandle: Retry carries on, Abort ends the program.
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim frmDesktop As LanveRix.frmMain = System.Windows.Forms.Application.OpenForms.OfType(Of LanveRix.frmMain)().FirstOrDefault()
            If frmDesktop IsNot Nothing Then JSMessage.UnhandledCapture(frmDesktop, e)
            e.ExitApplication = New JSMessage.jsMessageUnhandle(sender, e.Exception).ShowDialog() <> System.Windows.Forms.DialogResult.Retry
        End Sub

    End Class

End Namespace
