using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Builds the back-office request: the standard header tags, then the elements taken from the
    /// client's document.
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
