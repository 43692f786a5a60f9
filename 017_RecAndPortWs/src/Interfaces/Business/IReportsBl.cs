/*
 * Declares three string-returning members over XML text, with CreateXmlRequest also taking an
 * email address.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IReportsBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlResponse);
        string Report(string xmlData);
    }
}
