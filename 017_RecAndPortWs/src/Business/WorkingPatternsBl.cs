/*
 * Serves two working-pattern requests, GET_WP and UPDATE_WP, through one entry point.
 * WorkingPatterns validates the API key, and CreateXmlRequest uses the caller's REQUEST value as
 * the COM request name. After an error check, CreateJsonResponse reads REQUEST again, this time
 * from the COM response, and picks the handler. GetWorkingPatterns converts the returned XML_DATA
 * and joins it to tags copied from the response by string splicing; UpdateWorkingPatterns only
 * reports success or the response's ERROR.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Text;
using Newtonsoft.Json;
using log4net;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    public class WorkingPatternsBl: BaseBl, IWorkingPatternsBl
    {
        public WorkingPatternsBl()
        {
        }

        public WorkingPatternsBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder, IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        /// <summary>
        /// The request name is not checked here; any REQUEST value is passed on, and unsupported
        /// ones are only caught later in CreateJsonResponse.
        /// </summary>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            var xmlRequest = string.Empty;

            var request = XmlReader.GetElementValue(xmlDocument, "REQUEST");
            if (request.ToUpper() == "UPDATE_WP")
            {
                // The match ignores case, and for an update every '@' anywhere in the input is
                // removed before the standard tags are built from it.
                xmlDocument = xmlDocument.Replace("@", "");
            }
            XmlBuilder.AddStandardTags(xmlDocument, request, emailAddress, ref xmlRequest);

            return xmlRequest;
        }

        /// <summary>
        /// WorkingPatterns passes the COM response as xmlDocument and the original input as
        /// xmlData, so REQUEST is read from the response here. An unrecognised request is logged
        /// and yields an empty string.
        /// </summary>
        public string CreateJsonResponse(string xmlData, string xmlDocument)
        {
            var jsonResponse = string.Empty;

            var request = XmlReader.GetElementValue(xmlDocument, "REQUEST");

            // Both handlers read from this wrapped copy of the response, not from the raw string.
            xmlDocument = "<XMLREQUEST>" + xmlDocument + "</XMLREQUEST>";

            if (request.ToUpper() == "GET_WP")
            {
                jsonResponse = GetWorkingPatterns(xmlDocument, xmlData);
            }
            else if (request.ToUpper() == "UPDATE_WP")
            {
                jsonResponse = UpdateWorkingPatterns(xmlDocument);
            }
            else
            {
                Logger.Error("Error - InvalidDataException request: " + request);
            }
            return jsonResponse;
        }

        public string GetWorkingPatterns(string jsonXML, string xmlData)
        {
            Logger.Debug("ENTERED: GetWorkingPatterns BL");
            var result = string.Empty;
            string jsonResult = string.Empty;

            var strRole = XmlReader.GetElementValue(jsonXML, "ROLE");
            var strPortalLock = XmlReader.GetElementValue(jsonXML, "PORTAL_LOCK");
            var strAS_KnownAs = XmlReader.GetElementValue(jsonXML, "AS_KNOWNAS");
            var xmlJSON = XmlReader.GetElement(jsonXML, "XML_DATA");
            Logger.Debug("XML data = " + xmlJSON);
            // An empty conversion result throws a no-data exception instead of returning an empty
            // string.
            jsonResult = JsonWriter.ConvertADOXMLToJSON("PNLCAT", "", "", xmlJSON, "");
            Logger.Debug("jsonResult = " + jsonResult);
            if (jsonResult == string.Empty)
                ErrorHandler.ThrowNoDataException();

            var stringBuilder = new StringBuilder();

            stringBuilder.Append(XmlWriter.CreateTag("REQUEST", XmlReader.GetElement(jsonXML, "REQUEST")));
            stringBuilder.Append(XmlWriter.CreateTag("CODE_ID", XmlReader.GetElement(jsonXML, "CODE_ID")));
            stringBuilder.Append(XmlWriter.CreateTag("DESCRIPTION", XmlReader.GetElement(jsonXML, "DESCRIPTION")));
            stringBuilder.Append(XmlWriter.CreateTag("FWP", XmlReader.GetElement(jsonXML, "FWP")));
            stringBuilder.Append(XmlWriter.CreateTag("START_DATE", XmlReader.GetElement(jsonXML, "START_DATE")));
            stringBuilder.Append(XmlWriter.CreateTag("END_DATE", XmlReader.GetElement(jsonXML, "END_DATE")));
            stringBuilder.Append(XmlWriter.CreateTag("NO_WEEKS", XmlReader.GetElement(jsonXML, "NO_WEEKS")));
            stringBuilder.Append(XmlWriter.CreateTag("WEEK_ID", XmlReader.GetElement(jsonXML, "WEEK_ID")));

            try
            {
                // This splice drops the last character of the built text and the first character
                // of the converted JSON, joins them with a comma, and then turns every "}{" into a
                // comma. For example, {"A":"1"}{"B":"2"} joined with {"C":"3"} becomes
                // {"A":"1","B":"2","C":"3"}. Empty built text makes Substring throw, which is
                // logged below and leaves result empty.
                result = stringBuilder.ToString().Substring(0, stringBuilder.ToString().Length - 1) + "," + jsonResult.Substring(1, jsonResult.Length - 1);
                result = result.Replace("}{", ",");
                Logger.Debug("new stringwriter: " + stringBuilder.ToString());
                Logger.Debug("json from conversion: " + jsonResult);
                Logger.Debug("Result of concat: " + result);
            }
            catch (Exception e)
            {
                Logger.Debug("Error from concat: " + e.ToString());
            }

            // A PORTAL_LOCK of yes in any case replaces the closing brace with
            // ,"PORTAL_LOCK":"<value>"}, keeping the value's original casing.
            if (strPortalLock.ToUpper() == "YES")
            {
                Logger.Debug("strPortalLock = Yes");

                result = result.Substring(0, result.Length - 1);
                var strJsonResult = "\"PORTAL_LOCK\":\"" + strPortalLock + "\"";
                result = result + "," + strJsonResult + "}";

                Logger.Debug("json with portal lock: " + result);
            }

            // AS_KNOWNAS is appended the same way, and only for the AS role when a known-as value
            // is present. When both conditions hold, it comes after PORTAL_LOCK.
            if (strRole.ToUpper() == "AS" && strAS_KnownAs != string.Empty)
            {
                Logger.Debug("strAS_KnownAs = " + strAS_KnownAs);

                result = result.Substring(0, result.Length - 1);
                var strJsonResult = "\"AS_KNOWNAS\":\"" + strAS_KnownAs + "\"";
                result = result + "," + strJsonResult + "}";

                Logger.Debug("json with AS_KNOWNAS: " + result);

            }

            Logger.Debug("EXIT: GetWorkingPatterns BL");
            return result;
        }

        /// <summary>
        /// Reports the outcome of an update: RESULT is ERROR along with the ERROR element when the
        /// response has one, otherwise SUCCESS. REQUEST is always UPDATE_WP.
        /// </summary>
        public string UpdateWorkingPatterns(string xmlData)
        {
            Logger.Debug("ENTERED: UpdateWorkingPatterns BL");
            var result = string.Empty;
            var error = XmlReader.GetElement(xmlData, "ERROR");

            var stringBuilder = new StringBuilder();

            stringBuilder.Append(XmlWriter.CreateTag("REQUEST", "UPDATE_WP"));
            if (error != string.Empty)
            {
                stringBuilder.Append(XmlWriter.CreateTag("RESULT", "ERROR"));
                stringBuilder.Append(XmlWriter.CreateTag("ERROR", error));
            }
            else
            {
                stringBuilder.Append(XmlWriter.CreateTag("RESULT", "SUCCESS"));
            }

            result = stringBuilder.ToString();
            Logger.Debug("Update_wp response: " + result);

            Logger.Debug("EXIT: UpdateWorkingPatterns BL");

            return result;
        }

        public string WorkingPatterns(string xmlData)
        {
            Logger.Debug("ENTERED: WorkingPatterns BL");
            var result = string.Empty;

            var execName = string.Empty;
            var sensitiveData = true;

            string emailAddress;

            // An invalid key makes the method return an empty string without calling the COM
            // layer.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                var xmlRequest = CreateXmlRequest(xmlData, emailAddress);

                // The request goes out with no exec name, and its passwords and keys are masked in
                // the log.
                var xmlResponse = ComWrapper.StandardRequest(xmlRequest, execName, sensitiveData);
                // Errors in the response are thrown here, before either handler runs.
                ErrorHandler.ThrowExceptionIfError(xmlResponse);

                var jsonResponse = CreateJsonResponse(xmlData, xmlResponse);
                result = jsonResponse;
            }

            Logger.Debug("JSON returned: " + result);

            Logger.Debug("EXIT: WorkingPatterns BL");
            return result;
        }
    }
}
