/*
 * Declares members that change an XML request string passed by ref, so the caller's variable holds
 * the new text once each call returns; none returns a value.
 */
namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IXmlBuilder
    {
        void AddStandardTags(string xmlDocument, string requestType, string email, ref string xmlRequest);
        void AddExtractedFields(string xmlDocument, ref string xmlRequest);
        void ExtractAndAddElement(string xmlDocument, string elementTag, ref string xmlRequest);
        void AddErrorsTag(ref string xmlRequest);
    }
}
