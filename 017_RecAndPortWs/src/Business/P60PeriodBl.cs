using System;
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    /// <summary>
    /// Lists the tax years with P60 forms for the caller as a form definition holding one YEAR_ID
    /// list field.
    /// </summary>
    public class P60PeriodBl: BaseBl, IP60PeriodBl
    {

        #region Constructors

        public P60PeriodBl()
        {
        }

        public P60PeriodBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ,
                            IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        #endregion

        #region Methods

        /// <summary>
        /// Create the XML request that will be sent to the COM object using the data passed from the front end
        /// </summary>
        /// <param name="xmlDocument">The initial XML input</param>
        /// <returns>The XML request in string format</returns>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            var xmlOutput = string.Empty;

            // The caller's email address is the one resolved from the API key, not a value taken
            // from the request body.
            XmlBuilder.AddStandardTags(xmlDocument, "GET_P60_YEARS", emailAddress, ref xmlOutput);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "START_YEAR", ref xmlOutput);

            return xmlOutput;
        }

        /// <summary>
        /// Create the JSON Output by taking in the Data from the Soap Response returning from the COM object
        /// </summary>
        /// <param name="xmlResponse">The resultant output XML</param>
        /// <returns>JSON string to return</returns>
        public string CreateJsonResponse(string xmlResponse)
        {
            #region Form Definition Construction

            var fieldsJson = SetFieldsToReturnJson(xmlResponse);

            var stringBuilder = new System.Text.StringBuilder();
            var stringWriter = new System.IO.StringWriter(stringBuilder);
            var writer = new JsonTextWriter(stringWriter);

            writer.WriteStartObject();
            // fieldsJson is written raw, so it must be a property list with no surrounding braces.
            // The comma added after it separates that list from "Form Definition".
            if (fieldsJson != string.Empty)
            {
                writer.WriteRaw(fieldsJson);
                writer.WriteRaw(",");
            }
            writer.WritePropertyName("Form Definition");

            writer.WriteStartObject();
            writer.WritePropertyName("type");
            writer.WriteValue("standard");

            writer.WritePropertyName("mode");
            writer.WriteValue("update");

            writer.WritePropertyName("fields");
            writer.WriteStartObject();

            writer.WritePropertyName("YEAR_ID");
            writer.WriteStartObject();
            var yearList = XmlReader.GetElementValue(xmlResponse, "YEAR_LIST");
            // When the back office returns no years, the field gets only a caption telling the
            // user there are no P60s, and no list.
            if (yearList != String.Empty)
            {
                writer.WritePropertyName("caption");
                writer.WriteValue("Year");

                writer.WritePropertyName("type");
                writer.WriteValue("list");

                writer.WritePropertyName("list");

                var years = XmlReader.CreateList(yearList, string.Empty);
                JsonWriter.WriteCodeDescriptionList(writer, years);
            }
            else
            {
                writer.WritePropertyName("caption");
                writer.WriteValue("There are currently no P60s available to display.");
            }

            // Calls closing YEAR_ID, fields, Form Definition and the root object, in that order.
            // The writer is never flushed or disposed, so the output depends on JsonTextWriter
            // having written straight to the StringWriter.
            writer.WriteEnd();
            writer.WriteEndObject();
            writer.WriteEnd();
            writer.WriteEnd();

            #endregion

            return stringBuilder.ToString();
        }

        /// <summary>
        /// Call the COM object, passing in the date received from the front end, and then returning the Form Definition
        /// to be used to construct the front end.
        /// The COM object does not accept much data so we have to pass in the entire XML request from the front end.
        /// </summary>
        /// <param name="xmlData">The XML that comes from the front end request</param>
        /// <returns>The Form Definition to be used to construct the front end</returns>
        public string GetP60Periods(string xmlData)
        {
            Logger.Debug("ENTERED: GetP60Periods BL");

            var xmlResponse = string.Empty;
            var jsonOutput = string.Empty;
            string emailAddress;

            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                var xmlInput = CreateXmlRequest(xmlData, emailAddress);
                xmlResponse = ComWrapper.StandardRequest(xmlInput, "", false);
                jsonOutput = CreateJsonResponse(xmlResponse);
            }

            Logger.Debug("JSON returned: " + jsonOutput);
            Logger.Debug("EXIT: GetP60Periods BL");

            return jsonOutput;
        }

        #endregion
    }
}
