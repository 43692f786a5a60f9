/*
 * Converts an attachments JSON payload and the caller's XML into a flat XML request, sends it
 * through the COM wrapper and returns nothing on success. SetAttachments uses method to decide
 * whether an API key check is needed. CreateXmlRequest writes the header and walks the JSON token
 * by token, handing the attachments section to the JSON-to-XML converter. EMP_ID is added after
 * the request is built, and an error reply makes ErrorHandler throw.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Business;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System.IO;
using System.Text;

namespace RecAndPortWs.Business
{
    public class SetAttachmentsBl : BaseBl, ISetAttachmentsBl
    {
        /// <summary>
        /// Converter for the attachments section; the parameterless constructor creates it
        /// directly, and the other constructor takes one from the caller.
        /// </summary>
        private IJsonToXmlConverter JsonToXmlConverter;

        public SetAttachmentsBl()
        {
            JsonToXmlConverter = new global::RecAndPortWs.Helpers.JsonToXmlConverter();
        }

        public SetAttachmentsBl(log4net.ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder, IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IJsonToXmlConverter jsonToXmlConverter)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
            JsonToXmlConverter = jsonToXmlConverter;
        }
        public string CreateXmlRequest(string jsonData, string xmlData, string emailAddress, string method)
        {
            StringBuilder sbXmlOut = new StringBuilder();

            string action = string.Empty;
            string vb6Debug = XmlReader.GetElementValue(xmlData,"VB6_DEBUG");
            string vb6DebugLevel = XmlReader.GetElementValue(xmlData,"VB6_DEBUG_LEVEL");
            // "ExternalInterface" selects the SET_ATTACHMENTS request; every other method value
            // sends UPDATES.
            if (method == "ExternalInterface")
            {
                sbXmlOut.AppendLine(XmlWriter.CreateTag("REQUEST", "SET_ATTACHMENTS"));
            }
            else
            {
                sbXmlOut.AppendLine(XmlWriter.CreateTag("REQUEST", "UPDATES"));
            }
            sbXmlOut.AppendLine(XmlWriter.CreateTag("WINDOWS_ID", emailAddress));
            sbXmlOut.AppendLine(XmlWriter.CreateTag("OPERATIONS_MODE", "WS"));
            sbXmlOut.AppendLine(XmlWriter.CreateTag("VB6_DEBUG", vb6Debug));
            sbXmlOut.AppendLine(XmlWriter.CreateTag("VB6_DEBUG_LEVEL", vb6DebugLevel));


            string xmlOut =string.Empty;
            XmlBuilder.AddExtractedFields(xmlData, ref xmlOut);
            sbXmlOut.AppendLine(xmlOut);

            //Convert attachment json elements to arrays as per mxJSON spec
            string[] nodes = { "\"attachments\"" };
            jsonData = JsonToXmlConverter.EnforceArrayWrappers(jsonData, nodes);

            using (JsonTextReader reader = new JsonTextReader(new StringReader(jsonData)))
            {
                do
                {
                    reader.Read();
                    if (reader.Value != null) //JSON will have lots of extra tokens we don't need so ignore them
                    {
                        //property name
                        if (reader.TokenType == JsonToken.PropertyName)
                        {
                            //Main attachments
                            if (reader.Value.ToString().ToUpper() == "ATTACHMENTS")
                            {
                                // ATTACHMENTS section has all the doclet fields including repeating mixed case. 
                                // For this reason we cannot take the Json twice as straight object model to convert to VariableElements i.e ATTACHMENTS/ (which would be easier)   
                                sbXmlOut.Append(XmlWriter.CreateOpeningTag("ATTACHMENTS"));
                                sbXmlOut.AppendLine(XmlWriter.CreateOpeningTag("items"));

                                try
                                {
                                    // The converter reads the attachments section from the same
                                    // reader, so the loop continues at the token it stops on.
                                    JsonToXmlConverter.ConvertRepeatingSectionToDrarovikXML(reader, sbXmlOut);
                                }
                                catch (System.Exception ex)
                                {
                                    Logger.Error("Error at ConvertRepeatingSectionToDrarovikXML: " + ex.Message);
                                    throw;
                                }

                                sbXmlOut.AppendLine(XmlWriter.CreateClosingTag("items"));
                                sbXmlOut.Append(XmlWriter.CreateClosingTag("ATTACHMENTS"));
                            }
                            else if (reader.Value.ToString().ToUpper() == "FORM")
                            {
                                //don't do anything
                            }
                            else
                            {
                                // XmlConvert.EncodeName encodes characters not allowed in XML
                                // names, so "first name" becomes "first_x0020_name"; the encoded
                                // name is kept in action so that the next value closes the same
                                // tag.
                                action = System.Xml.XmlConvert.EncodeName(reader.Value.ToString());
                                sbXmlOut.Append(XmlWriter.CreateOpeningTag(action)); //Main attachments tag
                            }
                        }
                        //property value
                        else //Closing main tag as there is no JSONToken.EndObject raised
                        {
                            // A scalar value is escaped and closes the tag of the most recent
                            // plain property; {"NOTE":"a<b"} gives a NOTE element containing
                            // a&lt;b.
                            sbXmlOut.Append(System.Security.SecurityElement.Escape(reader.Value.ToString()));
                            sbXmlOut.AppendLine(XmlWriter.CreateClosingTag(action));
                        }
                    }
                }
                while (reader.TokenType != JsonToken.None);
            }


            return sbXmlOut.ToString();
        }
        public void SetAttachments(string xmlData, string jsonData, string method)
        {
            string emailAddress;
            string xmlRequest = string.Empty;
            bool valid = false;
            string eAddress = "";

            // The ExternalInterface path skips the API key check, so eAddress stays empty and
            // WINDOWS_ID is written empty.
            if (method == "ExternalInterface")
            {
                Logger.Debug("ENTERED: SetAttachments (REC) BL");
                valid = true;
            }
            else
            {
                Logger.Debug("ENTERED: SetAttachments BL");
                if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
                {
                    valid = true;
                    eAddress = emailAddress;
                }
            }

            if (valid)
            {
                xmlRequest = CreateXmlRequest(jsonData, xmlData, eAddress, method);
                    // EMP_ID from the incoming XML is added to the finished request rather than
                    // inside CreateXmlRequest.
                    XmlBuilder.ExtractAndAddElement(xmlData, "EMP_ID", ref xmlRequest);

                // method is passed on to StandardRequest too, and an error reply throws; nothing
                // is returned otherwise. With an invalid API key the method only logs entry and
                // exit.
                string xmlResponse = ComWrapper.StandardRequest(xmlRequest, method);
                ErrorHandler.ThrowExceptionIfError(xmlResponse);

            }

            Logger.Debug("EXIT: SetAttachments BL");
        }
    }
}
