/*
 * Declares five string-returning members over XML text, with CreateXmlRequest also taking an email
 * address and two members pairing the XML with a second string.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IWorkingPatternsBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlData, string xmlDocument);
        string GetWorkingPatterns(string jsonXML, string xmlData);
        string UpdateWorkingPatterns(string xmlData);
        string WorkingPatterns(string xmlData);
    }
}
