/*
 * Runs report packs through SchedulerCallIn against a local report server that serves the
 * definitions in Reports.txt on port 18768. xUnit builds a new instance for each test, so the
 * constructor starts the server, sets the global environment to ADMIN in SELV from the example's
 * app config, points the SSRSURL parameter at that server and sends the output of the MONTHLY and
 * BROKEN packs to a fresh temporary folder. Dispose stops the server and deletes the folder. Each
 * test then checks the pack's result and error log, plus the files written or the uploads
 * received.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using Xunit;

// The seeded report packs as the scheduler runs them (SchedulerCallIn, as the example calls it,
// with the session of ADMIN in SELV), rendered by the report-server stand-in started on a test port and
// written to a folder of the test's own.
public class ReportPackServerTests : IDisposable
{
    /// <summary>
    /// This port must match the SSRSURL parameter set in the constructor.
    /// </summary>
    private readonly ReportServer.ReportServerHost server = new ReportServer.ReportServerHost(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Reports.txt"), 18768);
    /// <summary>
    /// A Guid makes each test instance write to a folder of its own.
    /// </summary>
    private readonly string folder = Path.Combine(Path.GetTempPath(), "VelveTixTests_" + Guid.NewGuid().ToString("N"));

    public ReportPackServerTests()
    {
        server.Start();
        var appConfig = new Dictionary<string, string>();
        // The dictionary is filled by ref; a key missing from the config would throw when it is
        // read on the next line but one.
        GarraRia.HRGlobalFunctions.ReadAppConfig(VelveTixExample.Example.ConfigPath, ref appConfig);
        var environment = new JSEnvironmentObject.objEnvironment();
        environment.ConnectionString(GarraRia.HRGlobalFunctions.BuildConnectionString(appConfig["DBType"], appConfig["Server"], appConfig["Database"], appConfig["User"], appConfig["Password"], appConfig["Provider"]), true);
        environment.CompanyCode = "SELV";
        environment.UserCode = "ADMIN";
        // Company and user are set both on the environment and on its HR environment.
        environment.HREnvironment.CompanyCode = "SELV";
        environment.HREnvironment.UserCode = "ADMIN";
        GarraRia.GlobalEnvironment.mobjEnvironment = environment;
        GarraRia.HRDataFunctions.gSetParameter("UK", "ADM", "SSRSURL", "http://127.0.0.1:18768/ReportServer");
        // The pack rows are rewritten for each instance so their files land in this instance's
        // folder.
        GarraRia.HRDataFunctions.gDataUpdate("UPDATE ADMRPPACKS SET OUTPUT = '" + folder + "' WHERE CODE_ID IN ('MONTHLY', 'BROKEN')");
    }

    private static object RunPack(string packId, ref string errorLog)
    {
        // The environment comes first and the pack is chosen by the "REPORT_PACK_ID=" entry; the
        // remaining eight entries are empty.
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
        // SchedulerCallIn returns an object, so the boxed true is compared with the object
        // overload.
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

    // A web folder that takes the documents PUT to it and keeps their paths.
    private class WebFolder : ReportServer.LocalServer
    {
        /// <summary>
        /// Request lines are kept in arrival order.
        /// </summary>
        public readonly List<string> Received = new List<string>();

        /// <summary>
        /// The port must match the item URLs inserted in the upload test.
        /// </summary>
        public WebFolder() : base(18769) { }

        protected override void Handle(HttpListenerContext ctx)
        {
            // The uploaded body is read to its end before the reply is sent.
            ctx.Request.InputStream.CopyTo(Stream.Null);
            // Each entry is the method and the unescaped path, for example "PUT /a.pdf".
            Received.Add(ctx.Request.HttpMethod + " " + Uri.UnescapeDataString(ctx.Request.RawUrl));
            Reply(ctx, 201, "text/plain", "Created");
        }

        /// <summary>
        /// Failures while handling a request are ignored here.
        /// </summary>
        protected override void Failed(HttpListenerContext ctx, Exception ex) { }
    }

    [Fact]
    public void APackUploadsEachOfItsReportsToAWebFolder()
    {
        var webFolder = new WebFolder();
        webFolder.Start();
        // Rows left by an earlier run are deleted first so the inserts do not clash.
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM ADMRPITEMS WHERE PACK_ID = 'WEB'");
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM ADMRPPACKS WHERE CODE_ID = 'WEB'");
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO ADMRPPACKS (VARIATION_ID, CODE_ID, OUTPUT_ID) VALUES ('SELV', 'WEB', 'PDF')");
        // Three items: the same report in two formats and a second report, each with its own
        // upload URL.
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO ADMRPITEMS (VARIATION_ID, SEQ_ID, PACK_ID, REPORT_ID, FORMAT_ID, OUTPUT) VALUES " +
            "('SELV', '911', 'WEB', 'Staff List', 'PDF', 'http://127.0.0.1:18769/a.pdf'), ('SELV', '912', 'WEB', 'Staff List', 'CSV', 'http://127.0.0.1:18769/b.csv'), " +
            "('SELV', '913', 'WEB', 'Absence Summary', 'PDF', 'http://127.0.0.1:18769/c.pdf')");
        try
        {
            // The uploads wait without a limit, so an upload that never ends shows as a run not done in time.
            string errorLog = null;
            // Running the pack on a task lets the 30-second Wait end the test; errorLog is
            // captured by the lambda so the call can still pass it by ref.
            var run = System.Threading.Tasks.Task.Run(() => RunPack("WEB", ref errorLog));
            Assert.True(run.Wait(TimeSpan.FromSeconds(30)));
            Assert.Equal(true, run.Result);
            // The sequence assertion also requires the uploads in this order.
            Assert.Equal(new[] { "PUT /a.pdf", "PUT /b.csv", "PUT /c.pdf" }, webFolder.Received);
        }
        finally
        {
            // Stopping in finally frees the port even when an assertion fails.
            webFolder.Stop();
        }
    }

    [Fact]
    public void APackNamingAnUnknownReportReportsIt()
    {
        string errorLog = null;
        // The pack fails and its error log holds the report server's message, and no file is
        // written for the missing report.
        Assert.Equal(false, RunPack("BROKEN", ref errorLog));
        Assert.Equal("The item '/Reports/Missing.rdl' cannot be found. (rsItemNotFound)", errorLog);
        Assert.False(File.Exists(Path.Combine(folder, "Missing.pdf")));
    }
}
