/*
 * Declares helpers that write to a Newtonsoft JsonTextWriter supplied by the caller, turn XML
 * strings into JSON strings, and answer boolean tests on field names. Most take the writer by
 * value, which still writes to the caller's writer object because it is a reference type.
 * WriteUserMessages takes it by ref, so an implementation may replace the caller's writer variable
 * itself.
 */
using RecAndPortWs.Models;
using System.Collections.Generic;

using Newtonsoft.Json;

namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IJsJsonWriter
    {
        /// <summary>
        /// propertyValue defaults to empty and mustBeValued to false.
        /// </summary>
        void WriteJsonProperty(JsonTextWriter writer, string propertyName, string propertyValue = "", bool mustBeValued = false);
        void WriteJsonPropertyValue(JsonTextWriter writer, string propertyValue);
        void WriteJsonFormProperties(JsonTextWriter writer, string type, string mode);
        /// <summary>
        /// Only value is optional and defaults to empty; the other six strings are required.
        /// </summary>
        void WriteJsonFieldProperties(JsonTextWriter writer, string fieldPropertyName, string caption, string type, string length, string update, string mandatory, string value = "");
        bool IdentifyTimeField(string strField, string strEntity);
        bool isHiddenColumn(string strField);
        string ConvertADOXMLDataToJSON(string strEntity, string strXML);
        string ConvertADOXMLToJSON(string strEntity, string knownAsValue, string portalLockValue, string strXML, string returnFields);
        void GetDocuments(JsonTextWriter writer, string documentsXml, bool includeData, string xmlAttachmentPath);
        void WriteCodeDescriptionList(JsonTextWriter writer, string[] list);
        void WriteUserMessages(ref JsonTextWriter writer, List<UserMessage> userMessages);
    }
}
