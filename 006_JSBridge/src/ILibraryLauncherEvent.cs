using System;
using System.Runtime.InteropServices;

namespace JSBridge
{
    /// <summary>
    /// Separate guid for the __LibraryLauncher COM events interface
    /// </summary>
    [Guid("F94A6706-9D4D-47C4-A202-D6AD78C01FCC"),
     ComVisible(true),
     InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ILibraryLauncherEvent
    {
        /// <summary>
        /// Same DispId as __LibraryLauncher.MessageEvent, but under a different GUID.
        /// </summary>
        [DispId(1)]
        void MessageEvent(string message);
    }
}
