/*
 * Declares the form contract: members convert type names, field types and column headings to
 * strings, build LinkedFields lists, and write through a Newtonsoft JsonWriter.
 */
using RecAndPortWs.Models;
using System.Collections.Generic;

using Newtonsoft.Json;

namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetFormBl
    {
        List<LinkedFields> SetLinkedFields();
        List<LinkedFields> GetFormLinkedFields(string fieldList);
        string GetFormModeFromType(string type);
        string ConvertFieldType(string fieldType, string fieldName = "");
        string GetColumnName(string columnHeading);
        void CreateExtendedList(JsonWriter writer, string listData, string strLinkedField, string writerString);

        /// <summary>
        /// Only the first four parameters are required; the writer defaults to null, subform to
        /// false and every other string to empty.
        /// </summary>
        string CreateForm(string formHeader, string formDefinition, string formData, bool isRepeating,
           JsonTextWriter writer = null, string features = "", string role = "", bool subform = false,
            string strEmail = "", string configFile = "", string source = "", string fieldsToExtract = "");
        string GetData(string formDef);
        string GetForm(string xmlData);
    }
}
