/*
 * Declares members that read JSON tokens and append XML to a shared StringBuilder, plus a
 * writer-filling member taking its JsonTextWriter by ref.
 */
using System.Text;

using Newtonsoft.Json;

namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IJsonToXmlConverter
    {
        void ConvertStandardSectionToDrarovikXML(JsonTextReader reader, StringBuilder sb);
        void ConvertRepeatingSectionToDrarovikXML(JsonTextReader reader, StringBuilder sb);
        string EnforceArrayWrappers(string strSource, string[] repeatingTags);
        void CreateValuesSection(ref JsonTextWriter writer, string xmlData);
    }
}
