/*
 * Returns attachments for a record: the caller's fields are turned into an UPDATES request, sent
 * through the COM wrapper and checked for errors, and the ATTACHMENTS part of the reply is
 * converted to JSON by the shared documents writer. Requests with an invalid API key return an
 * empty string.
 */
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;
using log4net;
using System.Xml;

namespace RecAndPortWs.Business
{
    public class GetAttachmentsBl : BaseBl, IGetAttachmentsBl
    {
        public GetAttachmentsBl()
        {
        }
        public GetAttachmentsBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,
            IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        /// <summary>
        /// Creates an xml request from the methods input data which comes from Http parameters that were parsed earlier.
        /// </summary>
        /// <param name="xmlDocument">Xml string containing method parameters from Http."</param>
        /// <param name="emailAddress">email address from the valid api key.</param>
        /// <returns>Xml Request.</returns>
        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            // Generate query with decoded query reference
            string xmlRequest = string.Empty;

            // Standard tags come first, with UPDATES as the request type and the key's email
            // address; the remaining tags are then added or replaced on top.
            XmlBuilder.AddStandardTags(xmlDocument, "UPDATES", emailAddress, ref xmlRequest);
            // Read through GetQueryReference instead of being copied as a plain element value.
            string queryReference =  XmlReader.GetQueryReference(xmlDocument);
            XmlWriter.AddOrReplaceTag("QUERYREFERENCE", queryReference, ref xmlRequest);

            XmlBuilder.ExtractAndAddElement(xmlDocument, "OPTION", ref xmlRequest);
            string entity = XmlReader.GetElementValue(xmlDocument, "QUERYENTITY");
            // The caller's QUERYENTITY is sent under the name ACTIVITY.
            XmlWriter.AddOrReplaceTag("ACTIVITY", entity, ref xmlRequest);

            XmlBuilder.ExtractAndAddElement(xmlDocument, "SEQ_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "EMP_ID", ref xmlRequest);
            string docSeqId = XmlReader.GetElementValue(xmlDocument, "DOC_SEQ_ID");
            // DOC_SEQ_ID and DOC_ENTITY_LIST are added only when present and non-empty, so an
            // absent value leaves no empty tag in the request.
            if (docSeqId != string.Empty)
            {
                XmlWriter.AddOrReplaceTag("DOC_SEQ_ID", docSeqId, ref xmlRequest);
            }
            string docEntityList = XmlReader.GetElementValue(xmlDocument, "DOC_ENTITY_LIST");
            if (docEntityList != string.Empty)
            {
                XmlWriter.AddOrReplaceTag("DOC_ENTITY_LIST", docEntityList, ref xmlRequest);
            }
            return xmlRequest;
        }

        public string CreateJsonResponse(string xmlResponse)
        {
            // The path tells the documents writer where the attachment nodes sit under
            // ATTACHMENTS; a reply without that element gives "{}".
            string jsonResponse = CreateJsonDocumentsResponse(xmlResponse, "ATTACHMENTS/attachments/attachment");
            return jsonResponse;
        }

        public string GetAttachments(string xmlData)
        {
            Logger.Debug("ENTERED: GetAttachments BL");
            string jsonResponse = string.Empty;

            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out string emailAddress))
            {
                string xmlRequest = CreateXmlRequest(xmlData, emailAddress);
                string xmlResponse = ComWrapper.StandardRequest(xmlRequest, string.Empty, false);
                // An error in the reply stops here, before any JSON is built.
                ErrorHandler.ThrowExceptionIfError(xmlResponse);
                jsonResponse = CreateJsonResponse(xmlResponse);
            }

            Logger.Debug("JSON returned: " + jsonResponse);
            Logger.Debug("EXIT: GetAttachments BL");
            return jsonResponse;
        }
    }
}
