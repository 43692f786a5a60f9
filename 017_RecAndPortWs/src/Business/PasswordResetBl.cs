/*
 * Builds a RESET_PASSWORD XML request from the caller's XML, sends it through the COM wrapper and
 * reports the outcome as JSON. ResetPassword chains the steps: CreateXmlRequest, StandardRequest
 * with a sensitive-data flag, an error check that throws on an error reply, and
 * CreateJsonResponse.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.IO;
using System.Text;

namespace RecAndPortWs.Business
{
    public class PasswordResetBl : BaseBl, IPasswordResetBl
    {

        public PasswordResetBl() {}

        public PasswordResetBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder,  IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        /// <summary>
        /// emailAddress goes into the standard tags; NEW_PASSWORD and GUID are copied over from the
        /// incoming document.
        /// </summary>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            string xmlRequest = string.Empty;

            //Add Standard Tags
            XmlBuilder.AddStandardTags(xmlDocument, "RESET_PASSWORD", emailAddress, ref xmlRequest);

            //Add XML fields
            XmlBuilder.ExtractAndAddElement(xmlDocument,"NEW_PASSWORD", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument,"GUID", ref xmlRequest);

            return xmlRequest;
        }

        /// <summary>
        /// Builds an object whose response property is true only when SUCCESS equals "YES" exactly,
        /// so "Yes" or an empty value yields false. Extra fields are written raw and followed by a
        /// comma, so that text must be name/value pairs without surrounding braces for the result
        /// to parse.
        /// </summary>
        public string CreateJsonResponse(string xmlDocument)
        {
            StringBuilder sb = new StringBuilder();

            StringWriter sw = new StringWriter(sb);

            JsonTextWriter jwriter = new JsonTextWriter(sw);

            string success = XmlReader.GetElementValue(xmlDocument, "SUCCESS");

            //Get the fields to return via Json e.g candidate_id, environmet etc
            string fieldsJson = SetFieldsToReturnJson(xmlDocument);

            jwriter.WriteStartObject();
            if (fieldsJson != string.Empty)
            {
                jwriter.WriteRaw(fieldsJson);
                jwriter.WriteRaw(",");
            }
            jwriter.WritePropertyName("response");
            jwriter.WriteValue((success == "YES"));

            jwriter.WriteEnd();
            jwriter.Close();

            return sb.ToString();

        }

        public string ResetPassword(string xmlData)
        {
            Logger.Debug("ENTERED: PasswordReset BL");

            string responseData = string.Empty;

            string action = string.Empty;
            bool sensitiveData = true;
            string emailAddress = XmlReader.GetElementValue(xmlData,"EMAIL");



            string xmlRequest = CreateXmlRequest(xmlData, emailAddress);



            // action is empty and sensitiveData is true for this call; the error check runs before
            // any JSON is built, so an error reply never reaches CreateJsonResponse.
            string xmlResponse = ComWrapper.StandardRequest(xmlRequest, action, sensitiveData);

            ErrorHandler.ThrowExceptionIfError(xmlResponse);

            string jsonData = CreateJsonResponse(xmlResponse);



            responseData = jsonData;

            Logger.Debug("EXIT: PasswordReset BL");
            return responseData;
        }
    }
}
