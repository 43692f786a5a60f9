using JSBridgeExample;
using Xunit;

public class LibraryLauncherTests
{
    [Fact]
    public void RunsTheLibraryMethodWithTheTaggedArgument()
    {
        Assert.Equal(true, Example.IsTrue("Y"));
        Assert.Equal(false, Example.IsTrue("N"));
    }

    [Fact]
    public void ClosingTagsAreNotArguments()
    {
        Assert.Equal(new[] { "EMP_ID", "SEQ", "EMP_ID" }, Example.Tags("<EMP_ID>E100</EMP_ID><SEQ>1</SEQ><EMP_ID/><EMP_ID>x</EMP_ID>"));
    }
}
