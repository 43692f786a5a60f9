/*
 * Property names of a JSON form definition. FORMDEFINITION contains a space, so the literal key is
 * "Form Definition".
 */
using System.Web;

namespace RecAndPortWs.Constants
{
    public static class FormProperty
    {
        public const string FORMDEFINITION = "Form Definition";
        public const string FIELDS = "fields";
        public const string TYPE = "type";
        public const string MODE = "mode";
        public const string READONLY = "readonly";
    }
}
