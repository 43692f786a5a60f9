using System.Text.RegularExpressions;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Strips markup (script and style blocks, then any tag) from a value the client sent.
    /// </summary>
    public class HtmlSanitizer
    {
        public string SanitizeHtml(string value, string fieldName)
        {
            value = Regex.Replace(value, @"<(script|style)\b.*?</\1\s*>", string.Empty, RegexOptions.IgnoreCase | RegexOptions.Singleline);
            return Regex.Replace(value, @"<[^>]*>", string.Empty);
        }
    }
}
