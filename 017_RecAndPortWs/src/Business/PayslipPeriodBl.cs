/*
 * Fetches the payroll periods a user can see payslips for and returns them as a JSON form
 * definition with a single list field. GetPaySlipPeriods checks the API key and passes its e-mail
 * to CreateXmlRequest, then ComWrapper sends the GET_PAYSLIP_PERIODS request. CreateJsonResponse
 * builds the PERIOD_ID field from the reply through CreatePeriodList. A failed key check returns
 * an empty string without calling the service.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using Newtonsoft.Json;
using RecAndPortWs.Constants;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using XmlReader = RecAndPortWs.Helpers.XmlReader;
using XmlWriter = RecAndPortWs.Helpers.XmlWriter;

namespace RecAndPortWs.Business
{
    public class PayslipPeriodBl:BaseBl,IPayslipPeriodBl
    {
        public PayslipPeriodBl()
            : base()
        {
        }
        public PayslipPeriodBl(
           log4net.ILog logger,
           IXmlBuilder xmlBuilder,
           IXmlReader xmlReader,
           IXmlWriter xmlWriter,
           IAuthenticationBl authenticationBusServ,
           IErrorHandler errorHandler,
           IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ,
                errorHandler)
        {
        }

       

        /// <summary>
        /// Create a request to be passed to the web service
        /// </summary>
        /// <param name="xmlDocument"></param>
        /// <returns></returns>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            // Filled in by ref: the standard tags carry the e-mail from the API key check, then
            // START_PERIOD is copied from the incoming document.
            var formRequest = string.Empty;
            XmlBuilder.AddStandardTags(xmlDocument,Request.PAYSLIP_PERIOD, emailAddress, ref formRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "START_PERIOD", ref formRequest);

            return formRequest;
        }

        /// <summary>
        /// Splits PERIOD_LIST at ';' and, given a '-!-'-separated filter, keeps the entries whose
        /// text before '=' is a filter code, in PERIOD_LIST order. For example,
        /// '01=Jan;02=Feb;03=Mar' with filter '03-!-01' keeps '01=Jan' and '03=Mar', and the scan
        /// stops at 03 once both codes are found.
        /// </summary>
        public string[] CreatePeriodList(string xmlResponse,string filterList)
        {
            var periodList = XmlReader.GetElementValue(xmlResponse, "PERIOD_LIST");
            if (filterList == string.Empty)
            {
                // An empty PERIOD_LIST yields a one-element array holding an empty string, which
                // is what CreateJsonResponse tests for.
                return periodList.Split(';');
            }
            string[] codesList = filterList.Split(new[] { "-!-" }, StringSplitOptions.RemoveEmptyEntries);
            // Hashtable.Add throws on a repeated key, so a filter that names the same code twice
            // raises ArgumentException.
            var hash = new Hashtable();
            foreach (var item in codesList)
                hash.Add(item, Value.Y);

            var periods = periodList.Split(';');
            var list = new List<string>();
            var count = 0;
            foreach (var item in periods)
            {
                var period = item.Split('=');
                if (hash.ContainsKey(period[0]))
                {
                    list.Add(item);
                    count++;
                }
                if (hash.Count == count)
                {
                    break;
                }
            }
            return list.ToArray();

        }
        public string CreateJsonResponse(string xmlResponse)
        {
            // JsonTextWriter does not track WriteRaw output, so the comma after the extracted
            // fields is written by hand before the next property.
            var fieldsToExtractJson = SetFieldsToReturnJson(xmlResponse);

            var sb = new StringBuilder();
            var sw = new StringWriter(sb);
            var jsonWriter = new JsonTextWriter(sw);

            jsonWriter.WriteStartObject();
            if (fieldsToExtractJson != string.Empty)
            {
                jsonWriter.WriteRaw(fieldsToExtractJson);
                jsonWriter.WriteRaw(",");
            }
            jsonWriter.WritePropertyName(FormProperty.FORMDEFINITION);
            jsonWriter.WriteStartObject();
            jsonWriter.WritePropertyName(FormProperty.TYPE);
            jsonWriter.WriteValue(FormType.STANDARD);
            jsonWriter.WritePropertyName(FormProperty.MODE);
            jsonWriter.WriteValue(FormMode.UPDATE);
            jsonWriter.WritePropertyName(FormProperty.FIELDS);
            jsonWriter.WriteStartObject();

            //-- write the top level data : Period list

            jsonWriter.WritePropertyName("PERIOD_ID");
            jsonWriter.WriteStartObject();
            var periods = CreatePeriodList(xmlResponse, "");
            // periods[0] is empty when PERIOD_LIST is empty or begins with ';'. In that case
            // PERIOD_ID holds only a caption with the no-payslips message instead of a list.
            if (periods[0] != string.Empty)
            {
                jsonWriter.WritePropertyName(FieldProperty.CAPTION);
                jsonWriter.WriteValue(FieldName.PERIOD);
                jsonWriter.WritePropertyName(FieldProperty.TYPE);
                jsonWriter.WriteValue(FieldType.LIST);
                // The LIST constant serves both as the type value and as the name of the property
                // that holds the entries.
                jsonWriter.WritePropertyName(FieldType.LIST);
                JsonWriter.WriteCodeDescriptionList(jsonWriter, periods);
            }
            else
            {
                jsonWriter.WritePropertyName(FieldProperty.CAPTION);
                jsonWriter.WriteValue(AppMessage.NO_PAYSLIPS);
            }
            // Closes PERIOD_ID; the next three calls close the fields object, the Form Definition
            // object and the outer object, in that order.
            jsonWriter.WriteEnd();

            //-- end of properties
            jsonWriter.WriteEndObject();

            //-- end of fields
            jsonWriter.WriteEnd();

            //-- end of form
            jsonWriter.WriteEnd();

            return sb.ToString();
        }

        public string GetPaySlipPeriods(string xmlData)
        {
            Logger.Debug("ENTERED: GetPaySlipPeriods BL");

            string xmlResponse;
            var jsonResponse = string.Empty;
            
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string userEmail))
            {
                var xmlRequest = CreateXmlRequest(xmlData, userEmail);
                xmlResponse = ComWrapper.StandardRequest(xmlRequest, "");
                jsonResponse = CreateJsonResponse(xmlResponse);
            }
            Logger.Debug("JSON returned: " + jsonResponse);

            Logger.Debug("EXIT: GetPaySlipPeriods BL");
            return jsonResponse;
        }
    }
}
