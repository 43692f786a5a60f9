/*
 * Runs a QUERY for an authenticated caller and returns the rows as JSON. GetQuery authenticates by
 * e-mail and password through VerifyUserBl when the ExtendedQuery setting is on and both EMAIL and
 * PASSWORD are present, and by API key otherwise. CreateQueryXmlRequest then builds the QUERY
 * request with the resolved e-mail, ComWrapper sends it, and CreateJsonResponse hands the reply's
 * XML_DATA to BaseBl's CreateJsonDataResponse. Failed authentication yields an empty string, while
 * error replies and empty XML_DATA go to ErrorHandler.
 */
using System;
using System.Diagnostics;
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Constants;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.Web.Configuration;

namespace RecAndPortWs.Business {
    /// <inheritdoc />
    /// <summary>
    ///     Core QUERY business logic
    /// </summary>
    public class QueryBl : BaseBl, IQueryBl {
        public QueryBl()
            : base() {
        }

        public QueryBl(
            log4net.ILog logger,
            IXmlBuilder xmlBuilder,
            IXmlReader xmlReader,
            IXmlWriter xmlWriter,
            IAuthenticationBl authenticationBusServ,
            IErrorHandler errorHandler,
            IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler) { }


        /// <summary>
        ///     Create a query string
        /// </summary>
        /// <param name="xmlDocument"></param>
        /// <returns></returns>
        public string CreateQueryXmlRequest(string xmlDocument, string emailAddress) {
            var formRequest = string.Empty;
            XmlBuilder.AddStandardTags(xmlDocument, Request.QUERY, emailAddress, ref formRequest);
            // The reference comes from GetQueryReference rather than from a plain element copy,
            // and it is written as QUERYREFERENCE.
            var queryId = XmlReader.GetQueryReference(xmlDocument);
            XmlWriter.AddOrReplaceTag("QUERYREFERENCE", queryId, ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "ACTION", ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "STATUS", ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "FILTERS", ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "SOURCE", ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "OPTIONS", ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "QUERY_ID", ref formRequest);

            // A non-empty APP_ROLE takes precedence over ROLE: with APP_ROLE 'AS' and ROLE 'SS',
            // the request carries ROLE 'AS'.
            var appRole = XmlReader.GetElementValue(xmlDocument, "APP_ROLE");
            if (appRole != string.Empty) {
                XmlWriter.AddOrReplaceTag("ROLE", appRole, ref formRequest);
            } else {
                XmlBuilder.ExtractAndAddElement(xmlDocument, "ROLE", ref formRequest);
            }

            return formRequest;
        }

        /// <summary>
        ///     Parse the query response XML into JSON
        /// </summary>
        /// <param name="xmlResponse"></param>
        /// <returns></returns>
        public string CreateJsonResponse(string xmlRequest, string xmlResponse, bool blIsDirectRequest) {
            // Empty XML_DATA goes to ThrowNoDataException, and the entity passed on is always the
            // empty string.
            var xmlRows = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
            var jsonResponse = string.Empty;
            var entity = string.Empty;
            if (xmlRows == string.Empty) {
                ErrorHandler.ThrowNoDataException();
            } else {
                jsonResponse = CreateJsonDataResponse(entity, xmlRequest, xmlResponse, blIsDirectRequest);
            }
            return jsonResponse;
        }

        public string GetQuery(string xmlData) {
            Logger.Debug("ENTERED: Query BL");
            var jsonResponse = string.Empty;
            var blIsDirectRequest = false;
            var email = XmlReader.GetElementValue(xmlData, "EMAIL");
            var password = XmlReader.GetElementValue(xmlData, "PASSWORD");
            var okToContinue = false;
            var userEmail = "";
            var ExtendedQueryEnabled = false;
            
            var config = WebConfigurationManager.AppSettings["ExtendedQuery"];
            if (!string.IsNullOrEmpty(config))
            {
#pragma warning disable S2589 // Boolean expressions should not be gratuitous
                // Only the first letter counts, case-insensitively: 'Yes', 'true' or 'T' enable
                // it, while '1' or 'on' do not.
                ExtendedQueryEnabled = config.ToLower().Substring(0, 1) == "y" ||
                                       config.ToLower().Substring(0, 1) == "t";
#pragma warning restore S2589 // Boolean expressions should not be gratuitous
            }

            Logger.Debug("ExtendedQuery enabled: " + (ExtendedQueryEnabled ? "Yes" : "no"));

            // With the setting on but EMAIL or PASSWORD missing, the caller is still checked by
            // API key.
            if (ExtendedQueryEnabled && !string.IsNullOrEmpty(email) && !string.IsNullOrEmpty(password)) { //check because tests dont set these
                Logger.Debug("Verify user first");
                // Created with its parameterless constructor, so it builds its own reader, writer,
                // COM wrapper and authentication objects instead of using this instance's.
                IVerifyUserBl verifyUserBl = new VerifyUserBl();
                var response = verifyUserBl.VerifyUser(xmlData);
                // Matches the serialized User text literally, so it depends on the Verified
                // property being written with the exact value YES.
                if (response.Contains("\"Verified\":\"YES\"")) {
                    Logger.Debug("Verified.");
                    blIsDirectRequest = true; //indicates this is an extended request and user email address is not verified via ws token
                    okToContinue = true;
                    // The e-mail from the request becomes the user for the QUERY request, since no
                    // token supplied one.
                    userEmail = email;
                }
                else
                {
                    Logger.Debug("Could not verify username and password provided.");
                }
            }
            else
            {
                if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string keyEmail)) { //-- is the user email address contained within the xml verified
                    okToContinue = true;
                    userEmail = keyEmail;
                }
            }

            // When neither check passed, no request is sent and an empty string is returned.
            if (okToContinue)
            {
                Logger.Debug("Generating QUERY request");
                var xmlRequest = CreateQueryXmlRequest(xmlData, userEmail);
                var xmlResponse = ComWrapper.StandardRequest(xmlRequest, "");
                // Error replies are handed to ErrorHandler before any conversion to JSON.
                ErrorHandler.ThrowExceptionIfError(xmlResponse);

                // The incoming document, not the built QUERY request, is passed as xmlRequest.
                jsonResponse = CreateJsonResponse(xmlData, xmlResponse, blIsDirectRequest);
            }
            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: Query BL");
            return jsonResponse;
        }
    }
}
