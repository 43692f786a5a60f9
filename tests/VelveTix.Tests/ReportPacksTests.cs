using VelveTix;
using Xunit;

// The rule that needs no database; the packs themselves: ReportPackServerTests.
public class ReportPacksTests
{
    [Fact]
    public void AnEmptyPackIdRunsNothing()
    {
        ReportPacks._ReportPacks reportPacks = new ReportPacks();
        Assert.False(reportPacks.RunReportPack("", "1,2"));
    }
}
