/*
 * Declares four members that each return a string from XML text, with an email address, a role or
 * a second XML string as the extra argument where one is needed.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IDiaryBl
    {
        string CreateDiaryXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonNoDataResponse(string xmlResponse, string role);
        string CreateJsonResponse(string xmlDocument, string xmlResponse);
        string GetDiary(string xmlData);
    }
}
