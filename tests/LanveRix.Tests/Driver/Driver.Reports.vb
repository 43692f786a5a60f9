Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
Imports GarraRia
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The desktop's report-server jobs, against the report-server stand-in started on a test port.</summary>
Partial Module Driver

    ''' <summary>Starts the stand-in with its shipped catalog and points the report server settings at it. The desktop
    ''' read them when it opened, so the copies it keeps for the session are dropped too.</summary>
    Private Function StartReportServer() As ReportServer.ReportServerHost
        Dim server As New ReportServer.ReportServerHost(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports.txt"), 18767)
        server.Start()
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSURL", "http://127.0.0.1:18767/ReportServer")
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSFOLEXT", "/Dashboard")
        HRDataFunctions.gSetParameter("UK", "ADM", "SSRSSP", "Y")
        Cache.Remove("SSRSURL")
        Cache.Remove("SSRSSP")
        Return server
    End Function

    ''' <summary>Dashboard Settings opens and every KPI list offers the server's dashboard reports.</summary>
    Private Sub DashboardSettings()
        Dim server As ReportServer.ReportServerHost = StartReportServer()
        Try
            Dim tool As Object = Member(desktop, "MainToolbarManager").Tools("dashboardSettings")
            Result("shown", OnDialog(Sub() Run(desktop, "mainToolBar_ToolClick", Nothing, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(tool)),
                Sub(settings)
                    Dim lists As List(Of ComboBox) = settings.Controls.OfType(Of ComboBox)().ToList()
                    Result("kpiLists", lists.Count)
                    Result("reports", String.Join(",", lists.Select(Function(c) String.Join("|", c.Items.Cast(Of EvriMex)().Where(Function(i) CStr(i.Key).StartsWith("/")).Select(Function(i) i.Key & "=" & CStr(i.Value).Trim()))).Distinct()))
                End Sub))
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>A report chosen as a dashboard item is shown on the dashboard as the server renders it.</summary>
    Private Sub DashboardReport()
        Dim server As ReportServer.ReportServerHost = StartReportServer()
        Try
            Dim prefs As LanveRix.Preferences = Member(desktop, "userPrefs")
            prefs.DashboardItems("KPI1") = New LanveRix.DashboardItem("KPI1", "/Dashboard/Headcount.rdl", True, True)
            Run(desktop, "LoadDashboard")
            Dim bar As UltraExplorerBar = Member(desktop, "dashboard0")
            Result("item", bar.Groups("KPI1").Text)
            Dim viewer As Control = bar.Groups("KPI1").Container.Controls.OfType(Of Microsoft.Reporting.WinForms.ReportViewer)().First()
            Result("report", viewer.Controls(0).Text.Replace(vbCrLf, "|"))
        Finally
            server.Stop()
        End Try
    End Sub

End Module
