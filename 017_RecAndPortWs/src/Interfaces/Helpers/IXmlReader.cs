/*
 * Declares lookups over XML strings that return element text, a regex pattern, references, field
 * lists, name and value tuples, a filtered array or UserMessage objects, always through the return
 * value.
 */
using RecAndPortWs.Models;
using System.Collections.Generic;

namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IXmlReader
    {
        string GetElement(string xmlString, string elementName);
        string GetElementPatternRegEx(string elementName);
        string GetElementValue(string xmlString, string elementName);
        string GetExtractedFields(string fieldsToExtract);
        string GenerateFieldList(string entity, string formDefinition);
        string GetQueryReference(string xmlString);
        string GetFormReference(string xmlString);
        List<(string fieldName, string fieldValue)> GetFieldsToReturn(string xmlString);
        string GetFieldsToExtract(string xmlString);
        string[] CreateList(string values, string filterList);
        List<UserMessage> GetUserMessages(string xmlString);
    }
}
