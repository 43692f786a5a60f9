using VelveTix;
using Xunit;

// The packs themselves are read through System.Data.OleDb, which Mono does not implement: only the
// rule that needs no database is tested here.
public class ReportPacksTests
{
    [Fact]
    public void AnEmptyPackIdRunsNothing()
    {
        ReportPacks._ReportPacks reportPacks = new ReportPacks();
        Assert.False(reportPacks.RunReportPack("", "1,2"));
    }
}
