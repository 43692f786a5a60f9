using System;
using System.Text.RegularExpressions;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    public class XmlWriter : IXmlWriter
    {
        public String CreateOpeningTag(string tagName)
        {
            string retString = String.Empty;
            if (tagName.Length > 0)
                retString = "<" + tagName + ">";

            return retString;
        }

        public String CreateClosingTag(string tagName)
        {
            string retString = String.Empty;
            if (tagName.Length > 0)
                retString = "</" + tagName + ">";

            return retString;
        }

        public String CreateTag(string tagName, string tagValue)
        {
            string retString = String.Empty;
            if (tagName.Length > 0)
                retString = CreateOpeningTag(tagName) +
                            tagValue +
                            CreateClosingTag(tagName);

            return retString;
        }

        public void AddOrReplaceTag(string tagName, string tagValue, ref String xmlString)
        {
            // If the tag already exists in the XML string, remove it before creating a new tag because a tag can be present zero or once only (except those within form or query xml)
            if (xmlString.Length > 0)
                xmlString = Regex.Replace(xmlString, @"<" + tagName + @"(?:\s[^>]*)?>(.*?)</" + tagName + @"\s*>", string.Empty);

            xmlString = xmlString +
                        CreateTag(tagName, tagValue);
        }

        public void AddExistingTag(String tag, ref String xmlString)
        {
            // Checking for existing occurences of tag not done as only original tags will be copied (no edits). No duplication can occur.

            xmlString = xmlString + tag;
        }

        public void AddOperationsModeTag(ref String xmlString)
        {
            AddOrReplaceTag("OPERATIONS_MODE", "WS", ref xmlString);
        }

        public void AddRequestTag(string requestType, ref String xmlString)
        {
            AddOrReplaceTag("REQUEST", requestType, ref xmlString);
        }

        public void AddSourceTag(ref String xmlString)
        {
            AddOrReplaceTag("SOURCE", "SS", ref xmlString);
        }
        public void AddMobileTag(ref String xmlString)
        {
            AddOrReplaceTag("MOBILE", "Y", ref xmlString);
        }
    }
}
