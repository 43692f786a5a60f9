/*
 * Lowercase strings for a form definition's mode property; period forms use UPDATE.
 */
namespace RecAndPortWs.Constants
{
    public static class FormMode
    {
        public const string DISPLAY = "display";
        public const string FUNCTION = "function";
        public const string REPORT = "report";
        public const string UPDATE = "update";
    }
}
