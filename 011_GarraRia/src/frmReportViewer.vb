Imports Microsoft.Reporting.WinForms

''' <summary>
''' Shows the report server report whose path the desktop left in the global variable
''' SSRSReport ("&lt;REPORT_PATH&gt;path&lt;/REPORT_PATH&gt;"); a link that is a URL opens in the browser.
''' </summary>
Public Class frmReportViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents viewer As New ReportViewer()

    Public Sub New()
        Me.Text = "Report"
        Me.Size = New Size(1000, 700)
        viewer.Dock = DockStyle.Fill
        Me.Controls.Add(viewer)
    End Sub

    Private Sub frmReportViewer_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim strPath As String = gfncGetArgument(GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport"), "REPORT_PATH")
        ' Cleared once read, so the desktop does not open the same report again.
        GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport") = String.Empty

        If HRGlobalFunctions.isURL(strPath) Then
            Process.Start(strPath)
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End If

        Me.Text = strPath.Substring(strPath.LastIndexOf("/") + 1)
        viewer.Reset()
        viewer.ProcessingMode = ProcessingMode.Remote
        With viewer.ServerReport
            .ReportServerUrl = New Uri(ReportFunctions.GetReportURL())
            .ReportServerCredentials.NetworkCredentials = System.Net.CredentialCache.DefaultCredentials
            .ReportPath = strPath
            .Refresh()
        End With
        viewer.RefreshReport()
    End Sub

End Class
