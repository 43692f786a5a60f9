/*
 * Declares the dispatch-only COM contract that LibraryLauncher implements. Script callers use it
 * to name an assembly file, a class and a method to run, passing an object array, a single object
 * or a tagged string.
 */
using System;
using System.Runtime.InteropServices;

namespace JSBridge
{
    /// <summary>
    /// Because the interface is dispatch-only, callers bind late by name or DispId and never
    /// through a vtable layout.
    /// </summary>
    [Guid("AC93BCC1-5BCE-44A5-8003-FBBD2EBFEF1B"),
    ComVisible(true),
    InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    /// <inheritdoc cref="LibraryLauncher"/>
    public interface ILibraryLauncher
    {
        [DispId(1)]
        object[] GenericInvoke(string dllFile, string className, string methodName, object[] parameters);
        [DispId(2)]
        object gfncDotNetProcessSplit(string dllFile, string className, string methodName, string parameters, bool ignoreSplit = false);
        [DispId(3)]
        void gsubDotNetProcess(string dllFile, string className, string methodName, string parameters);
        [DispId(4)]
        object gfncDotNetProcess(string dllFile, string className, string methodName, string parameters);
        [DispId(5)]
        void gsubDotNetProcessObject(string dllFile, string className, string methodName, object parameters);
    }
}
