/*
 * Form type strings for a form definition's type property.
 */
namespace RecAndPortWs.Constants
{
    public static class FormType
    {
        public const string STANDARD = "standard";
        public const string UPDATE = "update";
    }
}
