/*
 * Turns JSON sections into flat back-office tags by walking Newtonsoft reader tokens, and turns
 * item lists back into JSON with LINQ to XML. Nested object names are lost: each scalar is tagged
 * with the nearest property name before it. The caller positions the reader, and each converter
 * leaves it on the section's closing token. EnforceArrayWrappers makes listed properties arrays
 * even when they hold a single value.
 */
using System.Linq;
using System.Security;
using System.Text;
using System.Xml.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// Converts JSON sections to back-office XML (one tag per property, one item per array
    /// entry) and back-office item lists to a JSON "values" array.
    /// </summary>
    public class JsonToXmlConverter : IJsonToXmlConverter
    {
        // The reader stands on the section's property name; the section ends with its value.
        public void ConvertStandardSectionToDrarovikXML(JsonTextReader reader, StringBuilder sb)
        {
            var name = reader.Value.ToString();
            // This read moves to the value. A scalar gives one tag, e.g. "SURNAME":"Ng" becomes
            // <SURNAME>Ng</SURNAME>.
            reader.Read();
            if (reader.TokenType != JsonToken.StartObject)
            {
                AppendTag(sb, name, reader.Value);
                return;
            }
            // The depth of this StartObject marks its matching EndObject, so nested objects are
            // flattened: {"A":"1","B":{"C":"2"}} becomes <A>1</A><C>2</C>.
            var depth = reader.Depth;
            while (reader.Read() && !(reader.TokenType == JsonToken.EndObject && reader.Depth == depth))
            {
                if (reader.TokenType == JsonToken.PropertyName)
                    name = reader.Value.ToString();
                else if (reader.TokenType != JsonToken.StartObject && reader.TokenType != JsonToken.EndObject)
                    AppendTag(sb, name, reader.Value);
            }
        }

        // The reader stands on the section's property name and its value is an array of objects.
        public void ConvertRepeatingSectionToDrarovikXML(JsonTextReader reader, StringBuilder sb)
        {
            // This read moves to the StartArray, whose depth marks the matching EndArray.
            reader.Read();
            var depth = reader.Depth;
            while (reader.Read() && !(reader.TokenType == JsonToken.EndArray && reader.Depth == depth))
            {
                // Only objects directly inside the array become items; deeper objects are handled
                // within ConvertObject.
                if (reader.TokenType == JsonToken.StartObject && reader.Depth == depth + 1)
                {
                    sb.Append("<item>");
                    ConvertObject(reader, sb);
                    sb.AppendLine("</item>");
                }
            }
        }

        public string EnforceArrayWrappers(string strSource, string[] repeatingTags)
        {
            // The cast needs an object or array root. Quotes are trimmed so names may be passed as
            // "\"X\"". ToList snapshots the matches before values are replaced in the tree:
            // {"a":{"x":1}} with x gives {"a":{"x":[1]}}.
            var root = (JContainer)JToken.Parse(strSource);
            var names = repeatingTags.Select(t => t.Trim('"')).ToList();
            foreach (var property in root.Descendants().OfType<JProperty>().Where(p => names.Contains(p.Name)).ToList())
            {
                if (property.Value.Type != JTokenType.Array)
                    property.Value = new JArray(property.Value);
            }
            return root.ToString(Formatting.None);
        }

        public void CreateValuesSection(ref JsonTextWriter writer, string xmlData)
        {
            writer.WritePropertyName("values");
            writer.WriteStartArray();
            // The wrapper gives a run of several items one root. Items are found at any depth, and
            // each child becomes a string property: <item><ID>1</ID></item> becomes {"ID":"1"}.
            var root = XElement.Parse("<VALUES>" + xmlData + "</VALUES>");
            foreach (var item in root.Descendants("item"))
            {
                writer.WriteStartObject();
                foreach (var field in item.Elements())
                {
                    writer.WritePropertyName(field.Name.LocalName);
                    writer.WriteValue(field.Value);
                }
                writer.WriteEndObject();
            }
            writer.WriteEndArray();
        }

        private static void ConvertObject(JsonTextReader reader, StringBuilder sb)
        {
            // Tokens with a value are scalars, and a JSON null is kept as an empty tag. StartArray
            // and EndArray carry no value and are skipped.
            var depth = reader.Depth;
            var name = string.Empty;
            while (reader.Read() && !(reader.TokenType == JsonToken.EndObject && reader.Depth == depth))
            {
                if (reader.TokenType == JsonToken.PropertyName)
                    name = reader.Value.ToString();
                else if (reader.Value != null || reader.TokenType == JsonToken.Null)
                    AppendTag(sb, name, reader.Value);
            }
        }

        private static void AppendTag(StringBuilder sb, string name, object value)
        {
            // SecurityElement.Escape escapes <, >, &, quotes and apostrophes in the value, and a
            // null value gives an empty element; the name is written as given.
            sb.Append("<" + name + ">" + SecurityElement.Escape(value?.ToString() ?? string.Empty) + "</" + name + ">");
        }
    }
}
