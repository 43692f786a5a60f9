/*
 * Builds a report request from the caller's XML, sends it through the COM wrapper and returns the
 * report as JSON. Report checks the API key and builds an UPDATES request with ACTIVITY PNLEMPABS
 * and the report parameters. It skips the error check when SOURCE is "NG". CreateJsonResponse then
 * returns either XML_DATA converted to JSON or the attachment documents.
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
    public class ReportsBl : BaseBl, IReportsBl
    {

        public ReportsBl()
        {
        }

        public ReportsBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            string xmlOut = string.Empty;

            XmlBuilder.AddStandardTags(xmlDocument, "UPDATES", emailAddress, ref xmlOut);
            XmlWriter.AddOrReplaceTag("ACTIVITY", "PNLEMPABS", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "OPTION", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "START_DATE", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "END_DATE", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "ROLE", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "MODULE", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "NUMBER", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "TEMPLATE_ID", ref xmlOut);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "ORIENTATION", ref xmlOut);

            // FORM is copied as a whole element rather than by value, and only when the incoming
            // document contains one.
            string xmlForm = XmlReader.GetElement(xmlDocument, "FORM");
            if (xmlForm != string.Empty)
            {
                XmlWriter.AddExistingTag(xmlForm, ref xmlOut);
            }

            return xmlOut;
        }
        public string CreateJsonResponse(string xmlResponse)
        {
            StringBuilder sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);
            try
            {
                // Carriage-return/line-feed pairs are removed before any element is read; lone
                // line feeds stay in place.
                xmlResponse = xmlResponse.Replace("\r\n", string.Empty);
                using (JsonTextWriter jwriter = new JsonTextWriter(sw))
                {
                    //Get the XML Data
                    string xmlData = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
                    //Get the fields to return via Json e.g candidate_id, environmet etc
                    string fieldsJson = SetFieldsToReturnJson(xmlResponse);

                    jwriter.WriteStartObject();
                    // fieldsJson is written raw and followed by a comma, so it must be name/value
                    // pairs without braces.
                    if (fieldsJson != string.Empty)
                    {
                        jwriter.WriteRaw(fieldsJson);
                        jwriter.WriteRaw(",");
                    }

                    //Only Add XML_DATA if there is some data...
                    if (xmlData != string.Empty)
                    {
                        // The converted XML_DATA is also written raw, and WriteEnd closes the
                        // object opened above. When XML_DATA is empty, the ATTACHMENTS element
                        // goes to GetDocuments instead, so the response carries either data or
                        // documents, never both.
                        jwriter.WriteRaw(JsonWriter.ConvertADOXMLDataToJSON("NA", xmlData));
                        jwriter.WriteEnd();
                    }
                    else
                    {
                        string attachments = XmlReader.GetElement(xmlResponse, "ATTACHMENTS");
                        JsonWriter.GetDocuments(jwriter, attachments, true, "ATTACHMENTS/attachment");
                        jwriter.WriteEndObject();
                    }

                    jwriter.Close();

                }
            }
            catch (Exception ex)
            {
                // Failures are logged together with the partial JSON and then rethrown unchanged.
                Logger.Error("ReportBl - CreateJson Response: " + ex.Message);
                Logger.Debug("Partial response: " + sb.ToString());
                throw;
            }

            return sb.ToString();

        }
        public string Report(string xmlData)
        {
            Logger.Debug("ENTERED: ReportBl");

            string responseJson = string.Empty;
            string emailAddress;

            // With an invalid API key no request is sent and an empty string is returned.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                string xmlRequest = CreateXmlRequest(xmlData, emailAddress);

                string xmlResponse;

                xmlResponse = ComWrapper.StandardRequest(xmlRequest);
                string source = XmlReader.GetElementValue(xmlData, "SOURCE");
                // When SOURCE is "NG" the error check is skipped and the reply is converted
                // whatever it contains; with any other SOURCE value an error reply throws.
                if(source != "NG")
                {
                    ErrorHandler.ThrowExceptionIfError(xmlResponse);
                }
                

                responseJson = CreateJsonResponse(xmlResponse);
            }

            Logger.Debug("JSON returned: " + responseJson);

            Logger.Debug("EXIT: ReportBl");
            return responseJson;
        }
    }
}
