/*
 * Declares three string-returning members: two are keyed by a config file name and one by an XML
 * response.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetVacanciesBl
    {
        string CreateXmlRequest(string configFile);
        string CreateJsonResponse(string xmlResponse);
        string GetVacancies(string configFile);
    }
}
