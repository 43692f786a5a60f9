using System;
using System.Collections.Generic;
using System.IO;
using JSBridge;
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

    [Fact]
    public void MessagesTheLibraryRaisesDuringACallReachTheClientOnce()
    {
        var messages = new List<string>();
        var launcher = new LibraryLauncher();
        launcher.MessageEvent += messages.Add;
        string library = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JSBridge.Tests");
        launcher.GenericInvoke(library + ".dll", "JSBridge.Tests.Talker", "Say", new object[] { "Found" });
        launcher.gsubDotNetProcess(library, "Talker", "Say", "<TEXT>Saved</TEXT>");
        launcher.gfncDotNetProcess(library, "Talker", "Say", "<TEXT>Sent</TEXT>");
        launcher.gsubDotNetProcessObject(library, "Talker", "Say", "Done");
        Assert.Equal(new[] { "Found", "Saved", "Sent", "Done" }, messages);
    }
}

namespace JSBridge.Tests
{
    // A library class that tells its caller what it does through a static MessageEvent.
    public class Talker
    {
        private static event Action<string> MessageEvent;

        public static void Say(string text)
        {
            MessageEvent?.Invoke(text);
        }
    }
}
