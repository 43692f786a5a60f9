/*
 * Declares a contract whose members take a vacancy id, a config file name and JSON text, plus one
 * member that reads JSON tokens into a StringBuilder.
 */
using Newtonsoft.Json;
using System.Text;


namespace RecAndPortWs.Interfaces.Business
{
    public interface IApplyForVacancyBl
    {
        void CreateRepeatingSection(string tagName, JsonTextReader reader, StringBuilder sb);
        string CreateXmlRequest(string vacancy_id, string configFile, string jsonData);
        void ApplyForVacancy(string vacancy_id, string configFile, string jsonData);

    }
}
