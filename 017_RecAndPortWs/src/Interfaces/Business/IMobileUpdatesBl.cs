/*
 * Declares one void member that reads JSON tokens and appends to a StringBuilder, and three
 * string-returning members taking XML, JSON and an email address in varying combinations.
 */
using System.Text;
using Newtonsoft.Json;
namespace RecAndPortWs.Interfaces.Business
{
    public interface IMobileUpdatesBl
    {
        void MobileUpdatesSelect(JsonTextReader reader, StringBuilder sb);
        string CreateXmlRequest(string xmlData, string jsonData, string emailAddress);
        string CreateJsonResponse(string xmlResponse);
        string MobileUpdate(string xmlData, string jsonData);
    }
}
