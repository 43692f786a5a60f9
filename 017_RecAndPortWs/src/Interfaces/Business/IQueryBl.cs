/*
 * Declares three string-returning members; CreateJsonResponse takes both request and response XML
 * and a blIsDirectRequest flag.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IQueryBl
    {
        string CreateQueryXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlRequest, string xmlResponse, bool blIsDirectRequest);
        string GetQuery(string xmlData);
    }
}
