/*
 * Two fixed default strings: an XML query type and an operations mode.
 */
namespace RecAndPortWs.Constants
{
    public static class Default
    {
        public const string XML_QUERYTYPE = "Q";
        public const string OPERATIONS_MODE = "WS";
    }
}
