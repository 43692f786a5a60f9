/*
 * Sends password-reset email requests in two forms and converts the reply to JSON.
 * PasswordwordResetEmail builds a RESET_PASSWORD_EMAIL request with the standard tags, the URL and
 * a new GUID, sends it through the default StandardRequest and answers with the reply's success
 * message. CandidateResetPasswordEmail builds a leaner request with only the request tag, the
 * email fields and a GUID, sends it with "ExternalInterface" and returns the success message with
 * no fallback text. Both throw through ErrorHandler when the reply reports an error.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System;
using System.IO;
using System.Text;

namespace RecAndPortWs.Business
{
    public class PasswordResetEmailBl : BaseBl, IPasswordResetEmailBl
    {

        public PasswordResetEmailBl() { }

        
        public PasswordResetEmailBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {

        }

        public string CreateXmlRequest(string xmlDocument)
        {
            string xmlRequest = string.Empty;
            //Add Standard Tags
            string email = XmlReader.GetElementValue(xmlDocument,"EMAIL");
            // The incoming document's EMAIL element also serves as the address for the standard
            // tags.
            XmlBuilder.AddStandardTags(xmlDocument, "RESET_PASSWORD_EMAIL", email, ref xmlRequest);

            //Add XML fields
            XmlBuilder.ExtractAndAddElement(xmlDocument, "URL", ref xmlRequest);

            // A new Guid is generated on every call, so repeated requests for the same address
            // carry different GUID values.
            Guid guid = Guid.NewGuid();
            XmlWriter.AddOrReplaceTag("GUID", guid.ToString(), ref xmlRequest);

            return xmlRequest;
        }
        //Uses different tags to the standard EXEC one because it is used externally.
        public string CreateCandidateXmlRequest(string xmlDocument)
        {
            string xmlRequest = string.Empty;
            //Add Standard Tags
            string email = XmlReader.GetElementValue(xmlDocument, "EMAIL");
            // Only the request tag is written, without the standard tags CreateXmlRequest adds;
            // the address, subject and body are copied straight from the incoming document.
            XmlWriter.AddRequestTag("RESET_PASSWORD_EMAIL", ref xmlRequest);

            //Add XML fields
            XmlBuilder.ExtractAndAddElement(xmlDocument, "EMAIL_ADDRESS", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "EMAIL_SUBJECT", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "EMAIL_BODY", ref xmlRequest);

            Guid guid = Guid.NewGuid();
            XmlWriter.AddOrReplaceTag("GUID", guid.ToString(), ref xmlRequest);

            return xmlRequest;
        }

        /// <summary>
        /// EMAIL is read from the reply, not the request, and fills the default message only when
        /// SUCCESS_MESSAGE is empty; a message supplied by the reply takes precedence.
        /// </summary>
        public string CreateJsonResponse(string xmlDocument)
        {
            string email = XmlReader.GetElementValue(xmlDocument, "EMAIL");
            
            string successMessage = XmlReader.GetElementValue(xmlDocument, "SUCCESS_MESSAGE");

            if (successMessage == string.Empty)
            {
                successMessage = string.Format("An email has been sent to {0} with further instructions.", email);
            }

            //Get the fields to return via Json e.g candidate_id, environmet etc
            string fieldsJson = SetFieldsToReturnJson(xmlDocument);

            StringBuilder sb = new StringBuilder();

            StringWriter sw = new StringWriter(sb);

            JsonTextWriter jwriter = new JsonTextWriter(sw);

            jwriter.WriteStartObject();
            // Extra fields are written raw and followed by a comma, so they must be name/value
            // pairs without braces for the output to parse.
            if (fieldsJson != string.Empty)
            {
                jwriter.WriteRaw(fieldsJson);
                jwriter.WriteRaw(",");
            }
            jwriter.WritePropertyName("response");
            jwriter.WriteValue(successMessage);

            jwriter.WriteEnd();
            jwriter.Close();

            return sb.ToString();

        }

        /// <summary>
        /// Unlike CreateJsonResponse this has no default text, so an empty SUCCESS_MESSAGE yields
        /// "response": "".
        /// </summary>
        public string CreateJsonResponseCandidateReset(string xmlDocument)
        {
            string successMessage = XmlReader.GetElementValue(xmlDocument, "SUCCESS_MESSAGE");

            //Get the fields to return via Json e.g candidate_id, environmet etc
            string fieldsJson = SetFieldsToReturnJson(xmlDocument);

            StringBuilder sb = new StringBuilder();

            StringWriter sw = new StringWriter(sb);

            JsonTextWriter jwriter = new JsonTextWriter(sw);

            jwriter.WriteStartObject();
            if (fieldsJson != string.Empty)
            {
                jwriter.WriteRaw(fieldsJson);
                jwriter.WriteRaw(",");
            }
            jwriter.WritePropertyName("response");
            jwriter.WriteValue(successMessage);

            jwriter.WriteEnd();
            jwriter.Close();

            return sb.ToString();

        }

        public string PasswordwordResetEmail(string xmlData)
        {
            Logger.Debug("ENTERED: PasswordwordResetEmail BL");

            string jsonResponse;

            string xmlRequest = CreateXmlRequest(xmlData);

            string xmlResponse = ComWrapper.StandardRequest(xmlRequest);

            ErrorHandler.ThrowExceptionIfError(xmlResponse);

            jsonResponse  = CreateJsonResponse(xmlResponse);

            Logger.Debug("JSON returned: " + jsonResponse);

            Logger.Debug("EXIT: PasswordwordResetEmail BL");
            return jsonResponse;
        }

        public string CandidateResetPasswordEmail(string xmlData)
        {
            Logger.Debug("ENTERED: CandidatePasswordEmailReset BL");

            string jsonResponse;

            string xmlRequest = CreateCandidateXmlRequest(xmlData);

            // The candidate request is sent with "ExternalInterface" as the second argument, while
            // PasswordwordResetEmail uses the one-argument call.
            string xmlResponse = ComWrapper.StandardRequest(xmlRequest, "ExternalInterface");

            ErrorHandler.ThrowExceptionIfError(xmlResponse);

            jsonResponse = CreateJsonResponseCandidateReset(xmlResponse);

            Logger.Debug("JSON returned: " + jsonResponse);

            Logger.Debug("EXIT: CandidatePasswordEmailReset BL");
            return jsonResponse;
        }
    }
}
