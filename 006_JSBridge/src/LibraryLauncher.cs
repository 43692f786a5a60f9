/*
 * Runs methods in assemblies loaded from disk for COM callers and relays the messages those
 * methods raise back out as this class's COM event. GenericInvoke calls an instance method on a
 * newly created object, and the other entry points call static methods. Each entry point loads the
 * file and resolves the type. If that type has a non-public static MessageEvent, it attaches a
 * delegate bound to OnMessageEvent before the call and detaches it afterwards, so subscribers hear
 * the library only during that call. The string-based entry points turn tagged text into
 * positional arguments with FindDrarovikXMLTags and HRGlobalFunctions.gfncGetArgument, but a
 * method named LaunchDotNetForm is diverted to subSneakyBridge. No state is kept between calls
 * beyond the event's subscriber list.
 */
using System;
using System.IO;
using System.Reflection;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using GarraRia;
using LanveRix;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Threading;

namespace JSBridge
{
    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so it sees only the
    /// implemented interfaces. ComSourceInterfaces names the nested __LibraryLauncher as the
    /// outgoing interface, and its MessageEvent member matches this class's event by name.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("6FD24864-2956-4367-A177-D0872EA66B1A"), ComSourceInterfaces("JSBridge.LibraryLauncher+__LibraryLauncher"), ComVisible(true)]
    [Microsoft.VisualBasic.ComClass("6FD24864-2956-4367-A177-D0872EA66B1A", "576D536C-9F29-42D3-91F0-592DE4B60B8D", "2E55DD2A-777A-45E6-8639-C9FA9262659F")]
    public class LibraryLauncher : LibraryLauncher._LibraryLauncher, ILibraryLauncher
    {
        /// <summary>
        /// These three constants repeat the GUIDs on the class, _LibraryLauncher and
        /// __LibraryLauncher, and must be kept equal to them.
        /// </summary>
        public const string ClassId = "6FD24864-2956-4367-A177-D0872EA66B1A";
        public const string InterfaceId = "576D536C-9F29-42D3-91F0-592DE4B60B8D";
        public const string EventsId = "2E55DD2A-777A-45E6-8639-C9FA9262659F";
        /// <summary>
        /// Backing field for MessageEvent. It is null until the first handler is added and becomes
        /// null again once the last one is removed.
        /// </summary>
        private MessageHandler MessageEventEvent;

        public event MessageHandler MessageEvent
        {
            // This is a lock-free add. It combines the new handler with a snapshot and publishes
            // only if the field still holds that snapshot. Example: the snapshot is A, another
            // thread writes B, so CompareExchange fails and returns B, and the next pass combines
            // onto B.
            add
            {
                MessageHandler handler;
                var MessageEvent = MessageEventEvent;
                do
                {
                    handler = MessageEvent;
                    MessageHandler value2 = (MessageHandler)Delegate.Combine(handler, value);
                    MessageEvent = Interlocked.CompareExchange(ref MessageEventEvent, value2, handler);
                }
                while (MessageEvent != handler);
            }

            // Uses the same compare-and-retry loop with Delegate.Remove. Removing a handler that
            // is not in the list leaves the list unchanged.
            remove
            {
                MessageHandler handler;
                var MessageEvent = MessageEventEvent;
                do
                {
                    handler = MessageEvent;
                    MessageHandler value2 = (MessageHandler)Delegate.Remove(handler, value);
                    MessageEvent = Interlocked.CompareExchange(ref MessageEventEvent, value2, handler);
                }
                while (MessageEvent != handler);
            }
        }

        public LibraryLauncher()
        {
        }

        /// <summary>
        /// dllFile is used as given, with no ".dll" appended, and className must be the type's full
        /// name. The type needs a parameterless constructor. An overloaded methodName throws
        /// AmbiguousMatchException. The result must be an object array, and a void method yields
        /// null, which the cast lets through.
        /// </summary>
        public object[] GenericInvoke(string dllFile, string className, string methodName, object[] parameters)
        {
            Assembly assm = Assembly.LoadFrom(dllFile);

            Type type = assm.GetType(className);

            var item = RuntimeHelpers.GetObjectValue(Activator.CreateInstance(type));
            MethodInfo methodInfo = type.GetMethod(methodName);

            // The event is looked up as non-public and static, and a library without one is simply
            // called with no relay.
            EventInfo eventInfo = type.GetEvent("MessageEvent", BindingFlags.NonPublic | BindingFlags.Static);
            Delegate d = null;

            if (eventInfo != null)
            {
                Type typeEvent = eventInfo.EventHandlerType;
                MethodInfo mi = typeof(LibraryLauncher).GetMethod("OnMessageEvent", BindingFlags.NonPublic | BindingFlags.Instance);
                // CreateDelegate binds OnMessageEvent to this instance and throws if the library's
                // handler type cannot accept its single-string, void signature.
                d = Delegate.CreateDelegate(typeEvent, this, mi);

                MethodInfo addHandler = eventInfo.GetAddMethod(true);
                object[] addHandlerArgs = { d };
                // The add accessor is static, so reflection ignores the item passed as target
                // here, just as it ignores type in the other methods.
                addHandler.Invoke(RuntimeHelpers.GetObjectValue(item), addHandlerArgs);
            }

            try
            {
                // The finally block detaches the handler even when the invoked method throws, and
                // reflection wraps that exception in TargetInvocationException.
                return (object[])methodInfo.Invoke(RuntimeHelpers.GetObjectValue(item), parameters);
            }
            finally
            {
                if (eventInfo != null)
                {
                    MethodInfo removeHandler = eventInfo.GetRemoveMethod(true);
                    object[] removeHandlerArgs = { d };
                    removeHandler.Invoke(RuntimeHelpers.GetObjectValue(item), removeHandlerArgs);
                }
            }
        }

        object[] ILibraryLauncher.GenericInvoke(string dllFile, string className, string methodName, object[] parameters)
        {
            return GenericInvoke(dllFile, className, methodName, parameters);
        }

        public object gfncDotNetProcess(string dllFile, string className, string methodName, string parameters)
        {
            // ignoreSplit keeps its default of false here, so the tagged string is always split.
            return gfncDotNetProcessSplit(dllFile, className, methodName, parameters);
        }

        object ILibraryLauncher.gfncDotNetProcess(string dllFile, string className, string methodName, string parameters)
        {
            return gfncDotNetProcess(dllFile, className, methodName, parameters);
        }

        /// <summary>
        /// With ignoreSplit, the whole tagged string is first passed as one argument, and the
        /// tag-by-tag split is only a fallback when that call fails. Without ignoreSplit, the split
        /// is the only attempt.
        /// </summary>
        public object gfncDotNetProcessSplit(string dllFile, string className, string methodName, string parameters, bool ignoreSplit = false)
        {
            Assembly assm = null;

            try
            {
                assm = Assembly.LoadFrom(dllFile + ".dll");
            }
            catch(Exception ex)
            {
                //Can't garuntee correct assm.
            }

            // dllFile has no extension. For example, "C:\libs\Reports" loads
            // "C:\libs\Reports.dll", and className "Invoice" is sought as "Reports.Invoice", so
            // the type must live in a namespace named after the file.
            string guessAssemblyName = Path.GetFileNameWithoutExtension(dllFile + ".dll");

            var type = assm.GetType(guessAssemblyName + "." + className);

            // Find all tags.
            List<string> listTags = FindDrarovikXMLTags(parameters);
            List<string> listParameters = new List<string>();

            // The comparison is case-sensitive. In this branch the loaded type plays no part: the
            // tagged string goes to subSneakyBridge and null is returned.
            if (string.Compare(methodName, "LaunchDotNetForm") == 0)
            {
                subSneakyBridge(parameters);
                return null;
            }

            if (ignoreSplit == true)
            {
                listParameters.Add(parameters);
            }
            else
            {
                // Each tag gives one argument, in the order the tags appear, so a tag repeated in
                // the text yields two arguments.
                foreach (string tag in listTags)
                {
                    string result = HRGlobalFunctions.gfncGetArgument(parameters, tag);

                    // Only an exact empty string takes the else branch. A null result compares as
                    // unequal to "" and is added as null.
                    if (string.Compare(result, "") != 0)
                    {
                        listParameters.Add(result);
                    }
                    else
                    {
                        listParameters.Add("");
                    }
                }
            }

            object item = null;

            // InvokeMember matches the method by name and by this many arguments. A count mismatch
            // raises MissingMethodException, which the ignoreSplit retry below relies on.
            var parametersArray = listParameters.ToArray();

            // This is the same optional relay as in GenericInvoke, attached to the static event on
            // the type.
            EventInfo eventInfo = type.GetEvent("MessageEvent", BindingFlags.NonPublic | BindingFlags.Static);
            Delegate d = null;

            if (eventInfo != null)
            {
                Type typeEvent = eventInfo.EventHandlerType;
                MethodInfo mi = typeof(LibraryLauncher).GetMethod("OnMessageEvent", BindingFlags.NonPublic | BindingFlags.Instance);
                d = Delegate.CreateDelegate(typeEvent, this, mi);

                MethodInfo addHandler = eventInfo.GetAddMethod(true);
                object[] addHandlerArgs = { d };
                addHandler.Invoke(type, addHandlerArgs);
            }

            Exception failure = null;

            try
            {
                // A failure is handed to the caller once the handler has been removed below.
                item = RuntimeHelpers.GetObjectValue(type.InvokeMember(methodName, BindingFlags.Public | BindingFlags.Static | BindingFlags.InvokeMethod, null, null, parametersArray));
            }
            catch(Exception ex)
            {
                // Example: "<SEQ>7</SEQ><MODE>E</MODE>" with ignoreSplit is first passed as one
                // string. A method taking two strings then fails with MissingMethodException, and
                // the retry passes gfncGetArgument's values for SEQ and MODE as two arguments.
                failure = ex;
                //Window may be a JSForm with parameters. Last chance to try split.
                if(ignoreSplit == true)
                {
                    // Rebuilds the split list that the ignoreSplit path skipped earlier, using the
                    // same rules as the split loop above.
                    listParameters = new List<string>();
                    foreach (string tag in listTags)
                    {
                        string result = HRGlobalFunctions.gfncGetArgument(parameters, tag);

                        if (string.Compare(result, "") != 0)
                        {
                            listParameters.Add(result);
                        }
                        else
                        {
                            listParameters.Add("");
                        }
                    }

                    parametersArray = listParameters.ToArray();
                    item = null;

                    try
                    {
                        item = RuntimeHelpers.GetObjectValue(type.InvokeMember(methodName, BindingFlags.Public | BindingFlags.Static | BindingFlags.InvokeMethod, null, null, parametersArray));
                        // A successful retry clears the first failure, so its result is returned
                        // normally.
                        failure = null;
                    }
                    // The split call's failure is handed on when the single string did not fit the method.
                    catch(Exception ex2) { if (failure is MissingMethodException) failure = ex2; }
                }
            }

            // The handler was attached before the method ran and is removed now that it has
            // returned.
            if (eventInfo != null)
            {
                // Removal sits outside a finally block here, yet it still runs because every
                // exception from the invocations above is caught and held in failure.
                MethodInfo removeHandler = eventInfo.GetRemoveMethod(true);
                object[] removeHandlerArgs = { d };
                removeHandler.Invoke(type, removeHandlerArgs);
            }

            // Rethrowing with throw failure resets the exception's stack trace to this point.
            if (failure != null)
                throw failure;

            return item;
        }

        object ILibraryLauncher.gfncDotNetProcessSplit(string dllFile, string className, string methodName, string parameters, bool ignoreSplit)
        {
            return gfncDotNetProcessSplit(dllFile, className, methodName, parameters, ignoreSplit);
        }

        /// <summary>
        /// A load or invoke failure here propagates to the caller.
        /// </summary>
        public void gsubDotNetProcess(string dllFile, string className, string methodName, string parameters)
        {
            // The file is loaded and the type resolved before the LaunchDotNetForm check, so even
            // that branch needs a loadable dllFile.
            Assembly assm = Assembly.LoadFrom(dllFile + ".dll");

            string guessAssemblyName = Path.GetFileNameWithoutExtension(dllFile + ".dll");

            var type = assm.GetType(guessAssemblyName + "." + className);

            if (string.Compare(methodName, "LaunchDotNetForm") == 0)
            {
                subSneakyBridge(parameters);
                return;
            }

            // Find all tags.
            List<string> listTags = FindDrarovikXMLTags(parameters);
            List<string> listParameters = new List<string>();

            // Each tag's result is added exactly as returned, with no mapping to empty strings,
            // and any value the invoked method returns is discarded.
            foreach (string tag in listTags)
            {
                string result = HRGlobalFunctions.gfncGetArgument(parameters, tag);
                listParameters.Add(result);
            }

            var parametersArray = listParameters.ToArray();

            EventInfo eventInfo = type.GetEvent("MessageEvent", BindingFlags.NonPublic | BindingFlags.Static);
            Delegate d = null;

            if (eventInfo != null)
            {
                Type typeEvent = eventInfo.EventHandlerType;
                MethodInfo mi = typeof(LibraryLauncher).GetMethod("OnMessageEvent", BindingFlags.NonPublic | BindingFlags.Instance);
                d = Delegate.CreateDelegate(typeEvent, this, mi);

                MethodInfo addHandler = eventInfo.GetAddMethod(true);
                object[] addHandlerArgs = { d };
                addHandler.Invoke(type, addHandlerArgs);
            }

            try
            {
                type.InvokeMember(methodName, BindingFlags.Public | BindingFlags.Static | BindingFlags.InvokeMethod, null, null, parametersArray);
            }
            finally
            {
                if (eventInfo != null)
                {
                    MethodInfo removeHandler = eventInfo.GetRemoveMethod(true);
                    object[] removeHandlerArgs = { d };
                    removeHandler.Invoke(type, removeHandlerArgs);
                }
            }
        }

        void ILibraryLauncher.gsubDotNetProcess(string dllFile, string className, string methodName, string parameters)
        {
            gsubDotNetProcess(dllFile, className, methodName, parameters);
        }

        public void gsubDotNetProcessObject(string dllFile, string className, string methodName, object parameters)
        {
            Assembly assm = Assembly.LoadFrom(dllFile + ".dll");

            string guessAssemblyName = Path.GetFileNameWithoutExtension(dllFile + ".dll");

            var type = assm.GetType(guessAssemblyName + "." + className);

            // The object becomes the only argument, with no tag handling and no LaunchDotNetForm
            // branch. A null object still counts as one argument when InvokeMember matches the
            // method.
            var parametersArray = new object[] { parameters };

            EventInfo eventInfo = type.GetEvent("MessageEvent", BindingFlags.NonPublic | BindingFlags.Static);
            Delegate d = null;

            if (eventInfo != null)
            {
                Type typeEvent = eventInfo.EventHandlerType;
                MethodInfo mi = typeof(LibraryLauncher).GetMethod("OnMessageEvent", BindingFlags.NonPublic | BindingFlags.Instance);
                d = Delegate.CreateDelegate(typeEvent, this, mi);

                MethodInfo addHandler = eventInfo.GetAddMethod(true);
                object[] addHandlerArgs = { d };
                addHandler.Invoke(type, addHandlerArgs);
            }

            try
            {
                type.InvokeMember(methodName, BindingFlags.Public | BindingFlags.Static | BindingFlags.InvokeMethod, null, null, parametersArray);
            }
            finally
            {
                if (eventInfo != null)
                {
                    MethodInfo removeHandler = eventInfo.GetRemoveMethod(true);
                    object[] removeHandlerArgs = { d };
                    removeHandler.Invoke(type, removeHandlerArgs);
                }
            }
        }

        void ILibraryLauncher.gsubDotNetProcessObject(string dllFile, string className, string methodName, object parameters)
        {
            gsubDotNetProcessObject(dllFile, className, methodName, parameters);
        }

        /// <summary>
        /// Reads LIBRARY, FORMNAME, MODE, SEQ and ENTITY from the tagged text and opens the named
        /// form through a fresh DrarovikEnvironment.
        /// </summary>
        private void subSneakyBridge(string parameters)
        {
            string strLibrary = HRGlobalFunctions.gfncGetArgument(parameters, "LIBRARY");
            string strFormName = HRGlobalFunctions.gfncGetArgument(parameters, "FORMNAME");
            string strMode = HRGlobalFunctions.gfncGetArgument(parameters, "MODE");
            string strSequence = HRGlobalFunctions.gfncGetArgument(parameters, "SEQ");
            string strEntity = HRGlobalFunctions.gfncGetArgument(parameters, "ENTITY");

            // Nothing from the assembly named by dllFile is used here; the form's library comes
            // only from the LIBRARY value.
            DrarovikEnvironment drarovik = new DrarovikEnvironment();
            drarovik.Forms.LaunchDotNetForm(strLibrary, strFormName, null, null, strMode, strSequence, strEntity);
        }

        private void OnMessageEvent(string message)
        {
            // With no subscribers the field is null and the message is dropped. The ?. reads the
            // field once, so a concurrent removal cannot lead to a call on null.
            MessageEventEvent?.Invoke(message);
        }

        /// <summary>
        /// Example: "&lt;SEQ&gt;7&lt;/SEQ&gt;&lt;MODE&gt;E&lt;/MODE&gt;" matches &lt;SEQ&gt;,
        /// &lt;/SEQ&gt;, &lt;MODE&gt; and &lt;/MODE&gt;, and the closing tags are skipped for
        /// containing "/", giving ["SEQ", "MODE"]. The lazy pattern can span newlines, and an
        /// opening tag containing a slash is dropped as well. Empty text gives an empty list, and
        /// null text throws from Regex.Matches.
        /// </summary>
        public List<string> FindDrarovikXMLTags(string arguments)
        {
            List<string> listTags = new List<string>();

            foreach (var item in Regex.Matches(arguments, @"<(.|\n)*?>"))
            {
                if (!item.ToString().Contains("/"))
                {
                    var tag = item.ToString();
                    tag = tag.Replace("<", "");
                    tag = tag.Replace(">", "");
                    listTags.Add(tag);
                }
            }

            return listTags;
        }

        private int CountChar(string stringarg, char ch)
        {
            int num = 0;
            string text = stringarg;
            // Counts each position equal to ch, so an empty string returns 0. The checked
            // increments throw OverflowException instead of wrapping.
            for (int i = 0; i < text.Length; i = checked(i + 1))
            {
                if (text[i] == ch)
                {
                    num = checked(num + 1);
                }
            }
            return num;
        }

        /// <summary>
        /// Dispatch interface for COM callers. It adds FindDrarovikXMLTags as DispId 6, and its IDs
        /// differ from ILibraryLauncher's numbering.
        /// </summary>
        [Guid("576D536C-9F29-42D3-91F0-592DE4B60B8D")]
        [ComVisible(true)]
        public interface _LibraryLauncher
        {
            [DispId(1)]
            object[] GenericInvoke(string dllFile, string className, string methodName, object[] parameters);
            [DispId(2)]
            object gfncDotNetProcess(string dllFile, string className, string methodName, string parameters);
            [DispId(3)]
            object gfncDotNetProcessSplit(string dllFile, string className, string methodName, string parameters, bool ignoreSplit = false);
            [DispId(4)]
            void gsubDotNetProcess(string dllFile, string className, string methodName, string parameters);
            [DispId(5)]
            void gsubDotNetProcessObject(string dllFile, string className, string methodName, object parameters);
            [DispId(6)]
            List<string> FindDrarovikXMLTags(string arguments);
        }

        /// <summary>
        /// This is the outgoing interface named by ComSourceInterfaces on the class. DispId 1 lets
        /// a dispatch sink receive MessageEvent calls.
        /// </summary>
        [Guid("2E55DD2A-777A-45E6-8639-C9FA9262659F")]
        [ComVisible(true)]
        [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
        public interface __LibraryLauncher
        {
            [DispId(1)]
            void MessageEvent(string message);
        }
        /// <summary>
        /// This is the type of this class's own event. The libraries' handler types only need a
        /// compatible signature, since CreateDelegate builds a delegate of each one over
        /// OnMessageEvent.
        /// </summary>
        public delegate void MessageHandler(string message);
    }
}
