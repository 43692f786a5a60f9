using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Xunit;

// The seeded report packs (issue 19) as the scheduler runs them (SchedulerCallIn, as the example calls it,
// with the session of ADMIN in SELV), rendered by the report-server stand-in started on a test port and
// written to a folder of the test's own.
public class ReportPackServerTests : IDisposable
{
    private readonly ReportServer.ReportServerHost server = new ReportServer.ReportServerHost(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports.txt"), 18768);
    private readonly string folder = Path.Combine(Path.GetTempPath(), "VelveTixTests_" + Guid.NewGuid().ToString("N"));

    public ReportPackServerTests()
    {
        server.Start();
        var appConfig = new Dictionary<string, string>();
        GarraRia.HRGlobalFunctions.ReadAppConfig(VelveTixExample.Example.ConfigPath, ref appConfig);
        var environment = new JSEnvironmentObject.objEnvironment();
        environment.ConnectionString(GarraRia.HRGlobalFunctions.BuildConnectionString(appConfig["DBType"], appConfig["Server"], appConfig["Database"], appConfig["User"], appConfig["Password"], appConfig["Provider"]), true);
        environment.CompanyCode = "SELV";
        environment.UserCode = "ADMIN";
        environment.HREnvironment.CompanyCode = "SELV";
        environment.HREnvironment.UserCode = "ADMIN";
        GarraRia.GlobalEnvironment.mobjEnvironment = environment;
        GarraRia.HRDataFunctions.gSetParameter("UK", "ADM", "SSRSURL", "http://127.0.0.1:18768/ReportServer");
        GarraRia.HRDataFunctions.gDataUpdate("UPDATE ADMRPPACKS SET OUTPUT = '" + folder + "' WHERE CODE_ID IN ('MONTHLY', 'BROKEN')");
    }

    private static object RunPack(string packId, ref string errorLog)
    {
        object[] parameters = { GarraRia.GlobalEnvironment.mobjEnvironment, "REPORT_PACK_ID=" + packId, "", "", "", "", "", "", "", "" };
        return new VelveTix.ReportPacks().SchedulerCallIn("REPORTPACKS", parameters, ref errorLog);
    }

    public void Dispose()
    {
        server.Stop();
        if (Directory.Exists(folder)) Directory.Delete(folder, true);
    }

    [Fact]
    public void APackWritesEachOfItsReportsToAFileInItsFormat()
    {
        string errorLog = null;
        Assert.Equal(true, RunPack("MONTHLY", ref errorLog));
        Assert.Equal(string.Empty, errorLog);

        // Each report with the session's values and its own parameters.
        string pdf = File.ReadAllText(Path.Combine(folder, "Staff List.pdf"), Encoding.GetEncoding(28591));
        Assert.StartsWith("%PDF-", pdf);
        Assert.Contains("(Report: Staff List)", pdf);
        Assert.Contains("(LOGIN_USER_ID = ADMIN)", pdf);
        Assert.Contains("(YEAR = 2026)", pdf);
        string csv = File.ReadAllText(Path.Combine(folder, "Absence Summary.csv"));
        Assert.StartsWith("\"Report: Absence Summary\"", csv);
        Assert.Contains("\"DEPARTMENT = Science\"", csv);
    }

    [Fact]
    public void APackNamingAnUnknownReportReportsIt()
    {
        string errorLog = null;
        Assert.Equal(false, RunPack("BROKEN", ref errorLog));
        Assert.Equal("The item '/Reports/Missing.rdl' cannot be found. (rsItemNotFound)", errorLog);
        Assert.False(File.Exists(Path.Combine(folder, "Missing.pdf")));
    }
}
