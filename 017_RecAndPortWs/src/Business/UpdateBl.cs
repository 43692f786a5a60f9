using System;
using System.IO;
using System.ServiceModel.Web;
using System.Text;
using Newtonsoft.Json;
using RecAndPortWs.Constants;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using RecAndPortWs.Models;

namespace RecAndPortWs.Business
{
    /// <summary>
    ///     Core UPDATE business logic
    /// </summary>
    public class UpdateBl:BaseBl,IUpdateBl
    {
        public UpdateBl()
            : base()
        {
        }
        public UpdateBl(
            log4net.ILog logger,
            IXmlBuilder xmlBuilder,
            IXmlReader xmlReader,
            IXmlWriter xmlWriter,
            IAuthenticationBl authenticationBusServ,
            IErrorHandler errorHandler,
            IComWrapper comWrapper,IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ,
                errorHandler)
        {
        }

        /// <summary>
        ///     Creates the request to be passed to the UpdateServer
        /// </summary>
        /// <param name="xmlDocument"></param>
        /// <param name="emailAddress"></param>
        /// <returns></returns>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            var formRequest = string.Empty;
            XmlBuilder.AddStandardTags(xmlDocument, Request.UPDATES, emailAddress, ref formRequest);

            //-- get the form reference
            var formReference = XmlReader.GetFormReference(xmlDocument);
            XmlWriter.AddOrReplaceTag("FORM_REF", formReference, ref formRequest);

            //-- get the option from the request
            var option = XmlReader.GetElementValue(xmlDocument, "OPTION");
            XmlWriter.AddOrReplaceTag("OPTION", option, ref formRequest);

            //-- get the activity
            var activity = XmlReader.GetElementValue(xmlDocument, "ACTIVITY");
            XmlWriter.AddOrReplaceTag("ACTIVITY", activity, ref formRequest);

            //-- get the flag that says if employee ids can be created
            var allowEmployeeCreation = XmlReader.GetElementValue(xmlDocument, "ALLOW_EMPLOYEE_CREATION");
            XmlWriter.AddOrReplaceTag("ALLOW_EMPLOYEE_CREATION", allowEmployeeCreation, ref formRequest);

            //-- get the document name
            var docName = XmlReader.GetElementValue(xmlDocument, "DOCUMENT_NAME");
            XmlWriter.AddOrReplaceTag("DOCUMENT_NAME", docName, ref formRequest);

            //-- get the payroll bureau
            var payrollBureau = XmlReader.GetElementValue(xmlDocument, "PAYROLL_BUREAU");
            XmlWriter.AddOrReplaceTag("PAYROLL_BUREAU", payrollBureau, ref formRequest);

            //-- get the SEQ_ID
            var seqId = XmlReader.GetElementValue(xmlDocument, "SEQ_ID");
            if (seqId == null) seqId = "";
            var actionMode = seqId.Length > 0 ? "A" : "I";

            #region EmployeeID business logic verification

            //-- BUSINESS LOGIC VERIFICATION:

            //-- for employee master records the mode is always amend,
            //-- unless the request allows employee ids to be created
            try
            {
                //--parse out the entity
                var fmComponent = XmlReader.GetElementValue(xmlDocument, "CAPTURE_FORMAT");
                var entity = XmlReader.GetElementValue(fmComponent, "ENTITY");

                //-- get the flag that says if employee ids can be created
                var allowEmployeeCreationCheck =
                    XmlReader.GetElementValue(xmlDocument, "ALLOW_EMPLOYEE_CREATION").ToUpper();

                if (!(activity != "PNLEMPMST" && entity != "PNLEMPMST" && entity != "PNLEMPA75") ||
                    entity == "PNLEMPSAL")
                {
                    actionMode = "A"; //-- always set this

                    if (allowEmployeeCreationCheck.StartsWith("Y")) actionMode = "I";
                }
            }
            catch (Exception ex)
            {
                Logger.Debug("ALLOW_EMPLOYEE_CREATION check. " + ex.Message);
            }

            //-- set the mode in the request
            XmlWriter.AddOrReplaceTag("MODE", actionMode, ref formRequest);
            if (actionMode == "I") seqId = Value.IGNORE;
            XmlWriter.AddOrReplaceTag("SEQ_ID", seqId, ref formRequest);
            XmlWriter.AddOrReplaceTag("CODE_ID", seqId.Replace(Value.IGNORE, ""), ref formRequest);

            //-- get the employee id
            var empId = XmlReader.GetElementValue(xmlDocument, "EMP_ID");
            XmlWriter.AddOrReplaceTag("EMP_ID", empId, ref formRequest);

            #endregion

            //-- get the form
            var formData = XmlReader.GetElementValue(xmlDocument, "FORM");
            XmlWriter.AddOrReplaceTag("RECORD_DATA_ITEMS", formData, ref formRequest);

            // handle fields to extract requests.
            var fieldstoextract = XmlReader.GetElementValue(xmlDocument, "FIELDSTOEXTRACT");
            XmlWriter.AddExistingTag(fieldstoextract, ref formRequest);

            // handle popup on error requests.
            var popuponerror = XmlReader.GetElementValue(xmlDocument, "POPUP_ON_ERROR");
            XmlWriter.AddExistingTag(popuponerror, ref formRequest);

            return formRequest;
        }

        /// <summary>
        ///     Reads the XML returned from UpdateServer and forms the JSON response to the UPDATE
        /// </summary>
        /// <param name="xmlResponse"></param>
        /// <returns></returns>
        public string CreateJsonResponse(string xmlResponse)
        {
            var sb = new StringBuilder();
            var sw = new StringWriter(sb);
            var jsonWriter = new JsonTextWriter(sw);

            //-- get the return data returned from iTrent
            var seqId = XmlReader.GetElementValue(xmlResponse, "SEQ_ID");
            var formRef = XmlReader.GetElementValue(xmlResponse, "FORM_REF");
            var error = XmlReader.GetElementValue(xmlResponse, "ERROR");
            var userMessages = XmlReader.GetElementValue(xmlResponse, "USER_MESSAGES");
            var fieldsToExtractJson = SetFieldsToReturnJson(xmlResponse);


            jsonWriter.WriteStartObject();
            //-- If the OPTION=GET_ATTACHMENTS then ATTACHMENTS contains a list of records that are themselves a 
            //-- mini xml string like :-
            // <attachments>
            // <attachment attachment_location="" last_modified_date="" attachment_name="" attachment_notes=""/>
            // </attachments>
            //-- This needs to be wrapped within a <ATTACHMENTS> node 
            //-- so it can be parsed into the list of attachments the user requires.
            //-- GetDocuments wraps the xml within the ATTACHMENT node
            var option = XmlReader.GetElementValue(xmlResponse, "OPTION");
            if (option == FormReference.GET_ATTACHMENTS)
            {
                var docList = XmlReader.GetElementValue(xmlResponse, "ATTACHMENTS");
                if (docList != string.Empty)
                {
                    var docsOutsideAttachmentsNode = true;
                    JsonWriter.GetDocuments(jsonWriter, docList, docsOutsideAttachmentsNode, XmlPath.PATH2);
                }
            }
            else
            {
                if (fieldsToExtractJson != string.Empty)
                {
                    jsonWriter.WriteRaw(fieldsToExtractJson);
                    jsonWriter.WriteRaw(",");
                }

                jsonWriter.WritePropertyName("SEQ_ID");
                jsonWriter.WriteValue(seqId);

                jsonWriter.WritePropertyName("FORM_REF");
                jsonWriter.WriteValue(formRef);

                if (!string.IsNullOrEmpty(error))
                {
                    jsonWriter.WritePropertyName("ERROR");
                    jsonWriter.WriteValue(error);
                }
            }

            //Attempt ot find any potential duplicate records (based on the passed in importantfields)
            var performDuplicateEmployeeCheck =
                XmlReader.GetElementValue(xmlResponse, "PERFORM_DUPLICATE_EMPLOYEE_CHECK");
            var duplicateEmployeesXml = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
            var duplicateEmployeesJson =
                JsonWriter.ConvertADOXMLToJSON(string.Empty, string.Empty, string.Empty, duplicateEmployeesXml,
                    string.Empty);

            if (performDuplicateEmployeeCheck.ToUpper() == Value.YES)
            {
                jsonWriter.WritePropertyName("POTENTIAL_DUPS");
                jsonWriter.WriteValue(duplicateEmployeesJson);
            }

            if (userMessages != string.Empty)
            {
                JsonWriter.WriteUserMessages(ref jsonWriter, XmlReader.GetUserMessages(xmlResponse));
            }

            jsonWriter.WriteEndObject();

            return sb.ToString();
        }

        public string Update(string xmlData)
        {
            Logger.Debug("ENTERED: Update BL");
            string xmlResponse;
            var jsonResponse = string.Empty;
            var email = XmlReader.GetElementValue(xmlData, "EMAIL");
            var password = XmlReader.GetElementValue(xmlData, "PASSWORD");
            var okToContinue = false;
            var userEmail = "";
            var ExtendedUpdateEnabled = false;
            var config = System.Configuration.ConfigurationManager.AppSettings["ExtendedUpdate"];
            if (!string.IsNullOrEmpty(config))
            {
#pragma warning disable S2589 // Boolean expressions should not be gratuitous
                ExtendedUpdateEnabled = config.ToLower().Substring(0, 1) == "y" ||
                                        config.ToLower().Substring(0, 1) == "t";
#pragma warning restore S2589 // Boolean expressions should not be gratuitous
            }
            Logger.Debug("ExtendedUpdate enabled: " + (ExtendedUpdateEnabled ? "Yes" : "no"));
            if (ExtendedUpdateEnabled && !string.IsNullOrEmpty(email) && !string.IsNullOrEmpty(password))
            {
                Logger.Debug("Verify user first");
                IVerifyUserBl verifyUserBl = new VerifyUserBl();
                var response = verifyUserBl.VerifyUser(xmlData);
                if (response.Contains("\"Verified\":\"YES\""))
                {
                    Logger.Debug("Verified.");
                    okToContinue = true;
                    userEmail = email;
                }
                else
                {
                    Logger.Debug("Could not verify username and password provided.");
                }
            }
            else
            {
                if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string keyEmail))
                {
                    okToContinue = true;
                    userEmail = keyEmail;
                }
            }
            if (okToContinue)
            {
                Logger.Debug("Generating UPDATE request");
                var xmlRequest = CreateXmlRequest(xmlData, userEmail);
                xmlResponse = ComWrapper.StandardRequest(xmlRequest, "");
                jsonResponse = CreateJsonResponse(xmlResponse);
            }
            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: Update BL");
            return jsonResponse;
        }
    }
}
