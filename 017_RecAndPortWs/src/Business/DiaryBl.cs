/*
 * Fetches a diary for an authenticated caller: GetDiary checks the API key, builds a DIARY request
 * with a mobile tag, sends it through the COM wrapper and converts the reply. When the reply
 * carries rows under XML_DATA they become JSON through the shared data converter under the fixed
 * entity PNLEMPDAY; otherwise a short no-data object is returned.
 */
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System;
using System.IO;
using System.Text;
using log4net;

namespace RecAndPortWs.Business
{
    public class DiaryBl : BaseBl, IDiaryBl
    {
        public DiaryBl()
        {
        }

        public DiaryBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader,
            IXmlWriter xmlWriter, IXmlBuilder xmlBuilder,
            IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)
        :base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateDiaryXmlRequest(string xmlDocument, string emailAddress)
        {
            var xmlRequest = string.Empty;
            XmlBuilder.AddStandardTags(xmlDocument, "DIARY", emailAddress, ref xmlRequest);
            XmlWriter.AddMobileTag(ref xmlRequest);
            return xmlRequest;
        }

        /// <summary>
        /// Writes {"response":"no data to return"} and, for the AS role, adds AS_KNOWNAS taken from
        /// the response.
        /// </summary>
        public string CreateJsonNoDataResponse(string xmlResponse, string role)
        {
            string jsonResponse = string.Empty;
            var sb = new StringBuilder();
            var sw = new StringWriter(sb);
            var writer = new JsonTextWriter(sw);
            writer.WriteStartObject();

            writer.WritePropertyName("response");
            writer.WriteValue("no data to return");

            string asKnownAs = XmlReader.GetElementValue(xmlResponse, "AS_KNOWNAS");
            // The role check ignores case here, unlike the exact "AS" match in the base data
            // response.
            if (role.ToUpper() == "AS")
            {
                writer.WritePropertyName("AS_KNOWNAS");
                writer.WriteValue(asKnownAs);
            }

            writer.WriteEnd();
            writer.Close();

            jsonResponse = sb.ToString();
            Logger.Debug("GetDiary BL CreateNoDataResponse return: " + jsonResponse);
            return jsonResponse;
        }

        /// <summary>
        /// Create json response for diary query.
        /// </summary>
        /// <param name="xmlDocument">Request xml</param>
        /// <param name="xmlResponse">Comwrapper response</param>
        /// <returns>Json response</returns>
        public string CreateJsonResponse(string xmlDocument, string xmlResponse)
        {
            string xmlResult = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
            string jsonResponse;
            string entity = "PNLEMPDAY";
            // An empty or missing XML_DATA value picks the no-data branch, and the role for it is
            // read from the given request document.
            if (xmlResult == string.Empty)
            {
                string role = XmlReader.GetElementValue(xmlDocument, "ROLE");
                jsonResponse = CreateJsonNoDataResponse(xmlResponse, role);
            }
            else
            {
                // blDirect is false, so extra fields, known-as name and portal lock are kept.
                jsonResponse = CreateJsonDataResponse(entity, xmlDocument, xmlResponse, false);
            }
            return jsonResponse;
        }

        public string GetDiary(string xmlData)
        {
            Logger.Debug("ENTERED: GetDiary BL");
            string jsonResponse = string.Empty;

            // With an invalid key nothing is sent and the empty string is returned.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string emailAddress))
            {
                string xmlRequest = CreateDiaryXmlRequest(xmlData, emailAddress);
                string xmlResponse = ComWrapper.StandardRequest(xmlRequest, string.Empty, false);
                ErrorHandler.ThrowExceptionIfError(xmlResponse);
                // The built request, not the raw input, is passed on, so ROLE and other request
                // values are read from what was sent.
                jsonResponse = CreateJsonResponse(xmlRequest, xmlResponse);
            }

            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: GetDiary BL");
            return jsonResponse;
        }
    }
}
