/*
 * Turns a mobile client's JSON payload and an XML envelope into an XML request, sends it through
 * the COM wrapper and converts the XML reply to JSON. MobileUpdate checks the API key first.
 * CreateXmlRequest then writes header tags and walks the JSON token by token. The body takes one
 * of two shapes: a SAVE_VARIABLE request built by MobileUpdatesSelect when an "options" value of
 * "select" was read earlier, or a MOBILE_UPDATES request whose data section goes to the
 * JSON-to-XML converter. Both paths append to one StringBuilder and advance one JsonTextReader, so
 * the main loop resumes wherever a helper leaves the reader.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Business;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using System;
using System.IO;
using System.Security;
using System.Text;
using System.Xml;

namespace RecAndPortWs.Business
{
    public class MobileUpdatesBl : BaseBl, IMobileUpdatesBl
    {
        /// <summary>
        /// Converter for the non-select data section; the parameterless constructor creates a
        /// concrete instance, and the other constructor takes one from the caller.
        /// </summary>
        private IJsonToXmlConverter JsonToXmlConverter;

        public MobileUpdatesBl()
        {
            JsonToXmlConverter = new global::RecAndPortWs.Helpers.JsonToXmlConverter();
        }
        public MobileUpdatesBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder, IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IJsonToXmlConverter jsonToXmlConverter)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
            JsonToXmlConverter = jsonToXmlConverter;
        }

        /// <summary>
        /// Expects the reader to sit on the data property name. The first Read moves onto the array
        /// start, each object in the array becomes one items element, and the loop stops once an
        /// EndArray token has been read. For [{"EMP_ID":" 42 ","NAME":"A&amp;B"}] the output is an
        /// items element holding VARIABLE_VALUE with 42, then NAME with A&amp;amp;B. Exceptions are
        /// logged and not rethrown, so the caller continues with whatever was appended so far.
        /// </summary>
        public void MobileUpdatesSelect(JsonTextReader reader, StringBuilder sb)
        {
            string key = string.Empty;
            string value;

            bool nestVariableValue = false;

            //Handle the main sections of the json doc
            reader.Read(); //Pass start Array {
            try
            {
                do
                {
                    reader.Read();
                    if (reader.TokenType == JsonToken.StartObject)
                    {
                        sb.AppendLine(XmlWriter.CreateOpeningTag("items"));

                        while (reader.TokenType != JsonToken.EndObject)
                        {
                            reader.Read();
                            if (reader.Value != null)
                            {
                                if (reader.TokenType == JsonToken.PropertyName)
                                {
                                    // The match is case-sensitive: only the exact name EMP_ID is
                                    // written as VARIABLE_VALUE.
                                    if (reader.Value.ToString() == "EMP_ID") //XML isn't nested like that
                                    {
                                        sb.Append(XmlWriter.CreateOpeningTag("VARIABLE_VALUE"));
                                        nestVariableValue = true;
                                    }
                                    else
                                    {
                                        // key survives across iterations so that the following
                                        // value token can close the tag this name opened; this
                                        // relies on names and scalar values alternating.
                                        key = reader.Value?.ToString() ?? "";
                                        sb.Append(XmlWriter.CreateOpeningTag(key));
                                    }

                                }
                                else
                                {
                                    // Values are trimmed before escaping, so " 42 " becomes "42",
                                    // and Escape turns &, <, >, quotes and apostrophes into
                                    // entities.
                                    value = reader.Value.ToString().Trim();
                                    sb.Append(SecurityElement.Escape(value)); //no padding or anything for consistent XML

                                    // After EMP_ID the flag makes the value close VARIABLE_VALUE
                                    // instead of the last key; resetting it lets later values
                                    // close their own key.
                                    if (nestVariableValue)
                                    {
                                        sb.Append(XmlWriter.CreateClosingTag("VARIABLE_VALUE"));
                                        nestVariableValue = false;
                                    }
                                    else
                                    {
                                        sb.AppendLine(XmlWriter.CreateClosingTag(key));
                                    }
                                }
                            }
                        }

                        sb.AppendLine(XmlWriter.CreateClosingTag("items"));
                    }
                }
                while (reader.TokenType != JsonToken.EndArray);

            }
            catch (Exception ex)
            {
                Logger.Error("Error: " + ex.Message);
            }

        }
        /// <summary>
        /// Writes WINDOWS_ID (the address the API key resolved to), OPERATIONS_MODE WS, the two
        /// debug elements exactly as GetElement returns them and the extracted fields, then reads
        /// the JSON to the end of input. Property names are compared in upper case, except
        /// queryreference, which must be lowercase. Property order matters: "options" must come
        /// before "data" for the select path, because select is set only once its value has been
        /// read.
        /// </summary>
        public string CreateXmlRequest(string xmlData, string jsonData, string emailAddress)
        {
            string xmlOut ;
            bool queryReference = false;
            bool select = false;

            StringBuilder sb = new StringBuilder();

            string vb6Debug = XmlReader.GetElement(xmlData, "VB6_DEBUG");
            string vb6DebugLevel = XmlReader.GetElement(xmlData, "VB6_DEBUG_LEVEL");

            sb.AppendLine(XmlWriter.CreateTag("WINDOWS_ID", emailAddress));
            sb.AppendLine(XmlWriter.CreateTag("OPERATIONS_MODE", "WS"));
            sb.AppendLine(vb6Debug);
            sb.AppendLine(vb6DebugLevel);

            string extractedFields = string.Empty;
            XmlBuilder.AddExtractedFields(xmlData,ref extractedFields);
            sb.AppendLine(extractedFields);



            using (JsonTextReader reader = new JsonTextReader(new StringReader(jsonData)))
            {
                try
                {
                do
                {
                    reader.Read();

                    if (reader.TokenType == JsonToken.PropertyName)
                    {
                        if (reader.Value.ToString().ToUpper() == "CONFIG_FILE")
                        {
                            reader.Read();
                            sb.AppendLine(XmlWriter.CreateTag("CONFIG_FILE", reader.Value?.ToString())) ;
                        }
                        else
                        {
                            if (reader.Value.ToString().ToUpper() == "OPTIONS")
                            {
                                // After this Read, reader.Value holds the option value, so the
                                // DATA test below checks that value, not the "options" name.
                                reader.Read();
                                if (reader.Value.ToString().ToUpper() == "SELECT")
                                {
                                    select = true;
                                }
                            }
                            if (reader.Value.ToString().ToUpper() == "DATA")
                            {
                                // Example: {"options":"select","data":[...]} gives REQUEST
                                // SAVE_VARIABLE and VARIABLE_NAME EMP_ID. Without options, or with
                                // any other option value, the data goes out as MOBILE_UPDATES
                                // inside UPDATE_DATA/items.
                                if (select)
                                {
                                    sb.AppendLine(XmlWriter.CreateTag("REQUEST", "SAVE_VARIABLE"));
                                    sb.AppendLine(XmlWriter.CreateTag("VARIABLE_NAME", "EMP_ID"));
                                    MobileUpdatesSelect(reader, sb);
                                }
                                else
                                {
                                    sb.AppendLine(XmlWriter.CreateTag("REQUEST", "MOBILE_UPDATES"));

                                    sb.Append(XmlWriter.CreateOpeningTag("UPDATE_DATA"));
                                    sb.Append(XmlWriter.CreateOpeningTag("items"));

                                    // The converter reads from the same reader and appends to the
                                    // same builder, so the loop continues from the token the
                                    // converter stops on.
                                    JsonToXmlConverter.ConvertRepeatingSectionToDrarovikXML(reader, sb);

                                    sb.Append(XmlWriter.CreateClosingTag("items"));
                                    sb.AppendLine(XmlWriter.CreateClosingTag("UPDATE_DATA"));
                                }

                            }
                            //queryreference
                            if (reader.Value != null)
                            {
                                if (reader.Value.ToString() == "queryreference")
                                {
                                    sb.Append(XmlWriter.CreateOpeningTag("QUERY_ID"));
                                    // The flag makes the next token that is not a property name
                                    // supply the QUERY_ID content and close the tag.
                                    queryReference = true;
                                }
                            }
                            if (reader.Value?.ToString().ToUpper() == "PAYROLL_BUREAU")
                            {
                                reader.Read();
                                sb.AppendLine(XmlWriter.CreateTag("PAYROLL_BUREAU", reader.Value.ToString())) ;
                            }
                        }
                    }
                    else
                    {

                        // Every token that is not a property name reaches this branch; only the
                        // first one after queryreference is written, and the rest are ignored.
                        if (queryReference)
                        {
                                sb.Append(reader.Value);
                                sb.Append(XmlWriter.CreateClosingTag("QUERY_ID"));
                                queryReference = false; //only want it once...
                        }

                    }

                }
                while (reader.TokenType != JsonToken.None);
                }
                catch(Exception ex)
                {
                    // The partial request is logged before rethrowing so the position reached in
                    // the JSON can be traced; a bare throw keeps the original stack trace.
                    Logger.Error("MobileUpdatesBl: CreateXmlRequest:" + ex.Message);
                    Logger.Error("XML request built so far = |" + sb.ToString() + "|");
                    throw;
                }

            }




            xmlOut = sb.ToString();
            return xmlOut;

        }

        /// <summary>
        /// The reply must be well-formed XML with a single root element or LoadXml throws; Json.NET
        /// then maps elements to properties, with the root element's name as the top-level
        /// property.
        /// </summary>
        public string CreateJsonResponse(string xmlResponse)
        {
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(xmlResponse);



            string json = Newtonsoft.Json.JsonConvert.SerializeXmlNode(doc);

            return json;
        }

        public string MobileUpdate( string xmlData, string jsonData)
        {
            Logger.Debug("ENTERED: MobileUpdate BL");

            string jsonResponse = string.Empty;

            string emailAddress;

            // With an invalid API key nothing is sent and an empty string is returned.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                string xmlRequest = CreateXmlRequest(xmlData, jsonData, emailAddress);

                string xmlResponse;

                //Get xml response from com lib (don't need error handling like everything else...)
                xmlResponse = ComWrapper.StandardRequest(xmlRequest);

                //Call function to transform XML/JSON
                jsonResponse = CreateJsonResponse(xmlResponse);


            }

            Logger.Debug("JSON returned: " + jsonResponse);

            Logger.Debug("EXIT: MobileUpdate BL");
            return jsonResponse;
        }
    }
}
