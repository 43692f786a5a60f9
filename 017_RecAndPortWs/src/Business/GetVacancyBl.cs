/*
 * Fetches a vacancy for the portal and returns it as JSON, unless the portal is disabled.
 * GetVacancy builds a GET_VACANCY request with CreateXmlRequest, sends it through ComWrapper and
 * rejects error responses before CreateJsonResponse takes over. CreateJsonResponse takes the
 * summary and details form definitions, the record data, the master feature lists and any
 * documents from the response. It then calls SetVacancyData once per form, and the form definition
 * decides which fields of the record are written and under which labels. All JSON goes into one
 * shared JsonTextWriter, so the order of the calls is the order of the output.
 */
using System;
using System.Collections;
using System.IO;
using System.Text;
using Newtonsoft.Json;
using log4net;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    public class GetVacancyBl: BaseBl, IGetVacancyBl
    {
        public GetVacancyBl()
        {
        }

        public GetVacancyBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ,
                            IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        /// <summary>
        /// Only the vacancy id, config file and document flag vary; ACTIVITY is always PNLVACANT.
        /// </summary>
        public string CreateXmlRequest(string vacancy_id, string configFile, string includeDocData)
        {
            var xmlRequest = string.Empty;

            XmlWriter.AddRequestTag("GET_VACANCY", ref xmlRequest);
            // An empty or null config file leaves the CONFIG_FILE tag out entirely instead of
            // sending it empty.
            if (!string.IsNullOrEmpty(configFile))
                XmlWriter.AddOrReplaceTag("CONFIG_FILE", configFile, ref xmlRequest);
            XmlWriter.AddOrReplaceTag("ACTIVITY", "PNLVACANT", ref xmlRequest);
            XmlWriter.AddOrReplaceTag("CODE_ID", vacancy_id, ref xmlRequest);
            XmlWriter.AddOrReplaceTag("INCLUDE_DOC_DATA", includeDocData, ref xmlRequest);

            return xmlRequest;
        }

        /// <summary>
        /// Writes properties into an object the caller has already opened on the writer, so it must
        /// be called between WriteStartObject and WriteEndObject. It walks the form definition
        /// group by group (GROUP_01, GROUP_02, ...) and field by field within each group, writing
        /// each field's label with its value from vacancyData.
        /// </summary>
        public void SetVacancyData(JsonTextWriter writer, string formDefinition, string vacancyData, string masterFeaturesList = "", string jobDescription = "")
        {
            if (!AccessHelper.IsPortalEnabled())
            {
                Logger.Debug("Portal is not enabled, exitting SetVacancyData.");
                return;
            }
            // The check is against the exact empty string, so a form that is missing from the
            // response adds nothing to the caller's object.
            if (formDefinition == string.Empty)
            {
                return;
            }

            var constants = new Hashtable();
            var defaults = new Hashtable();

            var entity = XmlReader.GetElementValue(formDefinition, "ENTITY");

            // This exception is thrown outside the per-group try block, so it leaves the method;
            // CreateJsonResponse catches it.
            if (entity == string.Empty)
                throw new Exception("The form was not found. Ensure that you have entered the correct form reference.");

            // The job description, when given, is always the first property, ahead of every group.
            if (jobDescription != string.Empty)
            {
                JsonWriter.WriteJsonProperty(writer, "Job Description", jobDescription, false);
            }

            var allowSectionData = "";

            //Loop through sections (GROUP_01, GROUP_02...)
            for (var i = 1; i <= 99; i++)
            {
                // The index is padded to two digits, so i = 3 gives GROUP_03 and fields such as
                // GROUP_03_FIELD_01.
                var sectionName = "GROUP_" + i.ToString().PadLeft(2, '0');
                var elementName = XmlReader.GetElementValue(formDefinition, sectionName);
                // This return ends the whole method, not only the group loop. A missing GROUP_01
                // is still scanned for fields; the first missing group after it stops everything,
                // so GROUP_04 is never read if GROUP_03 is absent.
                if (elementName == string.Empty && i > 1)
                {
                    return;
                }

                //Loops to get all features in GROUP fields
                for (var j = 1; j <= 99; j++)
                {
                    var fieldName = sectionName + "_FIELD_" + j.ToString().PadLeft(2, '0');

                    var field = XmlReader.GetElementValue(formDefinition, fieldName + "_NAME");
                    if (field == string.Empty)
                        break;

                    var type = XmlReader.GetElementValue(formDefinition, fieldName + "_TYPE");
                    if (type != "HEADER")
                        allowSectionData += field + ",";
                }
                if (allowSectionData.Length > 1)
                    allowSectionData = allowSectionData.Substring(0, allowSectionData.Length - 1); //remove trailing comma at the end

                //Loop through constant values...
                for (var k = 0; k <= 99; k++)
                {
                    // Constant numbering starts at CONSTANT_00, while groups and fields start at
                    // 01. The same constants are read again for every group.
                    var constantName = XmlReader.GetElementValue(formDefinition, "CONSTANT_" + (k.ToString().PadLeft(2, '0')) + "_NAME");
                    //Keep going until we run out of constants
                    if (constantName == string.Empty)
                        break;
                    var constantValue = XmlReader.GetElementValue(formDefinition, "CONSTANT_" + (k.ToString().PadLeft(2, '0')) + "_VALUE");
                    constants[constantName] = constantValue;
                }

                //Loop through actual data fields and add to the json...
                try
                {
                    // The loop covers only the group taken by the outer loop.
                    for (var l = i; l <= i; l++)
                    {
                        // Because l only takes the value i, this names the same group as the outer
                        // loop.
                        var actualSectionName = "GROUP_" + (l.ToString().PadLeft(2, '0'));

                        //Loops to get all features in GROUP fields
                        for (var x = 1; x <= 99; x++)
                        {
                            var actualFieldName = actualSectionName + "_FIELD_" + x.ToString().PadLeft(2, '0');
                            var fieldName = XmlReader.GetElementValue(formDefinition, actualFieldName + "_NAME");
                            if (fieldName == string.Empty)
                                break;

                            var fieldLabel = XmlReader.GetElementValue(formDefinition, actualFieldName + "_LABEL");
                            var fieldType = XmlReader.GetElementValue(formDefinition, actualFieldName + "_TYPE");
                            // A header writes a property literally named HEADER with the label as
                            // its value, or nothing when the label is empty, and is then skipped
                            // as a data field.
                            if (fieldType == "HEADER")
                            {
                                if (fieldLabel != string.Empty)
                                {
                                    JsonWriter.WriteJsonProperty(writer, fieldType, fieldLabel, false);
                                }
                                continue;
                            }

                            var fieldSize = XmlReader.GetElementValue(formDefinition, actualFieldName + "_SIZE");

                            var clearOnSubmit = XmlReader.GetElementValue(formDefinition, "CLEARONSUBMIT_" + fieldName);
                            var update = XmlReader.GetElementValue(formDefinition, actualFieldName + "_UPDATE");
                            var mandatory = XmlReader.GetElementValue(formDefinition, actualFieldName + "_MANDATORY") == "Y";

                            var defaultValue = XmlReader.GetElementValue(formDefinition, "DEFAULT_" + fieldName);
                            if (defaultValue != string.Empty)
                            {
                                // Hashtable.Add throws on a duplicate key. A field name that has a
                                // default and appears in two groups of one form therefore raises
                                // an exception, which the catch below logs, and the rest of that
                                // group is not written.
                                defaults.Add(fieldName, defaultValue);
                            }

                            // A field is treated as a coded list when its type is C or X, or when
                            // the master features have a <field>_LIST entry for it. Its label is
                            // written first, and the value follows through WriteJsonPropertyValue.
                            if (fieldType == "C" || fieldType == "X" || XmlReader.GetElementValue(masterFeaturesList, (fieldName + "_LIST")) != string.Empty)
                            {
                                JsonWriter.WriteJsonProperty(writer, fieldLabel, "", false);
                                var value = XmlReader.GetElementValue(vacancyData, fieldName);
                                // The list is code=description pairs joined by ';'. For example,
                                // "F=Full time;P=Part time" with a stored value of P writes "Part
                                // time".
                                var values = XmlReader.GetElementValue(masterFeaturesList, (fieldName + "_LIST")).Split(new[] { ';' });
                                var noMatch = true;

                                foreach (var valuePair in values)
                                {
                                    var pair = valuePair.Split(new[] { '=' });
                                    if (pair[0] == value)
                                    {
                                        JsonWriter.WriteJsonPropertyValue(writer, pair[1]);
                                        noMatch = false;
                                        break;
                                    }
                                }
                                // When no code matches, an empty string is written, so the label
                                // written above still gets a value.
                                if (noMatch)
                                {
                                    JsonWriter.WriteJsonPropertyValue(writer, string.Empty);
                                }
                            }
                            else
                            {
                                // Any other field writes its raw value from the record data.
                                JsonWriter.WriteJsonProperty(writer, fieldLabel, XmlReader.GetElementValue(vacancyData, fieldName), true);
                            }
                        }
                    }
                }
                catch (Exception e)
                {
                    // A failure in one group is logged at debug level only. Properties already
                    // written for that group stay in the output, and the loop carries on with the
                    // next group.
                    Logger.Debug("ERROR Set Vacancy Data:" + e.Message);
                }
            }
        }
        
        /// <summary>
        /// Produces {"summary":{...},"details":{...}}, adding documents when the response has any.
        /// The summary object comes from the summary form's CAPTURE_FORMAT, the details object from
        /// the details form, and both read the same RECORD_DATA and MASTER_FEATURES.
        /// </summary>
        public string CreateJsonResponse(string xmlResponse, string vacancy_id, string includeDocData)
        {
            var jsonResponse = string.Empty;

            var masterFeaturesList = XmlReader.GetElementValue(xmlResponse, "MASTER_FEATURES");

            string summary = string.Empty;
            string summaryFormDef = XmlReader.GetElementValue(xmlResponse, "SUMMARY_FORM_DEF");
            // Without a summary form definition, summary stays empty and SetVacancyData returns at
            // once, leaving "summary" as an empty object.
            if (summaryFormDef != string.Empty)
            {
                summary = XmlReader.GetElementValue(summaryFormDef, "CAPTURE_FORMAT");
            }

            string details = string.Empty;
            string detailsFormDef = XmlReader.GetElementValue(xmlResponse, "DETAILS_FORM_DEF");
            if (detailsFormDef != string.Empty)
            {
                details = XmlReader.GetElementValue(detailsFormDef, "CAPTURE_FORMAT");
            }

            var vacancyData = XmlReader.GetElementValue(xmlResponse, "RECORD_DATA");
            var jobDescription = XmlReader.GetElementValue(xmlResponse, "JOB_DESCRIPTION");
            var documents = XmlReader.GetElementValue(xmlResponse, "DOCUMENTS");

            var stringBuilder = new StringBuilder();
            var stringWriter = new StringWriter(stringBuilder);
            try
            {
                using (var writer = new JsonTextWriter(stringWriter))
                {
                    writer.WriteStartObject();
                    JsonWriter.WriteJsonProperty(writer, "summary", "", false);
                    writer.WriteStartObject();

                    SetVacancyData(writer, summary, vacancyData, masterFeaturesList);

                    writer.WriteEndObject();
                    JsonWriter.WriteJsonProperty(writer, "details", "", false);
                    writer.WriteStartObject();

                    // Only the details object receives the job description.
                    SetVacancyData(writer, details, vacancyData, masterFeaturesList, jobDescription);
                    writer.WriteEndObject();

                    if (documents != string.Empty)
                    {
                        // Only an exact "Y" asks for document data to be written along with the
                        // attachment entries.
                        JsonWriter.GetDocuments(writer, documents, (includeDocData == "Y"), "attachments/attachment");
                    }
                    writer.WriteEndObject();

                    jsonResponse = stringBuilder.ToString();
                }
            }
            catch (Exception ex)
            {
                // Any exception that reaches here, such as a missing ENTITY, makes the method
                // return an empty string. jsonResponse is only assigned after the whole object has
                // been written.
                Logger.Error("GetVacancyBl CreateJsonResponse: " + ex.Message);
            }

            return jsonResponse;
        }
        
        /// <summary>
        /// A disabled portal returns an empty string before any COM call is made. Otherwise, an
        /// error in the COM response is thrown before any JSON is built.
        /// </summary>
        public string GetVacancy(string vacancy_id, string configFile, string includeDocData)
        {
            Logger.Debug("ENTERED: GetVacancy BL");
            if (!AccessHelper.IsPortalEnabled())
            {
                Logger.Debug("Portal is not enabled, exitting GetVacancy.");
                return "";
            }
            var xmlRequest = CreateXmlRequest(vacancy_id, configFile, includeDocData);
            // This request is sent under the ExternalInterface name and is not flagged as
            // sensitive for logging.
            var xmlResponse = ComWrapper.StandardRequest(xmlRequest, "ExternalInterface", false);
            ErrorHandler.ThrowExceptionIfError(xmlResponse);

            var jsonResponse = CreateJsonResponse(xmlResponse, vacancy_id, includeDocData);

            Logger.Debug("EXIT: GetVacancy BL");
            return jsonResponse;
        }
    }
}
