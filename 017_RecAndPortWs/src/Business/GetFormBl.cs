/*
 * Turns an XML form definition into a JSON form description for a client. GetForm checks the API
 * key, fetches the definition and builds form data from it with GetData. It then calls CreateForm,
 * which walks the numbered CONSTANT_nn and GROUP_nn_FIELD_nn entries of CAPTURE_FORMAT and writes
 * each field's caption, type, length, list options, date range, dependants and value. The fixed
 * LinkedFields table, built once per instance by the constructors and only read afterwards, says
 * which field's value filters another field's choices. For linked fields named in FIELD_LIST,
 * GetLinkedData sends one extra request per linked field, and CreateExtendedList turns each
 * XML_DATA reply into a "dropdowns" entry keyed by master code.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Models;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace RecAndPortWs.Business
{
    public class GetFormBl : BaseBl, IGetFormBl
    {

        /// <summary>
        /// Used by GetForm to fetch the form definition XML that every other step reads.
        /// </summary>
        public readonly IGetFormDefinitionBl GetFormDefinitionBl;
        /// <summary>
        /// Master/linked pairs shared by all calls on this instance. One master can appear several
        /// times (EMP_ID has two linked fields), and one linked field can have several masters
        /// (SCALE_POINT).
        /// </summary>
        public readonly List<LinkedFields> LinkedFields;

        /// <summary>
        /// Builds its own definition service instead of taking one in, while the other constructor
        /// receives every dependency from the caller.
        /// </summary>
        public GetFormBl()
        {
            GetFormDefinitionBl = new GetFormDefinitionBl();
            LinkedFields = SetLinkedFields();
        }

        /// <summary>
        /// Logger, XmlReader, XmlWriter, XmlBuilder, ComWrapper, ErrorHandler and
        /// AuthenticationBusServ used below are handed to BaseBl here.
        /// </summary>
        public GetFormBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter, IGetFormDefinitionBl getFormDefinitionBl) : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
            GetFormDefinitionBl = getFormDefinitionBl;
            LinkedFields = SetLinkedFields();
        }

        /// <summary>
        /// Returns a new list on each call. Both constructors store the result in LinkedFields, so
        /// changing a pair here changes dependants and dropdowns for every form.
        /// </summary>
        public List<LinkedFields> SetLinkedFields()
        {
            List<LinkedFields> linkedFields = new List<LinkedFields>
            {
                new LinkedFields() {MasterField = "TYPE_ID", LinkedField = "ABSENT_ID"},
                new LinkedFields() {MasterField = "EMP_ID", LinkedField = "POST_SEQ_ID"},
                new LinkedFields() {MasterField = "EMP_ID", LinkedField = "EMPHST_SEQ_ID"},
                new LinkedFields() {MasterField = "COURSE_ID", LinkedField = "SUBJECT_ID"},
                new LinkedFields() {MasterField = "SAL_GRD_ID", LinkedField = "SCALE_POINT"},
                new LinkedFields() {MasterField = "GRADE_ID", LinkedField = "SCALE_POINT"},
                new LinkedFields() {MasterField = "STATUS_ID", LinkedField = "LINK_SEQ_ID"}
            };

            return linkedFields;
        }

        /// <summary>
        /// Matches on LinkedField, not MasterField, and compares case-sensitively. For example,
        /// "EMP_ID, POST_SEQ_ID" becomes [EMP_ID, POST_SEQ_ID] and returns only the
        /// EMP_ID/POST_SEQ_ID pair, because EMP_ID is never a linked field.
        /// </summary>
        public List<LinkedFields> GetFormLinkedFields(string fieldList)
        {
            List<LinkedFields> genericLinkedFields = new List<LinkedFields>();

            // Spaces are removed before splitting, so "A, B" and "A,B" give the same names. A null
            // fieldList throws at Replace.
            List<string> fields = fieldList.Replace(" ", string.Empty).Split(',').ToList();


            // An empty list skips the table lookup and returns an empty result.
            if (fieldList != string.Empty)
            {
                genericLinkedFields = LinkedFields.Where(lf => fields.Any(f => f.Equals(lf.LinkedField))).ToList();
            }
            return genericLinkedFields;
        }

        /// <summary>
        /// Any code other than R, F or O, including an empty one, yields "update".
        /// </summary>
        public string GetFormModeFromType(string type)
        {
            switch (type)
            {
                case "R":
                    return "display";
                case "F":
                    return "function";
                case "O":
                    return "report";
                default:
                    return "update";
            }
        }

        /// <summary>
        /// The UDF_ prefix test ignores case on the name but needs fieldType to be exactly "N". So
        /// "udf_notes" with "N" gives textarea, while the same name with "n" falls through to the
        /// case-insensitive switch and gives number.
        /// </summary>
        public string ConvertFieldType(string fieldType, string fieldName = "")
        {
            // The length guard keeps Substring from throwing on names shorter than four
            // characters.
            if ((fieldName.Length >= 4) && ((fieldName.Substring(0, 4).ToUpper() == "UDF_") && (fieldType == "N")))
            {
                return "textarea";
            }

            // Codes without a case here, such as C, X or S, come out as "string".
            string jsonType;
            switch (fieldType.ToUpper())
            {
                case "D":
                    jsonType = "date";
                    break;
                case "B":
                    jsonType = "boolean";
                    break;
                case "N":
                case "I":
                    jsonType = "number";
                    break;
                case "H":
                case "HEADER":
                    jsonType = "header";
                    break;
                case "A":
                case "NOTE":
                    jsonType = "textarea";
                    break;
                case "T":
                    jsonType = "time";
                    break;
                case "P":
                    jsonType = "paragraph";
                    break;
                default:
                    jsonType = "string";
                    break;
            }
            return jsonType;
        }

        /// <summary>
        /// Takes the second space-separated token, strips double quotes, and returns the text after
        /// the first '='. For example, ` name="CODE" rs:number="1"` splits into ["", name="CODE",
        /// ...], so it returns CODE. Input with no second token or no '=' throws
        /// IndexOutOfRangeException.
        /// </summary>
        public string GetColumnName(string columnHeading)
        {
            string columnRow;
            string[] columnArr = columnHeading.Split(' ');
            string column = columnArr[1].Replace("\"", "");
            string[] columnSplit = column.Split('=');
            columnRow = columnSplit[1];

            return columnRow;
        }

        /// <summary>
        /// Parses a rowset fragment by string splitting rather than an XML parser. The first three
        /// declared attributes become code, key and value columns. It writes `linkedField: { code:
        /// [ { key: value, ... } ], ... }` into the given writer.
        /// </summary>
        public void CreateExtendedList(JsonWriter writer, string listData, string linkedField, string writerString)
        {
            DataSet ds = new DataSet();
            DataTable dtable = new DataTable();
            string columnHeading1 = string.Empty;
            string columnHeading2 = string.Empty;
            string columnHeading3 = string.Empty;

            try
            {
                // Chunk 0 is the text before the first attribute declaration, so the headings are
                // chunks 1 to 3. With fewer than three declarations the exception is only logged,
                // and the table keeps whatever columns were added before it.
                string[] columnHeadings = Regex.Split(listData, "<s:AttributeType");
                columnHeading1 = GetColumnName(columnHeadings[1]);
                columnHeading2 = GetColumnName(columnHeadings[2]);
                columnHeading3 = GetColumnName(columnHeadings[3]);

                dtable.TableName = "DATASET";
                // GetType on a string is always String, so all three columns hold strings, which
                // the Field<string> reads below depend on.
                dtable.Columns.Add(columnHeading1, columnHeading1.GetType());
                dtable.Columns.Add(columnHeading2, columnHeading2.GetType());
                dtable.Columns.Add(columnHeading3, columnHeading3.GetType());
            }
            catch (Exception ex)
            {
                Logger.Error("CreateExtendList - Error with column headings: " + ex.Message);
            }

            // Chunk 0 holds the schema and contains `name="CODE"` but not `CODE=`, so the IndexOf
            // test skips it. A real row such as ` CODE="A" ...` has the match at position 1.
            string[] listrows = listData.Split(new[] { "<z:row" }, StringSplitOptions.None);
            foreach (String row in listrows)
            {
                if (row.IndexOf(columnHeading1 + "=") > 0)
                {
                    try
                    {
                        // Splitting on double quotes leaves attribute values at odd indices. For
                        // example, ` CODE="A" KEY="1" VAL="x"/>` gives A, 1 and x at positions 1,
                        // 3 and 5. This assumes each row lists its attributes in schema order and
                        // no value contains a quote.
                        var filterRow = row.Split(new string[] { "\"" }, StringSplitOptions.None);
                        dtable.Rows.Add(filterRow[1], filterRow[3], filterRow[5]);
                    }
                    catch (Exception ex)
                    {
                        Logger.Error("CreateExtendList - Error with list: " + ex.Message);
                    }
                }
            }

            List<string> codes = new List<string>();
            // Each distinct value of the first column becomes one property of the written object.
            IEnumerable<string> uniqueCodes = dtable.AsEnumerable().Select(r => r.Field<string>(columnHeading1)).Distinct();

            foreach (var uniqueCode in uniqueCodes)
            {
                codes.Add(uniqueCode);
            }

            // writerString is what this inner writer has already produced. When it is not empty, a
            // raw comma separates this dropdown from the previous one in the shared buffer, which
            // CreateForm later wraps in braces.
            if (writerString == string.Empty)
            {
                writer.WritePropertyName(linkedField);
            }
            else
            {
                writer.WriteRaw(",");
                writer.WritePropertyName(linkedField);
            }

            string filter = string.Empty;
            writer.WriteStartObject();

            // For each code, writes an array holding one object that maps every matching row's
            // second column to its third.
            for (int codePos = 0; codePos <= codes.Count - 1; codePos++)
            {
                var codeValue = codes[codePos];
                writer.WritePropertyName(codeValue);
                writer.WriteStartArray();
                writer.WriteStartObject();
                // Builds a DataTable filter expression with single quotes doubled, so O'Neil
                // becomes `CODE = 'O''Neil'` and does not break Select. A null code is matched as
                // an empty string.
                filter = columnHeading1 + " = '" + (codeValue ?? string.Empty).Replace("'", "''") + "'";
                DataRow[] rows = dtable.Select(filter);

                if (rows.Length != 0)
                {
                    for (int r = 0; r <= rows.Length - 1; r++)
                    {
                        writer.WritePropertyName(rows[r].Field<string>(columnHeading2).ToString());
                        writer.WriteValue(rows[r].Field<string>(columnHeading3));
                    }
                }

                writer.WriteEndObject();
                writer.WriteEndArray();
            }

            writer.WriteEndObject();
        }

        /// <summary>
        /// Output goes to the caller's writer when one is passed, otherwise to a new writer over
        /// the local buffer. The returned string comes only from that local buffer, so it is empty
        /// whenever a writer is supplied. With subform set, the outer object start and the final
        /// Close are skipped, so the form is written as a property inside the caller's open object.
        /// </summary>
        public string CreateForm(string formHeader, string formDefinition, string formData, bool isRepeating, JsonTextWriter writer = null, string features = "", string role = "", bool subform = false, string strEmail = "", string configFile = "", string source = "", string fieldsToExtract = "")
        {
            Logger.Debug($"CreateFormBl CreateForm formHeader=|{formHeader}| formDefinition=|{formDefinition}| formData=|{formData}| features=|{features}|");
            string json = string.Empty;
            StringBuilder sb = new StringBuilder();
            StringWriter sw = new StringWriter(sb);

            if (writer == null)
            {
                writer = new JsonTextWriter(sw);
            }

            // A non-empty features argument replaces the definition's FEATURES element as the
            // source of _LIST and XML_LISTS entries.
            string featuresList;
            if (features == string.Empty)
            {
                featuresList = XmlReader.GetElementValue(formDefinition, "FEATURES");
            }
            else
            {
                featuresList = features;
            }

            string capFormat = XmlReader.GetElementValue(formDefinition, "CAPTURE_FORMAT");

            string currentFields = XmlReader.GetElementValue(formData, "FIELD_LIST");

            string includeLeavers = XmlReader.GetElementValue(formDefinition, "INCLUDE_LEAVERS");

            string allowEmployeeCreation = XmlReader.GetElementValue(formDefinition, "ALLOW_EMPLOYEE_CREATION").ToUpper();

            // Entity, form type, role and error are read from inside the CAPTURE_FORMAT text, not
            // from the top level of the definition.
            string formEntity = XmlReader.GetElementValue(capFormat, "ENTITY");

            string formType = XmlReader.GetElementValue(capFormat, "FORM_TYPE");

            string formRole = XmlReader.GetElementValue(capFormat, "FORM_ROLE");

            string serverError = XmlReader.GetElementValue(capFormat, "ERROR");

            string fieldsToReturnJson = SetFieldsToReturnJson(formDefinition);

            if (!subform)
            {
                writer.WriteStartObject();
            }
            // This text is written raw, followed by a comma, so it must already be valid JSON
            // property text that precedes the form header property.
            if (fieldsToReturnJson != String.Empty)
            {
                writer.WriteRaw(fieldsToReturnJson);
                writer.WriteRaw(",");
            }

            // The header becomes the property name that wraps the whole form; GetForm passes "Form
            // Definition".
            writer.WritePropertyName(formHeader);

            writer.WriteStartObject();

            writer.WritePropertyName("entity");
            writer.WriteValue(formEntity);

            writer.WritePropertyName("type");

            writer.WriteValue(isRepeating ? "repeating" : "standard");

            writer.WritePropertyName("mode");

            writer.WriteValue(GetFormModeFromType(formType));

            // STAGE_ID and its description are copied from the form data only when they are
            // non-empty.
            if (XmlReader.GetElementValue(formData, "STAGE_ID") != string.Empty)
            {
                writer.WritePropertyName("STAGE_ID");
                writer.WriteValue(XmlReader.GetElementValue(formData, "STAGE_ID"));
            }

            if (XmlReader.GetElementValue(formData, "STAGE_ID_DESCRIPTION") != string.Empty)
            {
                writer.WritePropertyName("STAGE_ID_DESCRIPTION");
                writer.WriteValue(XmlReader.GetElementValue(formData, "STAGE_ID_DESCRIPTION"));
            }

            writer.WritePropertyName("fields");

            writer.WriteStartObject();

            // Reads constants CONSTANT_00 to CONSTANT_99, with numbers padded to two digits (7
            // gives CONSTANT_07_NAME), and stops at the first missing name. Each constant is
            // written as a hidden field carrying its value.
            for (int constantNo = 0; constantNo <= 99; constantNo++)
            {
                string constantFieldName = XmlReader.GetElementValue(capFormat, "CONSTANT_" + constantNo.ToString().PadLeft(2, '0') + "_NAME");
                if (constantFieldName == string.Empty)
                {
                    break;
                }

                string constantValue = XmlReader.GetElementValue(capFormat, "CONSTANT_" + constantNo.ToString().PadLeft(2, '0') + "_VALUE");

                writer.WritePropertyName(constantFieldName);
                writer.WriteStartObject();

                writer.WritePropertyName("type");
                writer.WriteValue("hidden");

                // Only the first matching pair becomes a dependant. With both POST_SEQ_ID and
                // EMPHST_SEQ_ID in FIELD_LIST, an EMP_ID constant lists only POST_SEQ_ID, the
                // earlier one in table order.
                string jsonFieldList = XmlReader.GetElementValue(formDefinition, "FIELD_LIST");
                jsonFieldList = jsonFieldList + "," + constantFieldName;
                var fieldsToBePresent = GetFormLinkedFields(jsonFieldList);
                var field = fieldsToBePresent.Where(i => i.MasterField == constantFieldName).FirstOrDefault();

                if (field != null)
                {
                    writer.WritePropertyName("dependants");
                    writer.WriteStartArray();
                    writer.WriteValue(field.LinkedField);
                    writer.WriteEndArray();
                }

                writer.WritePropertyName("value");
                writer.WriteValue(constantValue);

                writer.WriteEndObject();
            }

            try
            {
                string featureString = XmlReader.GetElementValue(formDefinition, "FIELD_LIST");
                List<LinkedFields> fieldsToBePresent = GetFormLinkedFields(featureString);
                // Keeps one pair per linked field, so when SCALE_POINT is listed, the two pairs
                // from SAL_GRD_ID and GRADE_ID lead to a single dropdown request.
                List<LinkedFields> resultLinkedFields = fieldsToBePresent.GroupBy(f => f.LinkedField).Select(g => g.First()).ToList();

                string xmlLists = XmlReader.GetElementValue(featuresList, "XML_LISTS");

                int groupNo;

                // Groups run from GROUP_01 to GROUP_99 and stop at the first missing title after
                // group 1, so GROUP_01 is processed even without a title.
                for (groupNo = 1; groupNo <= 99; groupNo++)
                {
                    string groupTitle = "GROUP_" + groupNo.ToString().PadLeft(2, '0');
                    string groupSubTitle = XmlReader.GetElementValue(capFormat, groupTitle);

                    if (groupSubTitle == string.Empty && groupNo > 1)
                    {
                        break;
                    }

                    bool loopFinished = false;
                    bool firstFieldFound = false;
                    int fieldNo = 1;

                    // Fields are read from _FIELD_01 upward until the first missing name. For the
                    // PNLCAND entity, leading gaps are skipped, up to field 99, until a field is
                    // found; after that a gap ends the group. For example, if 01 and 02 are
                    // missing, 03 is present and 04 is missing, only 03 is written.
                    while (!loopFinished)
                    {
                        string labelPrefix = groupTitle + "_FIELD_" + fieldNo.ToString().PadLeft(2, '0');
                        string fieldName = XmlReader.GetElementValue(capFormat, labelPrefix + "_NAME");

                        if (fieldName == string.Empty)
                        {
                            if (formEntity.ToUpper() == "PNLCAND")
                            {
                                if (!firstFieldFound && fieldNo < 99)
                                {
                                    fieldNo = fieldNo + 1;
                                    continue;
                                }

                                loopFinished = true;
                                break;
                            }

                            loopFinished = true;
                            break;
                        }

                        firstFieldFound = true;

                        string fieldLabel = XmlReader.GetElementValue(capFormat, labelPrefix + "_LABEL");
                        string fieldType = XmlReader.GetElementValue(capFormat, labelPrefix + "_TYPE");
                        string fieldSize = XmlReader.GetElementValue(capFormat, labelPrefix + "_SIZE");
                        // Tooltip, clear-on-submit and default are keyed by field name, not by
                        // group and position, so one entry applies to the field wherever it
                        // appears.
                        string fieldTooltip = XmlReader.GetElementValue(capFormat, "TOOLTIP_" + fieldName);
                        string fieldClear = XmlReader.GetElementValue(capFormat, "CLEARONSUBMIT_" + fieldName);
                        string fieldUpdate = XmlReader.GetElementValue(capFormat, labelPrefix + "_UPDATE");
                        bool fieldMandatory = XmlReader.GetElementValue(capFormat, labelPrefix + "_MANDATORY") == "Y";
                        string fieldDefault = XmlReader.GetElementValue(capFormat, "DEFAULT_" + fieldName);
                        string list = XmlReader.GetElementValue(featuresList, fieldName + "_LIST");
                        // This is a substring test on the XML_LISTS text, so a field name
                        // contained inside another listed name also counts as listed.
                        bool includeString = xmlLists.Contains(fieldName);

                        // Types C and X, a features _LIST entry, or a mention in XML_LISTS all
                        // make the field a "list" with code/description options.
                        if (fieldType == "C" || fieldType == "X" || list != string.Empty || includeString)
                        {
                            writer.WritePropertyName(fieldName);
                            writer.WriteStartObject();
                            writer.WritePropertyName("caption");
                            writer.WriteValue(fieldLabel);

                            writer.WritePropertyName("type");
                            writer.WriteValue("list");

                            writer.WritePropertyName("length");
                            // The length defaults to 40. A non-numeric size makes Int32.Parse
                            // throw; the outer catch then logs it, and the method returns an empty
                            // string.
                            if (fieldSize == string.Empty)
                            {
                                writer.WriteValue(40);
                            }
                            else
                            {
                                writer.WriteValue(Int32.Parse(fieldSize));
                            }

                            writer.WritePropertyName("list");
                            writer.WriteStartArray();

                            string codeList = XmlReader.GetElementValue(featuresList, fieldName + "_LIST");
                            string codeFilter = XmlReader.GetElementValue(formDefinition, "FILTER_" + fieldName);

                            string[] codes;
                            if (codeList != string.Empty)
                            {
                                // Each entry is split on '=': "M=Male" gives code M and
                                // description Male, "M" alone gives an empty description, and text
                                // after a second '=' is dropped.
                                codes = XmlReader.CreateList(codeList, codeFilter);
                            }
                            else
                            {
                                // With no code list, one option with an empty code and empty
                                // description is still written.
                                codes = new[] { "" };
                            }
                            foreach (string code in codes)
                            {
                                string[] codeParts = code.Split('=');

                                writer.WriteStartObject();
                                writer.WritePropertyName("code");
                                writer.WriteValue(codeParts[0]);

                                writer.WritePropertyName("description");

                                if (codeParts.Count() > 1)
                                {
                                    writer.WriteValue(codeParts[1]);
                                }
                                else
                                {
                                    writer.WriteValue(string.Empty);
                                }

                                writer.WriteEndObject();
                            }

                            writer.WriteEndArray();
                        }

                        else
                        {
                            writer.WritePropertyName(fieldName);
                            writer.WriteStartObject();
                            writer.WritePropertyName("caption");
                            writer.WriteValue(fieldLabel);

                            writer.WritePropertyName("type");
                            writer.WriteValue(ConvertFieldType(fieldType, fieldName));

                            // Only S (default 40) and A (default 2000) get a length. Other
                            // non-list types are written without one.
                            if ((fieldType == "S"))
                            {
                                writer.WritePropertyName("length");
                                writer.WriteValue(fieldSize == string.Empty ? 40 : Int32.Parse(fieldSize));
                            }

                            if ((fieldType == "A"))
                            {
                                writer.WritePropertyName("length");
                                writer.WriteValue(fieldSize == string.Empty ? 2000 : Int32.Parse(fieldSize));
                            }

                            // A range is set only for the candidate entities. For every other
                            // entity both bounds stay zero, so no range property is written.
                            // CAN_DOB gets -75 to -10, START_DATE, TO_DATE and FROM_DATE get -60
                            // to 0, and any other date gets -99 to 99.
                            if ((fieldType == "D"))
                            {
                                int[] range = new int[2];

                                if (formEntity == "PNLCAND" || formEntity == "PNLCANQUA" || formEntity == "PNLCANPRV" || formEntity == "PNLCANREF")
                                {
                                    if (fieldName == "CAN_DOB")
                                    {
                                        range[0] = -75;
                                        range[1] = -10;
                                    }
                                    else if ((fieldName == "START_DATE" || fieldName == "TO_DATE"))
                                    {
                                        range[0] = -60;
                                        range[1] = 0;
                                    }
                                    else if ((fieldName == "FROM_DATE" || fieldName == "TO_DATE"))
                                    {
                                        range[0] = -60;
                                        range[1] = 0;
                                    }

                                    else
                                    {
                                        range[0] = -99;
                                        range[1] = 99;
                                    }
                                }
                                if (range[0] != 0 || range[1] != 0)
                                {
                                    writer.WritePropertyName("range");
                                    writer.WriteStartObject();
                                    writer.WritePropertyName("start");
                                    writer.WriteValue(range[0]);

                                    writer.WritePropertyName("end");
                                    writer.WriteValue(range[1]);

                                    writer.WriteEndObject();
                                }
                            }
                        }

                        // Update, mandatory and tooltip are written for list and non-list fields
                        // alike, even when empty.
                        writer.WritePropertyName("update");
                        writer.WriteValue(fieldUpdate);

                        writer.WritePropertyName("mandatory");
                        writer.WriteValue(fieldMandatory);

                        writer.WritePropertyName("tooltip");
                        writer.WriteValue(fieldTooltip);

                        // As with constants, only the first pair whose master is this field is
                        // listed as a dependant.
                        var field = fieldsToBePresent.Where(i => i.MasterField == fieldName).FirstOrDefault();

                        if (field != null)
                        {
                            writer.WritePropertyName("dependants");
                            writer.WriteStartArray();
                            writer.WriteValue(field.LinkedField);
                            writer.WriteEndArray();
                        }

                        // Non-repeating forms take the value from a same-named element of the form
                        // data, falling back to the DEFAULT_ entry. Repeating forms get only the
                        // default here, and their data goes to the values section below.
                        if (!isRepeating && XmlReader.GetElementValue(formData, fieldName) != string.Empty)
                        {
                            writer.WritePropertyName("value");
                            writer.WriteValue(XmlReader.GetElementValue(formData, fieldName));
                        }
                        else if (fieldDefault != string.Empty)
                        {
                            writer.WritePropertyName("value");
                            writer.WriteValue(fieldDefault);
                        }

                        // Closes this field's object before moving to the next field number.
                        writer.WriteEnd();
                        fieldNo = fieldNo + 1;
                    }
                }
                // Closes the "fields" object.
                writer.WriteEnd();

                if (isRepeating)
                {
                    var jsonToXmlConverter = new JsonToXmlConverter();
                    // The writer is passed by reference so the converter can append the values
                    // section from the form data to the same output.
                    jsonToXmlConverter.CreateValuesSection(ref writer, formData);
                }

                // Dropdowns are written to a separate writer and buffer, then inserted raw between
                // braces. Separating commas come from CreateExtendedList itself.
                if (fieldsToBePresent.Count > 0)
                {
                    StringBuilder sb2 = new StringBuilder();
                    StringWriter sw2 = new StringWriter(sb2);
                    var innerWriter = new JsonTextWriter(sw2);

                    foreach (var lf in resultLinkedFields)
                    {
                        var linkedField = lf.LinkedField;
                        string response = "";

                        // Each linked field maps to a request name; POST_SEQ_ID and EMPHST_SEQ_ID
                        // share ALL_EMPHST_CODES. A field with no mapping leaves the response
                        // empty and gets no dropdown.
                        if (linkedField == "ABSENT_ID")
                        {
                            response = GetLinkedData("ALL_ABSENT_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "SCALE_POINT")
                        {
                            response = GetLinkedData("ALL_SCALE_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "LINK_SEQ_ID")
                        {
                            response = GetLinkedData("ALL_TOIL_CAT_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "CODE_ID")
                        {
                            response = GetLinkedData("ALL_EMPHST_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "POST_SEQ_ID")
                        {
                            response = GetLinkedData("ALL_EMPHST_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "EMPHST_SEQ_ID")
                        {
                            response = GetLinkedData("ALL_EMPHST_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (linkedField == "SUBJECT_ID")
                        {
                            response = GetLinkedData("ALL_PAYMIX_CODES", strEmail, configFile, role, source, fieldsToExtract);
                        }

                        if (response.Length > 0)
                        {
                            // The buffer's current text tells CreateExtendedList whether a comma
                            // is needed before this entry.
                            string xmlData = XmlReader.GetElement(response, "XML_DATA");
                            CreateExtendedList(innerWriter, xmlData, linkedField, sb2.ToString());
                        }
                    }

                    writer.WritePropertyName("dropdowns");
                    writer.WriteStartObject();
                    writer.WriteRaw(sb2.ToString());
                    writer.WriteEndObject();
                }

                string sQueryRef = XmlReader.GetQueryReference(formDefinition);
                // The query reference is added only when the definition yields a non-empty one.
                if (sQueryRef != string.Empty)
                {
                    writer.WritePropertyName("QUERYREFERENCE");
                    writer.WriteValue(sQueryRef);
                }

                string asKnownAs = XmlReader.GetElementValue(formDefinition, "AS_KNOWNAS");
                // AS_KNOWNAS is written only for role AS, compared without regard to case, and is
                // written even when its value is empty.
                if (role.ToUpper() == "AS")
                {
                    writer.WritePropertyName("AS_KNOWNAS");
                    writer.WriteValue(asKnownAs);
                }

                if (!string.IsNullOrEmpty(serverError))
                {
                    writer.WritePropertyName("ERROR");
                    writer.WriteValue(serverError);
                }
                // Closes the form header object. For a top-level form, Close then ends the outer
                // object and completes the buffer before it is read.
                writer.WriteEnd();
                if (!subform)
                {
                    writer.Close();
                }
                json = sb.ToString();
            }
            catch (Exception ex)
            {
                Logger.Debug("Create Form ERROR " + ex.Message);

            }
            Logger.Debug("Create Form return:" + json);
            return json;
        }

        /// <summary>
        /// Copies the definition and blanks its FEATURES and CAPTURE_FORMAT sections. The remaining
        /// elements, such as STAGE_ID or same-named field values, then act as the form's data.
        /// </summary>
        public string GetData(string formDef)
        {
            string formData = formDef;
            XmlWriter.AddOrReplaceTag("FEATURES", string.Empty, ref formData);
            XmlWriter.AddOrReplaceTag("CAPTURE_FORMAT", string.Empty, ref formData);

            return formData;
        }

        public string GetForm(string xmlData)
        {
            Logger.Debug("ENTERED: Form BL");

            string jsonResponse = string.Empty;

            string strEmail;
            // An invalid key returns an empty string. On success, the email from the check is used
            // as strEmail in every linked-data request.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out strEmail))
            {
                string formDef = GetFormDefinitionBl.GetFormDefinition(xmlData, strEmail, false);

                string formData = GetData(formDef);

                bool isRepeating = false;
                string features = string.Empty;
                JsonTextWriter writer = null;

                string role = XmlReader.GetElementValue(formDef, "FORM_ROLE");

                string configFile = XmlReader.GetElementValue(xmlData, "CONFIG_FILE");
                string source = XmlReader.GetElementValue(xmlData, "SOURCE");
                string fieldsToExtract = XmlReader.GetFieldsToExtract(xmlData);

                // Passing a null writer and subform false makes CreateForm build and return a
                // complete top-level JSON object.
                string jsonString = CreateForm("Form Definition", formDef, formData, isRepeating, writer, features, role, false, strEmail, configFile, source, fieldsToExtract);

                jsonResponse = jsonString;
            }

            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: Form BL");

            return jsonResponse;
        }

        /// <summary>
        /// Adds CONFIG_FILE, ROLE, SOURCE and FIELDSTOEXTRACT tags only when each value is
        /// non-empty, then wraps them with the standard tags for the request name and email. The
        /// request goes through ComWrapper, and the response is checked by ErrorHandler before it
        /// is returned. An exception raised there leaves this method, and in CreateForm it ends in
        /// that method's catch.
        /// </summary>
        public string GetLinkedData(string requestName, string strEmail, string configFile, string role, string source, string fieldsToExtract)
        {
            Logger.Debug("ENTERED: " + requestName);

            string request = string.Empty;
            string fields = string.Empty;
            string request_response = string.Empty;
            if (!string.IsNullOrEmpty(configFile))
            {
                fields += XmlWriter.CreateTag("CONFIG_FILE", configFile);
            }

            if (!string.IsNullOrEmpty(role))
            {
                fields += XmlWriter.CreateTag("ROLE", role);
            }
            if (!string.IsNullOrEmpty(source))
            {
                fields += XmlWriter.CreateTag("SOURCE", source);
            }
            if (!string.IsNullOrEmpty(fieldsToExtract))
            {
                fields += XmlWriter.CreateTag("FIELDSTOEXTRACT", fieldsToExtract);
            }

            XmlBuilder.AddStandardTags(fields, requestName, strEmail, ref request);

            Logger.Debug("Request: " + request);

            request_response = ComWrapper.StandardRequest(request, "", false);
            ErrorHandler.ThrowExceptionIfError(request_response);

            Logger.Debug("Exit: " + requestName);

            return request_response;
        }
    }
}
