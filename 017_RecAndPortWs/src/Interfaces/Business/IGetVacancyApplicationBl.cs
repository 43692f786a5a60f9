/*
 * Declares the vacancy-application contract: string results keyed by vacancy id, config file, user
 * and seq id, plus two void members that write into a JsonTextWriter the caller supplies.
 */
using Newtonsoft.Json;

namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetVacancyApplicationBl
    {
        string CreateXmlRequest(string vacancy_id, string configFile, string user, string seq_id);
        /// <summary>
        /// Only the writer, form definition and application details are required; the rest default
        /// to empty strings and false.
        /// </summary>
        void ConfigureMultiTabForms(JsonTextWriter writer, string strFormDefinition, string strApplicationDetails,
            string strMasterFeaturesList = "", string fullXML = "", bool isRepeating = false);
        void CreateFormSection(JsonTextWriter writer, string xmlResponse, string formTag, string dataTag, string sectionName,
            string features);
        string CreateJsonResponse(string xmlResponse, string vacancy_id);
        string GetVacancyApplication(string vacancy_id, string configFile, string user, string seq_id);
    }
}
