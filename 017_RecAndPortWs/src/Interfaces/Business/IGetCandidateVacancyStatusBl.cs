/*
 * Declares three string-returning members: two take a user and a config file name, and the third
 * takes an XML response.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetCandidateVacancyStatusBl
    {
        string CreateXmlRequest(string user, string configFile);
        string CreateJsonResponse(string xmlResponse);
        string GetCandidateVacancyStatus(string user, string configFile);
    }
}
