/*
 * Reports the version of the backend component: a bare DLL_VERSION request goes through the COM
 * wrapper, and the number and date from the reply are formatted into plain text. It needs no API
 * key and reads the reply directly.
 */
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System;
using log4net;

namespace RecAndPortWs.Business
{
    public class GetApplicationVersionBl : BaseBl, IGetApplicationVersionBl
    {
        public GetApplicationVersionBl()
        {
        }

        public GetApplicationVersionBl(ILog logger,
            IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,
            IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper,
            IJsJsonWriter jsonWriter)
            :base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateXmlRequest()
        {
            string xmlRequest = string.Empty;
            // No other tags are added, so the request carries only the request type.
            XmlWriter.AddRequestTag("DLL_VERSION", ref xmlRequest);

            return xmlRequest;
        }

        public string CreateJsonResponse(string xmlResponse)
        {
            string jsonResponse;

            string versionNumber = XmlReader.GetElementValue(xmlResponse, "DLL_VERSION_NO");
            string versionDate = XmlReader.GetElementValue(xmlResponse, "DLL_VERSION_DATE");
            // The result is plain text rather than JSON; a reply with number 5 and an empty date
            // gives "Version: 5 Date: ".
            jsonResponse = string.Format("Version: {0} Date: {1}", versionNumber, versionDate);

            return jsonResponse;
        }


        public string GetAppVersion()
        {
            Logger.Debug("ENTERED: GetAppVersion");

            //Create xml request
            var xmlRequest = CreateXmlRequest();

            // Send request
            string xmlResponse = ComWrapper.StandardRequest(xmlRequest, string.Empty, false);

            // Construct response
            string jsonResponse = CreateJsonResponse(xmlResponse);

            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: GetAppVersion BL");
            return jsonResponse;
        }
    }
}
