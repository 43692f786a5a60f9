/*
 * Declares string-returning members keyed by vacancy id, config file and an includeDocData string,
 * plus SetVacancyData, which writes into a supplied JsonTextWriter and leaves its last two strings
 * optional.
 */
using Newtonsoft.Json;

namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetVacancyBl
    {
        string CreateXmlRequest(string vacancy_id, string configFile, string includeDocData);
        void SetVacancyData(JsonTextWriter writer, string formDefinition, string vacancyData, string masterFeaturesList = "", string jobDescription = "");
        string CreateJsonResponse(string xmlResponse, string vacancy_id, string includeDocData);
        string GetVacancy(string vacancy_id, string configFile, string includeDocData);
    }
}
