using System.Text.RegularExpressions;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Builds the back-office request: the standard header tags, then the elements taken from the
    /// client's document; the client's other elements (e.g. a working pattern's fields and week
    /// rows) go along after them.
    /// </summary>
    public class XmlBuilder : IXmlBuilder
    {
        private readonly IXmlReader XmlReader = new XmlReader();
        private readonly IXmlWriter XmlWriter = new XmlWriter();

        public void AddStandardTags(string xmlDocument, string requestType, string email, ref string xmlRequest)
        {
            XmlWriter.AddRequestTag(requestType, ref xmlRequest);
            XmlWriter.AddOrReplaceTag("WINDOWS_ID", email, ref xmlRequest);
            XmlWriter.AddOperationsModeTag(ref xmlRequest);
            foreach (var tag in new[] { Tag.CONFIG_FILE, Tag.SOURCE, Tag.ROLE, Tag.VB6_DEBUG, Tag.VB6_DEBUG_LEVEL })
                ExtractAndAddElement(xmlDocument, tag, ref xmlRequest);
            AddExtractedFields(xmlDocument, ref xmlRequest);
            // Only the tags set above are left out: a name also used inside an element sent before goes along too.
            var standardTags = xmlRequest;
            foreach (Match element in Regex.Matches(xmlDocument, @"<(\w+)>.*?</\1>", RegexOptions.Singleline))
                if (!standardTags.Contains("<" + element.Groups[1].Value + ">"))
                    xmlRequest += element.Value;
        }

        public void AddExtractedFields(string xmlDocument, ref string xmlRequest)
        {
            var fields = XmlReader.GetExtractedFields(XmlReader.GetElementValue(xmlDocument, Tag.FIELDS_TO_EXTRACT));
            if (fields != string.Empty)
                XmlWriter.AddOrReplaceTag(Tag.FIELDS_TO_EXTRACT, fields, ref xmlRequest);
        }

        public void ExtractAndAddElement(string xmlDocument, string elementTag, ref string xmlRequest)
        {
            var element = XmlReader.GetElement(xmlDocument, elementTag);
            if (element != string.Empty)
                XmlWriter.AddOrReplaceTag(elementTag, XmlReader.GetElementValue(element, elementTag), ref xmlRequest);
        }

        public void AddErrorsTag(ref string xmlRequest)
        {
            XmlWriter.AddOrReplaceTag("ERRORS", string.Empty, ref xmlRequest);
        }
    }
}
