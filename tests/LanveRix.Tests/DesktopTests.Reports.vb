Option Strict Off
Option Explicit On

Imports Xunit

''' <summary>The desktop's report-server jobs, against the report-server stand-in (stubs/ReportServer).</summary>
Partial Public Class DesktopTests

    <Fact>
    Public Sub DashboardSettingsListTheServersReportsInEveryKpiList()
        Dim results = Drive("DashboardSettings")
        Assert.Equal("frmDashboard", results("shown"))
        Assert.Equal("10", results("kpiLists"))
        ' The dashboard folder's reports, its subfolder's too, named without ".rdl"; the subfolder itself is left out.
        Assert.Equal("/Dashboard/Headcount.rdl=Headcount|/Dashboard/Absence Rate.rdl=Absence Rate|/Dashboard/Archive/Headcount 2025.rdl=Headcount 2025", results("reports"))
    End Sub

    <Fact>
    Public Sub ADashboardReportItemShowsTheRenderedReport()
        Dim results = Drive("DashboardReport")
        Assert.Equal("Headcount", results("item"))
        Assert.Equal("Report: Headcount|Path: /Dashboard/Headcount.rdl", results("report"))
    End Sub

End Class
