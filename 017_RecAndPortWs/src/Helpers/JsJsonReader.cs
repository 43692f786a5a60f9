/*
 * Reads JSON posted by the web site and converts it into a flat XML fragment.
 * ConvertStreamToString reads the stream as UTF-8, logs a masked copy when asked, and returns the
 * unmasked text. ConvertStringToDrarovikXML walks the JSON tokens with a JsonTextReader and writes
 * each property name as an upper-cased opening tag. Each scalar value is written as escaped text
 * followed by a closing tag named after the last property read. Arrays of objects become one
 * <item> block per object, and a nested object becomes nested tags. Every tag name passes through
 * FormatXMLTag, which currently returns it unchanged.
 */
using log4net;
using Newtonsoft.Json;
using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Security;
using System.Text;
using RecAndPortWs.Interfaces.Helpers;


namespace RecAndPortWs.Helpers
{
    public class JsJsonReader : IJsJsonReader
    {
        private readonly ILog Logger;
        private readonly IDataMasker DataMasker;

        public JsJsonReader()
        {
            Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
            DataMasker = new DataMasker();
        }
        public JsJsonReader(ILog logger, IDataMasker dataMasker)
        {
            Logger = logger;
            DataMasker = dataMasker;
        }

        /// <summary>
        /// Only the logged copy is masked; the caller gets the original text.
        /// </summary>
        public string ConvertStreamToString(Stream json, bool sensitiveData = false)
        {
            String jsonString;
            jsonString = new StreamReader(json, Encoding.UTF8).ReadToEnd();

            string maskedJsonString = jsonString;
            if (sensitiveData)
                maskedJsonString = DataMasker.MaskJsonData(jsonString);
            Logger.Debug("Json passed from web site:" + maskedJsonString);

            return jsonString;
        }

        /// <summary>
        /// This is the single place where tag names could be adjusted, because every tag written by
        /// the converter goes through it.
        /// </summary>
        public String FormatXMLTag(String tag)
        {
            return tag;
        }

        /// <summary>
        /// Worked trace: {"a":"x","list":[{"b":"1"}]} gives "&lt;A&gt;x&lt;/A&gt;", then
        /// "&lt;LIST&gt;", "&lt;item&gt;", "&lt;B&gt;1&lt;/B&gt;", "&lt;/item&gt;" and
        /// "&lt;/LIST&gt;", each closing tag ending its own line. The root object itself gets no
        /// tag. Numbers and booleans are written through ToString, so true becomes "True".
        /// </summary>
        public String ConvertStringToDrarovikXML(String json, bool sanitizeData = false)
        {
            StringBuilder xml = new StringBuilder();

            try
            {
                // This procedure makes the assumption that max 1 repeating section is plotted per json string passed (as opposed to querydefinition > data_definition)
                JsonTextReader reader = new JsonTextReader(new StringReader(json));
                // sName holds the last property name; closing tags for values are built from it.
                // oName holds the array's property name. pName holds the last property at the top
                // depth of a nested object. rsName holds the most recent open tag.
                HtmlSanitizer sanitizer = new HtmlSanitizer();
                String sName = string.Empty;
                String cName = string.Empty;
                String oName = string.Empty;
                String pName = string.Empty;
                String rsName = String.Empty;
                Boolean lastPropertyNameRead = false;
                Boolean repeatedTokenTypeRead = false;

                while (reader.Read())
                {
                    // On the first pass the flag is false, so the inner loop reads a fresh token
                    // and skips the root StartObject. On later passes the token that the outer
                    // Read just returned is handled without reading again.
                    if (lastPropertyNameRead)
                        repeatedTokenTypeRead = true;

                    while (reader.TokenType != JsonToken.EndObject)
                    {
                        if (!repeatedTokenTypeRead && !reader.Read())
                            break;
                        repeatedTokenTypeRead = false; // Reset flag
                        if (reader.Value != null)
                            oName = reader.Value.ToString();

                        // Loops until EndArray. Each StartObject is wrapped in <item></item>, and
                        // the opening tag of the array itself was written earlier from its
                        // property name.
                        if (reader.TokenType == JsonToken.StartArray) // Repsec start e.g. <INSTANCE_ADDRESS>
                        {
                            try
                            {
                                do
                                {
                                    reader.Read();
                                    if (reader.TokenType == JsonToken.StartObject)
                                    {
                                        xml.AppendLine("<item>");

                                        while (reader.TokenType != JsonToken.EndObject)
                                        {
                                            reader.Read();
                                            if (reader.TokenType == JsonToken.EndObject) break; // Fix the issue with an extra EndObject read
                                            // A null-valued token inside an item, such as a JSON
                                            // null, closes rsName, so {"b":null} becomes
                                            // "<B></B>".
                                            if (reader.Value != null)
                                            {
                                                if (reader.TokenType == JsonToken.PropertyName)
                                                {
                                                    sName = reader.Value.ToString();
                                                    cName = sName.ToUpper();
                                                    cName = FormatXMLTag(cName);

                                                    xml.Append("<" + cName + ">");
                                                    rsName = cName;
                                                }
                                                else
                                                {
                                                    cName = sName.ToUpper();
                                                    cName = FormatXMLTag(cName);
                                                    // The value is sanitized with its tag name when
                                                    // requested. It is always escaped with
                                                    // SecurityElement.Escape, so <, >, &, quotes and
                                                    // apostrophes cannot break the XML.
                                                    if (sanitizeData)
                                                        xml.Append(SecurityElement.Escape(sanitizer.SanitizeHtml(reader.Value.ToString(), cName)));
                                                    else
                                                        xml.Append(SecurityElement.Escape(reader.Value.ToString()));
                                                    xml.AppendLine("</" + cName + ">");
                                                    rsName = string.Empty;
                                                }
                                            }
                                            else
                                            {
                                                // Exit the item or repsec block "</ADDRESS></INSTANCE_ADDRESS>" ie. a property name string was previously found without a value detected (usu. due to a missing ! operator in an expression)
                                                if (rsName != string.Empty)
                                                    xml.AppendLine("</" + rsName + ">");
                                            }
                                        }
                                        xml.AppendLine("</item>");
                                    }
                                }
                                while (reader.TokenType != JsonToken.EndArray);

                                // For example, property "list" closes as "</LIST>".
                                oName = oName.ToUpper();
                                xml.AppendLine("</" + oName + ">");
                            }
                            catch (Exception e)
                            {
                                // The error is logged and conversion goes on from wherever the
                                // reader stopped.
                                Logger.Error("Exception has occured at Convert Repeating Section To DrarovikXML: " + e.Message);
                            }
                        }

                        // count_of_starts tracks object depth, starting at 1 for this object. The
                        // loop ends only on the EndObject that brings the depth back to 0. Trace
                        // for {"emp":{"a":{"b":"1"}}}: "<A>" is written at depth 1, then
                        // "<B>1</B>" at depth 2. The EndObject that returns to depth 1 writes
                        // "</A>" from pName, and "</EMP>" comes from rsName after the loop.
                        if (reader.TokenType == JsonToken.StartObject) // Repsec used the syntax: <EMPLOYMENT></EMPLOYMENT><EMPLOYMENT></EMPLOYMENT> i.e. does not have <item></item> tags
                        {
                            int count_of_starts = 1;
                            bool flag_for_output = false;
                            try
                            {
                                do
                                {
                                    reader.Read();
                                    if (reader.TokenType == JsonToken.StartObject)
                                        count_of_starts += 1;
                                    else if (reader.TokenType == JsonToken.EndObject)
                                    {
                                        count_of_starts -= 1;
                                        flag_for_output = true;
                                    }

                                    if (reader.TokenType == JsonToken.PropertyName)
                                    {
                                        sName = reader.Value.ToString();
                                        cName = sName.ToUpper();
                                        cName = FormatXMLTag(cName);
                                        if (count_of_starts == 1)
                                            pName = cName;
                                        xml.Append("<" + cName + ">");
                                    }
                                    else if (reader.Value != null)
                                    {
                                        cName = sName.ToUpper();
                                        cName = FormatXMLTag(cName);
                                        if (sanitizeData)
                                            xml.Append(SecurityElement.Escape(sanitizer.SanitizeHtml(reader.Value.ToString(),cName)));
                                        else
                                            xml.Append(SecurityElement.Escape(reader.Value.ToString()));

                                        xml.AppendLine("</" + cName + ">");
                                    }

                                    // Closes the depth-1 property once, after an inner object
                                    // ends; the flag is then cleared so the tag is not closed
                                    // again.
                                    if ((count_of_starts == 1) & flag_for_output) // Complete the <item> tag
                                    {
                                        xml.AppendLine("</" + pName + ">");
                                        flag_for_output = false;
                                    }
                                }
                                while ((reader.TokenType != JsonToken.EndObject) | count_of_starts != 0);

                                xml.AppendLine("</" + rsName + ">");
                            }
                            catch (Exception e)
                            {
                                Logger.Debug("ERROR = " + e.Message);
                            }
                        }

                        // Handles tokens outside arrays and nested objects. A property name opens
                        // a tag, and a scalar value closes the tag named by sName. Tokens with a
                        // null Value, such as a JSON null at this level, write nothing here.
                        if (reader.Value != null)
                        {
                            if (reader.TokenType == JsonToken.PropertyName)
                            {
                                sName = reader.Value.ToString();
                                cName = sName.ToUpper();
                                cName = FormatXMLTag(cName);
                                rsName = cName;
                                xml.Append("<" + cName + ">");
                            }
                            else
                            {
                                cName = sName.ToUpper();
                                cName = FormatXMLTag(cName);
                                if (sanitizeData)
                                    xml.Append(SecurityElement.Escape(sanitizer.SanitizeHtml(reader.Value.ToString(), cName)));
                                else
                                    xml.Append(SecurityElement.Escape(reader.Value.ToString()));
                                xml.AppendLine("</" + cName + ">");
                            }
                        }
                    }
                    // Set after the first pass so that later passes handle the token already read
                    // by the outer Read.
                    lastPropertyNameRead = true;
                }
            }
            catch (Exception e)
            {
                // On failure the exception message comes back in place of XML, so the caller
                // receives a string either way.
                return (e.Message);
            }

            return xml.ToString();
        }
    }
}
