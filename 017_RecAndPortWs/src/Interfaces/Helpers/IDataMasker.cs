/*
 * Declares masking members; the XML one returns its result through an out parameter, and the JSON
 * ones return theirs as values.
 */
namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IDataMasker
    {
        void MaskXmlData(string xmlData, out string maskedData);
        string MaskJsonData(string jsonData);
        string MaskJsonField(string jsonData, string tagName);
    }
}
