/*
 * Turns a vacancy application posted as JSON into an XML request and submits it through the COM
 * wrapper's external interface. ApplyForVacancy first checks the portal switch, and only then
 * calls CreateXmlRequest. CreateXmlRequest writes the header tags and normalises the repeating
 * sections to arrays. It then walks the JSON tokens, sending each property name to a tag writer,
 * to CreateRepeatingSection or to the personal-details buffer. Personal details are gathered
 * separately and appended after every other section, so where they sit in the JSON does not change
 * where they land in the XML.
 */
using System;
using System.Linq;
using System.Text;
using log4net;
using RecAndPortWs;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Constants;
using Newtonsoft.Json;
using System.IO;

namespace RecAndPortWs.Business
{
    public class ApplyForVacancyBl : BaseBl, IApplyForVacancyBl
    {
        /// <summary>
        /// Converter used by CreateRepeatingSection and CreateXmlRequest; the parameterless
        /// constructor creates its own, the other receives it alongside the base class
        /// collaborators.
        /// </summary>
        public readonly IJsonToXmlConverter JsonToXmlConverter;

        public ApplyForVacancyBl()
        {
            this.JsonToXmlConverter = new JsonToXmlConverter();
        }

        public ApplyForVacancyBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, 
                IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, 
                IJsJsonWriter jsonWriter, IJsonToXmlConverter jsonToXmlConverter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
            this.JsonToXmlConverter = jsonToXmlConverter;
        }

        /// <summary>
        /// Wraps the converter's output for the section at the reader's current position as
        /// &lt;tagName&gt;&lt;items&gt;…&lt;/items&gt;&lt;/tagName&gt;, ending with a line break;
        /// for example, Referees becomes
        /// &lt;REFEREES_DATA&gt;&lt;items&gt;…&lt;/items&gt;&lt;/REFEREES_DATA&gt;.
        /// </summary>
        public void CreateRepeatingSection(String tagName, JsonTextReader reader, StringBuilder sb)
        {
            sb.Append(this.XmlWriter.CreateOpeningTag(tagName));
            sb.Append(this.XmlWriter.CreateOpeningTag("items"));

            this.JsonToXmlConverter.ConvertRepeatingSectionToDrarovikXML(reader, sb);
            
            sb.Append(this.XmlWriter.CreateClosingTag("items"));
            sb.AppendLine(this.XmlWriter.CreateClosingTag(tagName));
        }


        public String CreateXmlRequest(string vacancy_id, string configFile, string jsonData)
        {
            StringBuilder sbXml = new StringBuilder();
            StringBuilder sbPD = new StringBuilder();


            // Build Outer Header
            sbXml.Append(this.XmlWriter.CreateTag("REQUEST", "APPLY_FOR_VACANCY"));
            sbXml.Append(this.XmlWriter.CreateTag("CONFIG_FILE", configFile));
            sbXml.Append(this.XmlWriter.CreateTag("VACANCY_ID",vacancy_id));

            // 'Enforce array wrappers' in the Json. Applicable to Education, Employment History, Referees and Documents fields
            string[] repeatingTags = new String[] {"\"Education\"", "\"Employment History\"", "\"Referees\"", "\"documents\""};
            // The section names are passed with their surrounding quotes, as they are spelled in
            // the raw JSON text, and the same four names are handled as repeating sections below.
            jsonData = this.JsonToXmlConverter.EnforceArrayWrappers(jsonData, repeatingTags);


            using (JsonTextReader reader = new JsonTextReader(new StringReader(jsonData)))
            {
                // Steps through every token, but only property names act, and each case advances
                // the reader over what it consumes; the loop ends once Read passes the last token
                // and TokenType is None again.
                do
                {
                    reader.Read();
                    if (reader.TokenType == JsonToken.PropertyName)
                    {
                        switch ((reader.Value).ToString())
                        {
                            // Only the value 1 emits SAVE_DETAILS Y; any other value writes
                            // nothing.
                            case "save details":
                                reader.Read();
                                if (reader.Value.ToString() == "1")
                                    sbXml.Append(this.XmlWriter.CreateTag("SAVE_DETAILS", "Y"));
                                break;
                            case "action":
                                reader.Read();
                                sbXml.Append(this.XmlWriter.CreateTag("ACTION", reader.Value.ToString()));
                                break;
                            // Personal details go into sbPD rather than sbXml so they can be
                            // wrapped once after the loop.
                            case "Personal Details":
                                this.JsonToXmlConverter.ConvertStandardSectionToDrarovikXML(reader, sbPD);
                                break;
                            case "Education":
                                CreateRepeatingSection("EDUCATION_DATA", reader, sbXml);
                                break;
                            case "Employment History":
                                CreateRepeatingSection("EMP_HIST_DATA", reader, sbXml);
                                break;
                            case "Referees":
                                CreateRepeatingSection("REFEREES_DATA", reader, sbXml);
                                break;
                            case "documents":
                                CreateRepeatingSection("DOCUMENTS", reader, sbXml);
                                break;
                            // Any other named property is also treated as a personal detail and
                            // collected in sbPD.
                            default:
                                // Only if there is a property which is not blank
                                if (reader.Value.ToString() != string.Empty)
                                {
                                    this.JsonToXmlConverter.ConvertStandardSectionToDrarovikXML(reader, sbPD);
                                };
                                break;
                        }
                    }
                }
                while (reader.TokenType != JsonToken.None);
            }

            // The wrapper is written only when some personal detail was converted, so a request
            // without any has no empty PERSONAL_DETAILS_DATA element.
            if (sbPD.Length > 0)
            {
                sbXml.Append(this.XmlWriter.CreateOpeningTag("PERSONAL_DETAILS_DATA"));
                sbXml.Append(sbPD.ToString());
                sbXml.AppendLine(this.XmlWriter.CreateClosingTag("PERSONAL_DETAILS_DATA"));
            }

            return sbXml.ToString();
        }

        /// <summary>
        /// Returns early without sending anything when the portal is disabled; otherwise builds the
        /// request, sends it and hands the XML result to the error handler, returning nothing to
        /// the caller.
        /// </summary>
        public void ApplyForVacancy(string vacancy_id, string configFile, string jsonData)
        {
            Logger.Debug("ENTERED: ApplyForVacancy BL");



            if (!AccessHelper.IsPortalEnabled())
            {
                Logger.Debug("Portal is not enabled, exitting ApplyForVacancy.");
                return;
            }

            String xmlRequest = this.CreateXmlRequest(vacancy_id, configFile, jsonData);
            String xmlResult= this.ComWrapper.StandardRequest(xmlRequest, Constants.DrarovikWs.EXTERNAL_INTERFACE);
            this.ErrorHandler.ThrowExceptionIfError(xmlResult);

            Logger.Debug("EXIT: ApplyForVacancy BL");
        }
    }
}
