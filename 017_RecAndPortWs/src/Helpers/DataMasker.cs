/*
 * Replaces the values of five sensitive names with eight asterisks, matching names
 * case-insensitively. XML elements and JSON string properties are handled separately. Null input
 * becomes an empty string.
 */
using System.Text.RegularExpressions;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Hides passwords and keys before a request or reply is written to the log.
    /// </summary>
    public class DataMasker : IDataMasker
    {
        private const string MASK = "********";
        private static readonly string[] SensitiveTags = { "PASSWORD", "OLD_PASSWORD", "NEW_PASSWORD", "PRIVATE_KEY", "TOKEN" };

        public void MaskXmlData(string xmlData, out string maskedData)
        {
            maskedData = xmlData ?? string.Empty;
            // The lazy .*? stops at the first closing tag, so each element is masked on its own,
            // even across lines: <Password>abc</Password> becomes <Password>********</Password>.
            foreach (var tag in SensitiveTags)
                maskedData = Regex.Replace(maskedData, "(<" + tag + @"\s*>).*?(</" + tag + @"\s*>)", "${1}" + MASK + "${2}", RegexOptions.Singleline | RegexOptions.IgnoreCase);
        }

        public string MaskJsonData(string jsonData)
        {
            foreach (var tag in SensitiveTags)
                jsonData = MaskJsonField(jsonData, tag);
            return jsonData;
        }

        public string MaskJsonField(string jsonData, string tagName)
        {
            // Only string values match, and escapes such as \" stay inside the value: "token":
            // "a\"b" becomes "token": "********".
            return Regex.Replace(jsonData ?? string.Empty, "(\"" + Regex.Escape(tagName) + "\"\\s*:\\s*\")(?:[^\"\\\\]|\\\\.)*(\")", "${1}" + MASK + "${2}", RegexOptions.IgnoreCase);
        }
    }
}
