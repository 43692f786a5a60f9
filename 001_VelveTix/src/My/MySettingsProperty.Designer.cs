using System.Diagnostics;

namespace VelveTix.My
{
    /// <summary>
/// This class's properties can be referenced from the Project Designer by typing MySettingsProperty.Settings in a code file.
/// </summary>
[global::Microsoft.VisualBasic.HideModuleNameAttribute()]
[global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
[global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
internal sealed class MySettingsProperty
{
    [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
    internal static global::VelveTix.My.MySettings Settings
    {
        get
        {
            return global::VelveTix.My.MySettings.Default;
        }
    }
}
}
