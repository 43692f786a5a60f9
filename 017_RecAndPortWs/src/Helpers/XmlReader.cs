/*
 * Pulls values out of XML strings mostly by regular expression, and parses a few blocks with
 * XDocument. GetElement and GetElementValue share the pattern from GetElementPatternRegEx and
 * return the first match only. The other methods build on them. GenerateFieldList scans numbered
 * GROUP_nn, GROUP_nn_FIELD_nn and CONSTANT_nn elements of a form definition to build a
 * comma-separated field list. GetFieldsToReturn, GetFieldsToExtract and GetUserMessages cut out
 * one element by regex and then parse it as a document.
 */
using System;
using System.IO;
using System.Xml.Linq;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Collections;
using RecAndPortWs.Models;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    public class XmlReader : IXmlReader
    {
        /// <summary>
        /// Returns the whole first match, tags included. Singleline lets the body span lines. An
        /// empty input returns empty without running the regex.
        /// </summary>
        public String GetElement(String xmlString, String elementName)
        {
            // This method uses simple string searches and may NOT give the correct answer if the element occurs more than once in the xml string

            if (xmlString == String.Empty)
                return String.Empty;

            String strPattern = GetElementPatternRegEx(elementName);

            if (Regex.IsMatch(xmlString, strPattern, RegexOptions.Singleline) == true)
                return Regex.Match(xmlString, strPattern, RegexOptions.Singleline).ToString();
            else
                return String.Empty;
        }

        public String GetElementPatternRegEx(String elementName)
        {
            // For "FORM_REF" this yields "<FORM_REF\s*>(.+?)</FORM_REF\s*>". Because only
            // whitespace may follow the name before ">", "GROUP_01" does not match
            // "<GROUP_01_FIELD_01_NAME>". An opening tag with attributes does not match. The lazy
            // ".+?" needs at least one character, so "<X></X>" gives no match.
            return "<" + elementName + @"\s*>(.+?)</" + elementName + @"\s*>";
        }

        /// <summary>
        /// Same match as GetElement, but returns only capture group 1, the inner text.
        /// </summary>
        public String GetElementValue(String xmlString, String elementName)
        {
            // This method uses simple string searches and may NOT give the correct answer if the element occurs more than once in the xml string

            if (xmlString == String.Empty)
                return String.Empty;

            String strPattern = GetElementPatternRegEx(elementName);

            if (Regex.IsMatch(xmlString, strPattern, RegexOptions.Singleline) == true)
                return Regex.Match(xmlString, strPattern, RegexOptions.Singleline).Groups[1].ToString();
            else
                return String.Empty;
        }

        /// <summary>
        /// Splits on "&lt;/item&gt;" and joins the trimmed pieces with "&lt;item&gt;" removed,
        /// stopping at the first piece without "&lt;item&gt;". For example,
        /// "&lt;item&gt;&lt;A&gt;1&lt;/A&gt;&lt;/item&gt;&lt;item&gt;&lt;B&gt;2&lt;/B&gt;&lt;/item&gt;"
        /// gives "&lt;A&gt;1&lt;/A&gt;&lt;B&gt;2&lt;/B&gt;", and the empty trailing piece ends the
        /// loop.
        /// </summary>
        public String GetExtractedFields(String fieldsToExtract)
        {
            String extractedFields = String.Empty;
            if (!string.IsNullOrEmpty(fieldsToExtract))
            {
                String[] itemTags = Regex.Split(fieldsToExtract, "</item>");
                foreach (String itemTag in itemTags)
                {
                    if (itemTag.Contains("<item>"))
                    {
                        extractedFields += itemTag.Trim().Replace("<item>", String.Empty);
                    }
                    else
                        break;
                }
            }
            return extractedFields;
        }

        /// <summary>
        /// Collects field names of every group, skipping fields whose TYPE is "HEADER", then
        /// appends every constant. Example: GROUP_01 holds FIELD_01 NAME1 (TEXT) and FIELD_02 NAME2
        /// (HEADER), and CONSTANT_00_NAME is C, giving "NAME1,C".
        /// </summary>
        public String GenerateFieldList(string entity, String formDefinition)
        {
            String entityFieldList = String.Empty;
            int i = 1;
            while (i <= 99)
            {
                String group = "GROUP_" + i.ToString().PadLeft(2, '0');
                String groupName = GetElementValue(formDefinition, group);
                // GROUP_01 is always scanned even when empty; the scan stops at the first later
                // group with no value.
                if (i > 1 && groupName == String.Empty)
                    break; // The last group has been reached
                int j = 1;
                bool found = false;
                bool recFound = false;

                while (!found)
                {
                    String fieldN = group + "_FIELD_" + j.ToString().PadLeft(2, '0');
                    String fieldName = GetElementValue(formDefinition, fieldN + "_NAME");
                    if (fieldName != String.Empty)
                    {
                        recFound = true;
                    }
                    else if (fieldName == String.Empty)
                    {
                        if (entity.ToUpper() == "PNLCAND")
                        {
                            if (!recFound && j < 99)
                            {
                                j++;
                                continue;
                            }
                            else
                            {
                                recFound = true;
                                found = true;
                            }
                        }
                        else
                        {
                            found = true;
                        }
                    }

                    recFound = true;
                    String fieldType = GetElementValue(formDefinition, fieldN + "_TYPE");
                    // When a gap has just ended the loop, the empty fieldName keeps anything from
                    // being added.
                    if (fieldType != "HEADER" && fieldName != String.Empty)
                        entityFieldList += fieldName + ",";
                    j++;
                }
                i++;
            }

            // Add constants to the field list
            int k = 0;
            // Constants are numbered from 00, and the scan stops at the first missing name.
            while (k <= 99)
            {
                String constantN = "CONSTANT_" + k.ToString().PadLeft(2, '0');
                String constantName = GetElementValue(formDefinition, constantN + "_NAME");
                if (constantName == String.Empty)
                    break; // The last constant has been reached

                entityFieldList += constantName + ",";
                k++;
            }

            // Drops trailing commas; an empty list stays empty.
            if (entityFieldList.Length > 1)
                entityFieldList = entityFieldList.TrimEnd(new char[] { ',' });
            return entityFieldList;
        }

        /// <summary>
        /// Falls back to QUERY_REF when QUERYREFERENCE is missing or empty.
        /// </summary>
        public String GetQueryReference(String xmlString)
        {
            String queryReference = GetElementValue(xmlString, "QUERYREFERENCE");
            if (queryReference == String.Empty)
                queryReference = GetElementValue(xmlString, "QUERY_REF");
            return queryReference;
        }

        /// <summary>
        /// Falls back to FORM_REF when FORMREFERENCE is missing or empty.
        /// </summary>
        public String GetFormReference(String xmlString)
        {
            String formReference = GetElementValue(xmlString, "FORMREFERENCE");
            if (formReference == String.Empty)
                formReference = GetElementValue(xmlString, "FORM_REF");
            return formReference;
        }

        /// <summary>
        /// Each direct child of FIELDSTORETURN becomes a pair of its tag name and its text value.
        /// Malformed XML in that block makes XDocument.Load throw to the caller.
        /// </summary>
        public List<(String fieldName, String fieldValue)> GetFieldsToReturn(String xmlString)
        {
            List<(string, string)> fieldsToReturn = new List<(String, String)>();

            String outerElement = GetElement(xmlString, "FIELDSTORETURN");
            if (outerElement != String.Empty)
            {
                var sr = new StringReader(outerElement);
                var xdoc = XDocument.Load(sr);
                foreach (var element in xdoc.Root.Elements())
                {
                    fieldsToReturn.Add((element.Name.ToString(), element.Value));
                }
            }

            return fieldsToReturn;
        }

        /// <summary>
        /// Returns the direct children of FIELDSTOEXTRACT, each serialized with XElement.ToString
        /// and concatenated, without the outer tag.
        /// </summary>
        public String GetFieldsToExtract(String xmlString)
        {
            String fieldsToExtract = GetElement(xmlString, "FIELDSTOEXTRACT");
            if (fieldsToExtract != String.Empty)
            {
                var sr = new StringReader(fieldsToExtract);
                var xdoc = XDocument.Load(sr);
                fieldsToExtract = "";
                foreach (var element in xdoc.Root.Elements())
                {
                    fieldsToExtract += element.ToString();
                }
            }

            return fieldsToExtract;
        }

        /// <summary>
        /// An empty filter returns every ';'-separated entry. Otherwise the filter is split on
        /// "-!-" into keys, and a duplicate key makes Hashtable.Add throw.
        /// </summary>
        public String[] CreateList(String values, String filterList)
        {
            if (filterList == String.Empty) return values.Split(new char[] { ';' });

            // This method is used to split the form_definition, query_definition and data_definition lists
            // using list names {FORMNAME}_LIST_OF_VALUES, {QUERY}_LIST_OF_VALUES and {FORMNAME}_LIST_OF_VALUES respectively
            String[] valuesToFilter = filterList.Split(new String[] { "-!-" }, StringSplitOptions.None);
            Hashtable values_to_filter = new Hashtable();

            foreach (String value_to_filter in valuesToFilter)
            {
                values_to_filter.Add(value_to_filter, "Y");
            }
            String[] items = values.Split(new Char[] { ';' });
            List<String> returnValues = new List<String>();
            int returnValuesCount = 0;

            foreach (String item in items)
            {
                String[] itemValueArray = item.Split(new Char[] { '=' });
                // An entry is kept when the text before its first '=' is a key, and the results
                // follow the order of values. "A=1;B=2;C=3" with filter "C-!-A" gives
                // ["A=1","C=3"].
                if (values_to_filter.ContainsKey(itemValueArray[0]))
                {
                    returnValues.Add(item);
                    returnValuesCount += 1;
                }
                // Stops once the number of kept entries equals the number of keys. Repeated keys
                // count too, so "A=1;A=2;B=3" with filter "A-!-B" stops at ["A=1","A=2"].
                if (values_to_filter.Count == returnValuesCount) break;
            }

            return returnValues.ToArray();
        }

        /// <summary>
        /// Builds one UserMessage per MESSAGE child of USER_MESSAGES, matching the child name
        /// case-insensitively. Missing LEVEL, CODE, DESCRIPTION or FIELDS children become "".
        /// </summary>
        public List<UserMessage> GetUserMessages(String xmlString)
        {
            List<UserMessage> userMessageList = new List<UserMessage>();
            String userMessages = GetElement(xmlString, "USER_MESSAGES");
            try
            {
                var sr = new StringReader(userMessages);
                var xdoc = XDocument.Load(sr);
                // A missing block yields an empty string, and XDocument.Load throws on it before
                // this check. The catch below then returns an empty list, as it does for any parse
                // error.
                if (userMessages != String.Empty)
                {
                    if (xdoc.Element("USER_MESSAGES").HasElements == true)
                    {
                        foreach (var element in xdoc.Element("USER_MESSAGES").Elements())
                        {
                            if (element.Name.ToString().ToUpper().Equals("MESSAGE"))
                            {
                                // Each element is of form: <MESSAGE><LEVEL>ER</LEVEL><CODE>1</CODE><DESCRIPTION>HAS HEAD/NO BODY</DESCRIPTION><FIELDS>VACATION ACCRUAL;HRS.EARNED THIS PAYROLL</FIELDS></MESSAGE>
                                UserMessage userMessage = new UserMessage();
                                userMessage.level = element.Element("LEVEL") == null ? "" : element.Element("LEVEL").Value;
                                userMessage.code = element.Element("CODE") == null ? "" : element.Element("CODE").Value;
                                userMessage.description = element.Element("DESCRIPTION") == null ? "" : element.Element("DESCRIPTION").Value;
                                userMessage.fields = element.Element("FIELDS") == null ? "" : element.Element("FIELDS").Value;

                                userMessageList.Add(userMessage);
                            }
                        }
                    }
                }
            }
            catch
            {
                userMessageList = new List<UserMessage>();
            }

            return userMessageList;
        }
    }
}
