/*
 * Declares five string-returning members. AddPayslipTags and AddP60Tags take the source document
 * and a request string and return the result as a new string.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetFinancialDocumentsBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string AddPayslipTags(string xmlDocument, string xmlRequest);
        string AddP60Tags(string xmlDocument, string xmlRequest);
        string CreateJsonResponse(string xmlResponse);
        string GetFinancialDocument(string xmlData);
    }
}
