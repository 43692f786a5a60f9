using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using JSBridge;
using JSBridgeExample;
using Xunit;

public class LibraryLauncherTests
{
    // A launcher of this test library, and the messages it passes on to its client.
    private readonly List<string> messages = new List<string>();
    private readonly LibraryLauncher launcher = new LibraryLauncher();
    private readonly string library = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "JSBridge.Tests");

    public LibraryLauncherTests()
    {
        launcher.MessageEvent += messages.Add;
    }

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
        launcher.GenericInvoke(library + ".dll", "JSBridge.Tests.Talker", "Say", new object[] { "Found" });
        launcher.gsubDotNetProcess(library, "Talker", "Say", "<TEXT>Saved</TEXT>");
        launcher.gfncDotNetProcess(library, "Talker", "Say", "<TEXT>Sent</TEXT>");
        launcher.gsubDotNetProcessObject(library, "Talker", "Say", "Done");
        Assert.Equal(new[] { "Found", "Saved", "Sent", "Done" }, messages);
    }

    [Fact]
    public void AFailingLibraryMethodReachesTheCallerWithSplitOnOrOff()
    {
        var thrown = Assert.Throws<TargetInvocationException>(() => launcher.gfncDotNetProcess(library, "Talker", "Refuse", "<TEXT>No access</TEXT>"));
        Assert.Equal("No access", thrown.InnerException.Message);
        // One argument too many for Say.
        Assert.Throws<MissingMethodException>(() => launcher.gfncDotNetProcess(library, "Talker", "Say", "<TEXT>Sent</TEXT><TO>Sam</TO>"));
        // Split on: the whole text fits no method, and the split call fails in the method itself.
        thrown = Assert.Throws<TargetInvocationException>(() => launcher.gfncDotNetProcessSplit(library, "Talker", "RefuseTo", "<TEXT>No access</TEXT><TO>Sam</TO>", true));
        Assert.Equal("No access for Sam", thrown.InnerException.Message);

        // The failed calls let go of the library's event.
        JSBridge.Tests.Talker.Say("Later");
        Assert.Equal(new[] { "No access", "No access for Sam" }, messages);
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

        public static void Refuse(string text)
        {
            MessageEvent?.Invoke(text);
            throw new InvalidOperationException(text);
        }

        public static void RefuseTo(string text, string to)
        {
            Refuse(text + " for " + to);
        }
    }
}
