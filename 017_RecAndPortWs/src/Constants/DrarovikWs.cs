/*
 * String constants for a field separator, the yyyy-MM-dd date format and the external interface
 * name.
 */
namespace RecAndPortWs.Constants
{
    public class DrarovikWs
    {
        public const string FIELD_SEPARATOR = "-!-";

        public const string DATE_FORMAT = "yyyy-MM-dd";

        public const string EXTERNAL_INTERFACE = "ExternalInterface";
    }
}
