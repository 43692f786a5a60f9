/*
 * Base for the business classes below: it holds the shared helpers and turns the XML that comes
 * back from the COM wrapper into JSON. Derived classes read fields from the request XML, send a
 * request through ComWrapper and call the methods here to shape the reply. CreateJsonDataResponse
 * combines the response rows with extra field pairs from SetFieldsToReturnJson, and
 * CreateJsonDocumentsResponse wraps attachment data in a single JSON object.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.Reflection;
using System.Text;
using System.IO;

namespace RecAndPortWs.Business
{
    public class BaseBl
    {
        /// <summary>
        /// Every helper is public readonly and set once by a constructor, so derived classes share
        /// the same instances for their whole lifetime.
        /// </summary>
        public readonly ILog Logger;
        public readonly IComWrapper ComWrapper;
        public readonly IXmlReader XmlReader;
        public readonly IXmlWriter XmlWriter;
        public readonly IXmlBuilder XmlBuilder;
        public readonly IJsJsonWriter JsonWriter;
        public readonly IAuthenticationBl AuthenticationBusServ;
        public readonly IErrorHandler ErrorHandler;

        public BaseBl()
        {
            // The logger is named after BaseBl even in derived classes, because the declaring type
            // of this constructor is BaseBl.
            Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
            XmlReader = new XmlReader();
            XmlWriter = new XmlWriter();
            ComWrapper = new ComWrapper();
            XmlBuilder = new XmlBuilder();
            JsonWriter = new JsJsonWriter();
            AuthenticationBusServ = new AuthenticationBl();
            ErrorHandler = new ErrorHandler();
        }

        /// <summary>
        /// Takes every helper from the caller so substitutes can be passed in; derived classes
        /// forward their own arguments here.
        /// </summary>
        public BaseBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader,
            IXmlWriter xmlWriter, IXmlBuilder xmlBuilder,
            IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ,
            IErrorHandler errorHandler)
        {
            Logger = logger;
            XmlReader = xmlReader;
            XmlWriter = xmlWriter;
            ComWrapper = comWrapper;
            XmlBuilder = xmlBuilder;
            JsonWriter = jsonWriter;
            AuthenticationBusServ = authenticationBusServ;
            ErrorHandler = errorHandler;
        }

        // Creates json response for standard db queries.
        public string CreateJsonDataResponse(string entity, string xmlDocument, string xmlResponse, bool blDirect = false)
        {
            // Only an exactly empty entity triggers the lookup, and the entity then comes from
            // QUERYENTITY in the response.
            if (entity == string.Empty)
            {
                entity = XmlReader.GetElementValue(xmlResponse, "QUERYENTITY");
            }

            string role = XmlReader.GetElementValue(xmlDocument, "ROLE");
            // The known-as value is read only when the request role is exactly "AS"; any other
            // role gives an empty string.
            string asKnownAs = (role == "AS") ? XmlReader.GetElementValue(xmlResponse, "AS_KNOWNAS") : string.Empty;
            string portalLock = XmlReader.GetElementValue(xmlResponse, "PORTAL_LOCK");
            string fieldsToReturnJson = SetFieldsToReturnJson(xmlResponse);
            string xmlRows = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
            // A direct call blanks the extra fields, known-as name and portal lock, so only entity
            // and rows reach the converter.
            if (blDirect)
            {
                fieldsToReturnJson = "";
                asKnownAs = "";
                portalLock = "";
            }
            string jsonResponse = JsonWriter.ConvertADOXMLToJSON(entity, asKnownAs, portalLock, xmlRows, fieldsToReturnJson);
            Logger.Debug("BaseBl CreateJsonDataResponse return: " + jsonResponse);
           return jsonResponse;
        }
        public string CreateJsonDocumentsResponse(string xmlResponse, string xmlAttachmentPath)
        {
            StringBuilder sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);
            using (JsonTextWriter writer = new JsonTextWriter(sw))
            {
                writer.WriteStartObject();
                string attachmentsTag = XmlReader.GetElement(xmlResponse, "ATTACHMENTS");
                // With no ATTACHMENTS element the writer emits only the opening and closing
                // braces, so the result is "{}".
                if (attachmentsTag != string.Empty)
                {
                    JsonWriter.GetDocuments(writer, attachmentsTag, true, xmlAttachmentPath);
                }

                writer.WriteEndObject();
                writer.Close();
            }

            return sb.ToString();
        }

        /// <summary>
        /// Builds additional fields that should be returned for standard db query.
        /// </summary>
        /// <param name="xmlDocument">xml with request info - List of required fields.</param>
        public string SetFieldsToReturnJson(string xmlDocument)
        {
            // Produces comma-separated name:value pairs with no braces, for callers to splice into
            // an open JSON object; fields (A,1) and (B,2) give "A":"1","B":"2", and an empty list
            // gives an empty string.
            string fieldsToReturnJson = string.Empty;
            var fieldsList = XmlReader.GetFieldsToReturn(xmlDocument);
            if(fieldsList.Count > 0)
            {
                foreach(var (fieldName, fieldValue) in fieldsList)
                {
                    fieldsToReturnJson += $"{JsonConvert.ToString(fieldName)}:{JsonConvert.ToString(fieldValue)},";
                }
                // Drops the comma left after the last pair.
                fieldsToReturnJson = fieldsToReturnJson.Remove(fieldsToReturnJson.Length-1);
            }
            return fieldsToReturnJson;
        }

    }
}
