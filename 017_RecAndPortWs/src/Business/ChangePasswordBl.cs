/*
 * Changes a user's password: once the API key checks out, the request fields are rebuilt as a
 * CHANGE_PASSWORD request, sent through the COM wrapper flagged as sensitive, checked for errors
 * and answered with a fixed success message plus any extra return fields.
 */
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.IO;
using System.Text;
using log4net;

namespace RecAndPortWs.Business
{
    public class ChangePasswordBl : BaseBl, IChangePasswordBl
    {
        public ChangePasswordBl()
        {
        }

        public ChangePasswordBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader,
            IXmlWriter xmlWriter, IXmlBuilder xmlBuilder,
            IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)
        :base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            string xmlRequest = string.Empty;
            XmlBuilder.AddStandardTags(xmlDocument, "CHANGE_PASSWORD", emailAddress, ref xmlRequest);

            // The incoming PASSWORD value is written as NEW_PASSWORD, while OLD_PASSWORD is copied
            // across under its own name.
            string newPassword = XmlReader.GetElementValue(xmlDocument, "PASSWORD");
            XmlWriter.AddOrReplaceTag("NEW_PASSWORD", newPassword, ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "OLD_PASSWORD", ref xmlRequest);

            return xmlRequest;
        }

        public string CreateJsonResponse(string xmlDocument)
        {
            StringBuilder sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);
            JsonTextWriter writer = new JsonTextWriter(sw);
            string fieldsToReturnJson = SetFieldsToReturnJson(xmlDocument);

            writer.WriteStartObject();
            writer.WritePropertyName("response");
            writer.WriteValue("Password successfully changed");

            // The extra fields arrive as bare "name":"value" pairs, so a raw comma is written
            // first to join them to the response property inside the same object.
            if (fieldsToReturnJson != string.Empty)
            {
                writer.WriteRaw(",");
                writer.WriteRaw(fieldsToReturnJson);
            }

            writer.WriteEnd();
            writer.Close();

            return sb.ToString();
        }
        public string ChangePasword(string xmlData)
        {
            Logger.Debug("ENTERED: ChangePasword BL");

            string jsonResponse = string.Empty;
            // Passed to StandardRequest as true here; the other classes in these files pass false.
            bool sensitiveData = true;
            string transactionName = string.Empty;

            // An invalid key skips the request and returns an empty string.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string emailAddress))
            {
                // Send request
                string xmlRequest = CreateXmlRequest(xmlData, emailAddress);
                string xmlResponse = ComWrapper.StandardRequest(xmlRequest, transactionName, sensitiveData);
                ErrorHandler.ThrowExceptionIfError(xmlResponse);
                // The response XML, not the original request, supplies the extra return fields.
                string jsonData = CreateJsonResponse(xmlResponse);
                jsonResponse = jsonData;
            }
            Logger.Debug("EXIT: ChangePasword BL");
            return jsonResponse;
        }
    }
}
