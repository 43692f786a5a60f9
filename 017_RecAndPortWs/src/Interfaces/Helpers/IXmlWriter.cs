/*
 * Declares tag helpers: three return tag text built from a name, and the rest change an XML string
 * passed by ref, so the caller's variable holds the changed text after the call.
 */
namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IXmlWriter
    {
        string CreateOpeningTag(string tagName);
        string CreateClosingTag(string tagName);
        string CreateTag(string tagName, string tagValue);
        void AddOrReplaceTag(string argumentTag, string argumentValue, ref string xmlString);
        void AddExistingTag(string tag, ref string xmlString);
        void AddOperationsModeTag(ref string xmlString);
        void AddRequestTag(string requestType, ref string xmlString);
        void AddSourceTag(ref string xmlString);
        void AddMobileTag(ref string xmlString);
    }
}
