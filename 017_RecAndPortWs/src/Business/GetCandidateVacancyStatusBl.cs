/*
 * Lists a candidate's vacancy applications: when the portal is enabled, a GET_CAN_VAC_STATUS
 * request for the user, with an optional config file, goes through the COM wrapper under the
 * ExternalInterface transaction name. The reply's VACANCY_STATUS value is itself XML, which is
 * parsed and rewritten as a JSON array with one object per vacancy. Unlike the other calls that
 * take request XML, it takes the user id directly and checks no API key.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.XPath;
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.Text;

namespace RecAndPortWs.Business
{
    public class GetCandidateVacancyStatusBl : BaseBl, IGetCandidateVacancyStatusBl
    {
        public GetCandidateVacancyStatusBl()
        {
        }

        public GetCandidateVacancyStatusBl(ILog logger,
            IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,
            IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper,
            IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateXmlRequest(string user, string configFile)
        {
            var xmlRequest = string.Empty;
            XmlWriter.AddRequestTag("GET_CAN_VAC_STATUS", ref xmlRequest);
            XmlWriter.AddOrReplaceTag("USER_ID", user, ref xmlRequest);
            // A null or empty config file leaves the CONFIG_FILE tag out.
            if (!string.IsNullOrEmpty(configFile))
            {
                XmlWriter.AddOrReplaceTag("CONFIG_FILE", configFile, ref xmlRequest);
            }
            return xmlRequest;
        }

        public string CreateJsonResponse(string xmlResponse)
        {
            string vacancyStatus = XmlReader.GetElementValue(xmlResponse, "VACANCY_STATUS");
            // A missing or empty status yields an empty string rather than an empty JSON object.
            if (vacancyStatus == string.Empty)
            {
                return string.Empty;
            }

            var sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);

            // Every ampersand is escaped before parsing, so a bare & in the text does not break
            // the XML reader; for "R&D" the parser sees "R&amp;D" and returns "R&D".
            XPathDocument doc = new XPathDocument(new StringReader(vacancyStatus.Replace("&", "&amp;")));
            XPathNavigator nav = doc.CreateNavigator();

            using (var writer = new JsonTextWriter(sw))
            {
                writer.WriteStartObject();

                writer.WritePropertyName("VACANCY_STATUS_RESULTS");
                writer.WriteStartArray();

                // No vacancy nodes gives {"VACANCY_STATUS_RESULTS":[]}; each vacancy is expected
                // to hold all four child elements read below.
                foreach (XPathNavigator item in nav.Select("/vacancies/vacancy"))
                {
                    writer.WriteStartObject();
                    writer.WritePropertyName("VACANCY_ID");
                    writer.WriteValue(item.SelectSingleNode("VACANCY_ID").Value);
                    writer.WritePropertyName("DESCRIPTION");
                    // Undoes the double escaping of text that already held an entity: "R&amp;D"
                    // becomes "R&amp;amp;D", parses to "R&amp;D" and is turned back into "R&D"
                    // here.
                    writer.WriteValue(item.SelectSingleNode("DESCRIPTION").Value.Replace("&amp;", "&"));
                    writer.WritePropertyName("APP_DATE");
                    writer.WriteValue(item.SelectSingleNode("DATE_APP_REC").Value);
                    // The output name is lowercase "status", just as DATE_APP_REC is written out
                    // as APP_DATE.
                    writer.WritePropertyName("STATUS".ToLower());
                    writer.WriteValue(item.SelectSingleNode("STATUS").Value);
                    writer.WriteEndObject();

                }
                writer.WriteEndArray();
                writer.WriteEndObject();
            }
            return sb.ToString();
        }

        public string GetCandidateVacancyStatus(string user, string configFile)
        {
            Logger.Debug("ENTERED: GetCandidateVacancyStatus BL");
            // With the portal disabled nothing is sent and the empty string is returned.
            if (!AccessHelper.IsPortalEnabled())
            {
                Logger.Debug("Portal is not enabled, exitting GetCandidateVacancyStatus.");
                return string.Empty;
            }

            //Create xml request
            var xmlRequest = CreateXmlRequest(user, configFile);

            // Send request
            string xmlResponse = ComWrapper.StandardRequest(xmlRequest, "ExternalInterface", false);
            ErrorHandler.ThrowExceptionIfError(xmlResponse);

            // Construct response
            string jsonResponse = CreateJsonResponse(xmlResponse);

            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: GetCandidateVacancyStatus BL");
            return jsonResponse;
        }
    }
}
