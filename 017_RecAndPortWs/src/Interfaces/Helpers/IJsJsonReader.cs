/*
 * Declares three string-returning members: one reads a System.IO.Stream and two take strings, and
 * each converter takes a boolean flag.
 */
using System.IO;

namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IJsJsonReader
    {
        string ConvertStreamToString(Stream json, bool sensitiveData);
        string FormatXMLTag(string tag);
        string ConvertStringToDrarovikXML(string json, bool sanitizeData);
    }
}
