/*
 * Helpers that write JSON through Newtonsoft's JsonTextWriter. They cover small property writers
 * and the conversion of recordset XML (s:AttributeType schema entries followed by z:row elements)
 * into column and data arrays. They also cover a documents array read by XPath, code/description
 * lists and user messages. ConvertADOXMLToJSON calls IdentifyTimeField and isHiddenColumn to
 * choose each column's type and visibility, and the field writers build on WriteJsonProperty. The
 * two XML converters create their own writer and return the text; most other methods write into a
 * writer that the caller owns and has already positioned.
 */
using Newtonsoft.Json;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;
using RecAndPortWs.Models;
using RecAndPortWs.Constants;
using RecAndPortWs.Mappers;
using System.Text;
using System.Xml.XPath;

namespace RecAndPortWs.Helpers
{
    public class JsJsonWriter : IJsJsonWriter
    {
        /// <summary>
        /// Used only on the error paths of ConvertADOXMLDataToJSON and GetDocuments.
        /// </summary>
        public readonly ILog Logger;

        public JsJsonWriter()
        {
            this.Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
        }

        public JsJsonWriter(ILog logger)
        {
            this.Logger = logger;
        }

        /// <summary>
        /// Always writes the name, but writes the value only when it is non-empty or mustBeValued
        /// is set; otherwise the caller must supply the value, as WriteJsonFieldProperties does by
        /// opening an object right after. Example: (w, "mode", "") writes just the name, while (w,
        /// "mode", "", true) writes "mode":"".
        /// </summary>
        public void WriteJsonProperty(JsonTextWriter writer, string propertyName, string propertyValue = "", bool mustBeValued = false)
        {
            writer.WritePropertyName(propertyName);
            if ((propertyValue != string.Empty) | mustBeValued)
                WriteJsonPropertyValue(writer, propertyValue);
        }

        /// <summary>
        /// Writes only the name; the caller follows it with an object, array or value.
        /// </summary>
        public void WriteJsonPropertyObj(JsonTextWriter writer, string propertyName)
        {
            writer.WritePropertyName(propertyName);
        }

        public void WriteJsonPropertyValue(JsonTextWriter writer, string propertyValue)
        {
            writer.WriteValue(propertyValue);
        }

        public void WriteJsonFormProperties(JsonTextWriter writer, string type, string mode)
        {
            WriteJsonProperty(writer, "type", type);
            WriteJsonProperty(writer, "mode", mode);
        }

        /// <summary>
        /// Writes fieldPropertyName followed by an object holding six string attributes of the
        /// field; WriteEnd closes the object opened here.
        /// </summary>
        public void WriteJsonFieldProperties(JsonTextWriter writer, string fieldPropertyName,
            string caption, string type, string length, string update, string mandatory, string value = "")
        {
            WriteJsonProperty(writer, fieldPropertyName);
            writer.WriteStartObject();
            WriteJsonProperty(writer, "caption", caption);
            WriteJsonProperty(writer, "type", type);
            WriteJsonProperty(writer, "length", length);
            WriteJsonProperty(writer, "update", update);
            WriteJsonProperty(writer, "mandatory", mandatory);
            WriteJsonProperty(writer, "value", value);
            writer.WriteEnd();
        }

        /// <summary>
        /// Decides whether a date column holds a time. For the listed entities, only START_TIME,
        /// END_TIME, CRE_TIME and AUDIT_TIME match, compared after upper-casing. For any other
        /// entity, the name must contain _ACT_TIME, or start with ACT_ and end with _TIME,
        /// case-sensitively. Examples: (start_time, PNLEMPTIME) is true, (START_TIME, OTHER) is
        /// false, (ACT_START_TIME, OTHER) is true.
        /// </summary>
        public bool IdentifyTimeField(string strField, string strEntity)
        {
            bool blnReturn = false;

            // Determine if the field is a 'time' or 'date/time' field
            string[] specialEntites = {"PAYINPDET", "PAYAUDDET", "PAYCONDET", "PAYCON", "PNLEMPTOIL", "PNLEMPTIME", "PNLEMPDOC", "PNLEMPPA" };
            
            if (specialEntites.Contains(strEntity))
            {
                if ((strField.ToUpper() == "START_TIME") ||
                    (strField.ToUpper() == "END_TIME") ||
                    (strField.ToUpper() == "CRE_TIME") ||
                    (strField.ToUpper() == "AUDIT_TIME"))
                {
                    blnReturn = true;
                }
            }
            else
            {
                if ((strField.Contains("_ACT_TIME")) ||
                    (strField.StartsWith("ACT_") && strField.EndsWith("_TIME")))
                {
                    blnReturn = true;
                }
            }
            return blnReturn;
        }

        /// <summary>
        /// After trimming and upper-casing, a name is hidden if it equals SEQ_ID or ends in
        /// .SEQ_ID, or if it ends in NOTE_TEXT or VARIATION_ID with or without a prefix. Examples:
        /// t.seq_id and MY_NOTE_TEXT are hidden, XSEQ_ID is not, and a blank name returns false.
        /// </summary>
        public bool isHiddenColumn(string strField)
        {
            strField = strField.Trim().ToUpper();
            if(strField != string.Empty)
            { 
                if( (strField.Length > 7 && strField.Substring(strField.Length - 7) == ".SEQ_ID" )   ||
                        (strField == "SEQ_ID"))
                    return true;

                if((strField.Length > 9 && strField.Substring(strField.Length - 9) == "NOTE_TEXT") ||
                        (strField == "NOTE_TEXT"))
                    return true;
                if( (strField.Length > 12 && strField.Substring(strField.Length - 12) == "VARIATION_ID")  ||
                        (strField == "VARIATION_ID"))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Turns each z:row element into an object whose attributes become string properties,
        /// skipping rs: attributes, inside an array under data. Empty input returns an empty
        /// string. Any exception is logged with the JSON built so far, and that partial text is
        /// returned.
        /// </summary>
        public string ConvertADOXMLDataToJSON(string strEntity, string strXML)
        {
            StringBuilder sb = new StringBuilder();
            try
            {
                if (strXML == string.Empty)
                {
                    return string.Empty;
                }
                StringWriter sw = new StringWriter(sb);
                StringReader stXML = new StringReader(strXML);
                XmlTextReader reader = new XmlTextReader(stXML);
                reader.XmlResolver = null;
                using (JsonTextWriter writer = new JsonTextWriter(sw))
                {
                    writer.WritePropertyName("data");
                    writer.WriteStartArray();
                    // A do-while is used because the reader starts before the first node with
                    // NodeType None, so the first pass checks nothing and Read then advances; the
                    // loop stops when Read finds no more nodes.
                    do
                    {
                        if (reader.NodeType == XmlNodeType.Element)
                        {
                            if (reader.Name == "z:row")
                            {
                                writer.WriteStartObject();
                                // Each attribute of the row is one column value; the element's own
                                // name is not written.
                                while (reader.MoveToNextAttribute())
                                {
                                    string strAttValue = reader.Value;
                                    string strAttName = reader.Name;
                                    // Ignore any attributes that are not part of the data. E.g. 'rs:updated="1"'
                                    if (strAttName.StartsWith("rs:"))
                                        continue;
                                    writer.WritePropertyName(strAttName);
                                    writer.WriteValue(strAttValue);
                                }

                                writer.WriteEndObject();
                            }
                        }
                    }
                    while (reader.Read());
                }
            }
            catch (Exception ex)
            {
                Logger.Error("ConvertADOXMLDataToJSON Exception:" + ex.Message);
                Logger.Error("ConvertADOXMLDataToJSON: Partial Json = |" + sb.ToString() + "|");
            }

            return sb.ToString();
        }

        /// <summary>
        /// Builds one JSON object from recordset XML in a single forward pass: a columns array
        /// describing each schema column, then a data array of rows, then optional AS_KNOWNAS,
        /// PORTAL_LOCK and raw returnFields. Because the writer cannot go back, the first z:row
        /// closes the columns array and opens data. Parse failures and duplicate column names are
        /// not caught here, since the finally block only closes the writer, so those exceptions
        /// reach the caller.
        /// </summary>
        public string ConvertADOXMLToJSON(string strEntity, string knownAsValue, string portalLockValue, string strXML, string returnFields)
        {
            if (strXML == string.Empty)
            {
                return string.Empty;
            }

            bool blnFirstRow = true;
            StringBuilder sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);
            StringReader stXML = new StringReader(strXML);
            XmlTextReader reader = new XmlTextReader(stXML);
            reader.XmlResolver = null;

            string entityAttName = String.Empty;
            string empAttName = String.Empty;
            string seqAttName = String.Empty;

            string strColName = string.Empty, strTmp, strCol, strColumnPosition, strSortOrder;
            string strCaption;
            //store column name vs position map
            List<ColumnPosition> lstColumnPosition = new List<ColumnPosition>();
            List<string> sortList = new List<string>();

            // Maps each column name to its raw dt:type, filled while the schema is read and used
            // later to format row values.
            Dictionary<string, string> dictColumnDataTypes = new Dictionary<string, string>();

            bool hideColumn = false;

            string jsonString;
            using (var writer = new JsonTextWriter(sw))
            {
                try
                {
                    writer.WriteStartObject();
                    
                    writer.WritePropertyName("columns");
                    writer.WriteStartArray();

                    while (reader.Read())
                    {
                        switch (reader.NodeType)
                        {
                            case XmlNodeType.Element:
                                // Handles the s:datatype child of the current s:AttributeType.
                                // strColName still holds that column's name, the type is added to
                                // the column object, and the object opened for the AttributeType
                                // is closed here. This relies on each AttributeType being followed
                                // by its own datatype element.
                                if (reader.Name == "s:datatype" && reader.HasAttributes)
                                {
                                    strTmp = string.Empty;

                                    while (reader.MoveToNextAttribute())
                                    {
                                        if (reader.Name == "dt:type")
                                        {
                                            // Store the column and data type
                                            dictColumnDataTypes.Add(strColName, reader.Value);
                                            strTmp = reader.Value;
                                        }
                                    }

                                    // Examples of the mapping below: dateTime on ACT_END_TIME
                                    // gives time, float on EMP.AGE gives integer, float on another
                                    // column gives number, and a raw type such as time or i4 falls
                                    // through to string.
                                    writer.WritePropertyName("type");
                                    // For 'dateTime' fields, determine if they are 'time' or 'date/time'
                                    // 'date', 'time' and 'dateTime' are different formats.
                                    if ((strTmp == "date") || (strTmp == "dateTime"))
                                    {
                                        if (IdentifyTimeField(strColName, strEntity))
                                            writer.WriteValue("time");
                                        else
                                            writer.WriteValue("date");
                                    }
                                    // Age field is the only integer-type float data type.
                                    else if ((strTmp == "float") || (strTmp == "number"))
                                    {
                                        if ((strColName != "AGE") && (!strColName.EndsWith(".AGE")))
                                            writer.WriteValue("number");
                                        else
                                            writer.WriteValue("integer");
                                    }
                                    else if (strTmp == "int")
                                        writer.WriteValue("integer");
                                    else if ((strTmp == "bit") || (strTmp == "boolean"))
                                        writer.WriteValue("boolean");
                                    else // Default to Catch all as string
                                        writer.WriteValue("string");
                                    writer.WriteEndObject();
                                }
                                else if ((reader.Name == "s:AttributeType") && reader.HasAttributes)
                                {
                                    // Setup defaults
                                    strColName = string.Empty;
                                    // Per-column defaults: the base table falls back to the
                                    // entity, and caption, position and sort stay empty when their
                                    // attributes are absent.
                                    strCol = strEntity;
                                    strColumnPosition = string.Empty;
                                    strSortOrder = string.Empty;
                                    strCaption = string.Empty;
                                    hideColumn = false;
                                    while (reader.MoveToNextAttribute())
                                    {
                                        if (reader.Name == "name")
                                        {
                                            strColName = reader.Value;
                                            // VARIATION_ID columns are flagged here by name, and
                                            // isHiddenColumn below matches them again.
                                            if ((strColName == "VARIATION_ID") || (strColName.EndsWith(".VARIATION_ID")))
                                                hideColumn = true;
                                        }
                                        else if (reader.Name == "rs:basetable") {
                                            strCol = reader.Value;
                                        }
                                        else if(reader.Name == "rs:caption") {
                                            strCaption = reader.Value;
                                        }
                                        else if(reader.Name == "rs:columnposition") {
                                            strColumnPosition = reader.Value;                      
                                        }
                                        else if(reader.Name == "rs:sorting") {
                                            strSortOrder = reader.Value;
                                        }
                                        else if( (reader.Name == "rs:hidden") && (reader.Value == "true")) {
                                            hideColumn = true;
                                        }
                                    }

                                    writer.WriteStartObject();

                                    writer.WritePropertyName("name");
                                    writer.WriteValue(strColName);

                                    // Only columns from the entity's own base table are checked
                                    // for EMP_ID and SEQ_ID names.
                                    if (strCol == strEntity)
                                    {
                                        if ((strColName == "EMP_ID") || (strColName.EndsWith(".EMP_ID")))
                                            empAttName = strColName;
                                        else if (strColName == "SEQ_ID" || strColName.EndsWith(".SEQ_ID"))
                                            entityAttName = strColName;
                                        else if (((strColName == "SEQ_ID") || strColName.EndsWith(".SEQ_ID")) && entityAttName == String.Empty)
                                            entityAttName = strColName;
                                    }

                                    writer.WritePropertyName("caption");
                                    writer.WriteValue(strCaption);

                                    ColumnPosition colPos = new ColumnPosition();
                                    // rs:columnposition is 1-based and becomes 0-based, so 3 gives
                                    // 2, and a non-numeric value makes int.Parse throw. Without
                                    // it, the column gets 90000 plus the number of columns already
                                    // listed, e.g. 90003 for the fourth, placing such columns
                                    // after positioned ones in schema order.
                                    if (strColumnPosition.Trim() != string.Empty)
                                    {
                                        colPos.intColumnPosition = int.Parse(strColumnPosition) - 1;
                                    }
                                    else
                                    {
                                        // columnposition is not always set, hence it is to be assigned manually.
                                        colPos.intColumnPosition = 90000 + lstColumnPosition.Count;
                                    }
                                    colPos.strColumnName = strColName;
                                    lstColumnPosition.Add(colPos);

                                    writer.WritePropertyName("position");
                                    writer.WriteValue(colPos.intColumnPosition);

                                    // rs:sorting A gives asc, N or absent gives no sort, and any
                                    // other value gives desc; sortList receives the column name,
                                    // with DESC appended when descending.
                                    if (strSortOrder != string.Empty)
                                    {
                                        if (strSortOrder != "N")
                                        {
                                            if (strSortOrder == "A")
                                            {
                                                sortList.Add(strColName);
                                                writer.WritePropertyName("sort");
                                                writer.WriteValue("asc");
                                            }
                                            else
                                            {
                                                sortList.Add(strColName + " DESC");
                                                writer.WritePropertyName("sort");
                                                writer.WriteValue("desc");
                                            }
                                        }
                                    }

                                    // hidden is written as the string true, not as a JSON boolean.
                                    if (hideColumn || isHiddenColumn(strColName) )
                                    {
                                        writer.WritePropertyName("hidden");
                                        writer.WriteValue("true");
                                    }
                                }

                                // Rows are handled in the same Element case, after any schema
                                // handling; reaching the first one ends the column list.
                                if (reader.Name == "z:row")
                                {
                                    if (blnFirstRow == true)
                                    {
                                        writer.WriteEndArray();
                                        writer.WritePropertyName("data");
                                        writer.WriteStartArray();
                                        blnFirstRow = false;
                                    }
                                    writer.WriteStartObject();

                                    string strAttValue = string.Empty;
                                    while (reader.MoveToNextAttribute())
                                    {
                                        strAttValue = reader.Value;
                                        strColName = reader.Name;

                                        // Ignore any attributes that are not part of the data. E.g. 'rs:updated="1"'
                                        if (strColName.StartsWith("rs:"))
                                            continue;

                                        // We will not know until we read in the data what type of field it is.
                                        // Thus at this stage wew will write the values back based on the defined
                                        // format as defined in the 's:AttributeType'.
                                        writer.WritePropertyName(strColName);
                                        // Values are typed by the raw dt:type stored from the
                                        // schema. Date and time kinds go through DateTime.Parse,
                                        // which throws on text it cannot read. Numeric kinds use
                                        // TryParse, so abc becomes 0. Any other type, and any
                                        // column missing from the map, is written as the original
                                        // string.
                                        if (dictColumnDataTypes.ContainsKey(strColName))
                                        {
                                            switch (dictColumnDataTypes[strColName])
                                            {
                                                case "date":
                                                case "time":
                                                case "dateTime":
                                                    writer.WriteValue(DateTime.Parse(strAttValue));
                                                    break;
                                                case "float":
                                                case "number":
                                                case "numeric":
                                                    double dbl;
                                                    if (double.TryParse(strAttValue, out dbl))
                                                    {
                                                        writer.WriteValue(dbl);
                                                    }
                                                    else
                                                    {
                                                        writer.WriteValue(0);
                                                    }
                                                    break;
                                                case "integer":
                                                    writer.WriteValue(int.Parse(strAttValue));
                                                    break;
                                                default:
                                                    writer.WriteValue(strAttValue);
                                                    break;
                                            }
                                        }
                                        else
                                        {
                                            writer.WriteValue(strAttValue);
                                        }
                                    }

                                    writer.WriteEndObject();
                                }
                                break;
                        }
                    }

                    // Close the columns or data array
                    writer.WriteEndArray();

                    // If there is a value in below fields, then it can be added here
                    if (knownAsValue != string.Empty)
                    {
                        writer.WritePropertyName("AS_KNOWNAS");
                        writer.WriteValue(knownAsValue);
                    }

                    if (portalLockValue != string.Empty)
                    {
                        writer.WritePropertyName("PORTAL_LOCK");
                        writer.WriteValue(portalLockValue);
                    }

                    // Return Fields would have the json string of portaldocument
                    // However there is no common entry fields in this section
                    // Push received Fields to valid temporary JSON for deserialization
                    if (returnFields != string.Empty)
                    {
                        // returnFields is inserted raw after a comma, so it must already be
                        // complete name/value pairs such as "documents":[…]; the writer does not
                        // check this text.
                        writer.WriteRaw(",");
                        writer.WriteRaw(returnFields);
                    }

                    writer.WriteEndObject();
                    reader.Dispose();
                }
                finally {
                    writer.Close();
                }

                jsonString = sb.ToString();


            }
                return jsonString;
        }

        /// <summary>
        /// Writes a documents array with one object per node matched by the xmlAttachmentPath
        /// XPath. Each object has id only when present, name and description always, and data only
        /// when includeData is set and the node exists. A row lacking name or description raises an
        /// exception, which is logged here and not rethrown.
        /// </summary>
        public void GetDocuments(JsonTextWriter writer,string documentsXml,bool includeData, string xmlAttachmentPath)
        {
            try
            {
                var readerSettings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Parse, XmlResolver = null };
                var xdoc =
                    new XPathDocument(
                        System.Xml.XmlReader.Create(new System.IO.StringReader(documentsXml), readerSettings));
                var nav = xdoc.CreateNavigator();
                
                writer.WritePropertyName("documents");

                writer.WriteStartArray();
                foreach (XPathNavigator row in nav.Select(xmlAttachmentPath))
                {
                    writer.WriteStartObject();
                    
                    XPathNavigator idNode = row.SelectSingleNode("id");
                    if (idNode != null)
                    {
                        writer.WritePropertyName("id");
                        writer.WriteValue(row.SelectSingleNode("id").Value);
                    }

                    writer.WritePropertyName("name");
                    writer.WriteValue(row.SelectSingleNode("name").Value);
                    
                    writer.WritePropertyName("description");
                    writer.WriteValue(row.SelectSingleNode("description").Value);

                    if (includeData)
                    {
                        XPathNavigator dataNode = row.SelectSingleNode("data");
                        if (dataNode != null)
                        {
                            writer.WritePropertyName("data");
                            writer.WriteValue(row.SelectSingleNode("data").Value);
                        }
                    }

                    writer.WriteEndObject();
                }
                writer.WriteEndArray();
            }
            catch (Exception ex)
            {
                Logger.Error("GetDocuments: Error:" + ex.Message);
                Logger.Error("ConvertADOXMLDataToJSON: Partial Json = ||");
            }
        }

        /// <summary>
        /// Each item is a code=description pair split on '=': M=Male gives
        /// {"code":"M","description":"Male"}, a=b=c keeps only b as the description, and an item
        /// without '=' throws on pair[1].
        /// </summary>
        public void WriteCodeDescriptionList(JsonTextWriter writer, string[] list)
        {
            writer.WriteStartArray();
            foreach (var item in list)
            {
                string[] pair = item.Split('=');

                writer.WriteStartObject();
                writer.WritePropertyName("code");
                writer.WriteValue(pair[0]);
                writer.WritePropertyName("description");
                writer.WriteValue(pair[1]);
                writer.WriteEndObject();
            }
            writer.WriteEndArray();
        }

        /// <summary>
        /// Writes USER_MESSAGES only when the list has entries. Each message is serialized with
        /// JsonConvert and written raw, and because WriteRaw adds no separators, the loop inserts a
        /// comma after every item but the last. For example, two messages give [{…},{…}].
        /// </summary>
        public void WriteUserMessages(ref JsonTextWriter writer,List<UserMessage> userMessages)
        {
            if (userMessages.Count > 0)
            {
                writer.WritePropertyName("USER_MESSAGES");

                writer.WriteStartArray();

                String input;

                for (int i = 0; i < userMessages.Count; i++)
                {
                    if (i == userMessages.Count - 1)
                        input = JsonConvert.SerializeObject(userMessages[i]);
                    else
                        input = JsonConvert.SerializeObject(userMessages[i]) + ",";

                    writer.WriteRaw(input);
                }
                writer.WriteEndArray();
            }

        }
    }
}
