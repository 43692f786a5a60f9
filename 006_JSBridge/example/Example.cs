// Example COM caller of JSBridge: what a COM client (VB6 or script) does with
// CreateObject("JSBridge.LibraryLauncher"): hook MessageEvent, then ask the bridge to run a static
// .NET method of a library, the arguments sent as tagged text (<NAME>value</NAME>, one per argument).
// Run: mono JSBridgeExample.exe [library without .dll, default GarraRia beside this exe]
using System;
using System.IO;
using JSBridge;

namespace JSBridgeExample
{
    public static class Example
    {
        public static string Library = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GarraRia");

        public static void Main(string[] args)
        {
            if (args.Length > 0) Library = args[0];
            Console.WriteLine("gfncBoolean(Y) = " + IsTrue("Y"));
            Console.WriteLine("Tags: " + string.Join(",", Tags("<EMP_ID>E100</EMP_ID><SEQ>1</SEQ>")));
        }

        /// <summary>GarraRia.HRDataFunctions.gfncBoolean run through the bridge.</summary>
        public static object IsTrue(string value)
        {
            LibraryLauncher._LibraryLauncher launcher = NewLauncher();
            return launcher.gfncDotNetProcess(Library, "HRDataFunctions", "gfncBoolean", "<VALUE>" + value + "</VALUE>");
        }

        public static System.Collections.Generic.List<string> Tags(string arguments)
        {
            return NewLauncher().FindDrarovikXMLTags(arguments);
        }

        private static LibraryLauncher._LibraryLauncher NewLauncher()
        {
            LibraryLauncher launcher = new LibraryLauncher();
            launcher.MessageEvent += message => Console.WriteLine("MessageEvent: " + message);
            return launcher;
        }
    }
}
