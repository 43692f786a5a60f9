/*
 * Declares four string-returning members: two pair an XML response with a second XML string, and
 * the others take one XML string, plus an email address for CreateXmlRequest.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetLeaveBalanceBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string GetHolidayIncrement(string xmlResponse, string jsonXML);
        string CreateJsonResponse(string xmlResponse, string jsonXM);
        string GetLeaveBalance(string xmlData);
    }
}
