using VelveTix;
using Xunit;

// The packs share the scheduler's static cache (SSRSURL), so the classes run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

// The rule that needs no database, and the packs read through the OLE DB stand-in
// (stubs/System.Data.OleDb) on the seeded database (database/start.sh).
public class ReportPacksTests
{
    [Fact]
    public void AnEmptyPackIdRunsNothing()
    {
        ReportPacks._ReportPacks reportPacks = new ReportPacks();
        Assert.False(reportPacks.RunReportPack("", "1,2"));
    }

    [Fact]
    public void APackIsFoundAndItsIgnoredReportsAreLeftOut()
    {
        // A session of ADMIN in company SELV, as the scheduler hands it to OpenObject.
        JSEnvironmentObject.objEnvironment environment = new JSEnvironmentObject.objEnvironment();
        environment.ConnectionString(GarraRia.HRGlobalFunctions.BuildConnectionString("2", "127.0.0.1", "SELVOZA", "selvoza", "selvoza", "SQLOLEDB"), true);
        environment.CompanyCode = "SELV";
        environment.HREnvironment.CompanyCode = "SELV";
        environment.HREnvironment.UserCode = "ADMIN";
        GarraRia.GlobalEnvironment.mobjEnvironment = environment;
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM ADMRPITEMS WHERE PACK_ID = 'TPACK'");
        GarraRia.HRDataFunctions.gDataUpdate("DELETE FROM ADMRPPACKS WHERE CODE_ID = 'TPACK'");
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO ADMRPPACKS (VARIATION_ID, CODE_ID, TEMPLATE_ID, OUTPUT_ID) VALUES ('SELV', 'TPACK', 'SELV', 'PDF')");
        GarraRia.HRDataFunctions.gDataUpdate("INSERT INTO ADMRPITEMS (VARIATION_ID, SEQ_ID, PACK_ID, REPORT_ID) VALUES ('SELV', 901, 'TPACK', 'R1'), ('SELV', 902, 'TPACK', 'R2')");
        ReportPacks reportPacks = new ReportPacks();
        reportPacks.OpenObject(environment);

        // Both reports ignored: the pack runs none of them and succeeds.
        Assert.True(reportPacks.RunReportPack("TPACK", "R1,R2"));
        Assert.False(reportPacks.RunReportPack("NOPACK", ""));
    }
}
