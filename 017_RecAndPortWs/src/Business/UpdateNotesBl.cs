/*
 * Sends a note update built from the caller's XML through the COM wrapper after an API key check.
 * UpdateNotes builds an UPDATE_NOTES request with NOTE_ID, NOTE_TITLE and NOTE_TEXT and sends it.
 * It throws on an error reply unless SOURCE is "NG", then returns the result of
 * CreateJsonResponse.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Business;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    public class UpdateNotesBl : BaseBl, IUpdateNotesBl
    {

        public UpdateNotesBl()
        {
        }

        public UpdateNotesBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
                    : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateXmlRequest(string xmlDocument, string emailAddress)
        {
            // The standard tags come first, then the three note fields copied from the incoming
            // document, then the errors tag.
            string xmlRequest = string.Empty;

            //Add Standard Tags
            XmlBuilder.AddStandardTags(xmlDocument, "UPDATE_NOTES", emailAddress, ref xmlRequest);

            //Add XML fields
            XmlBuilder.ExtractAndAddElement(xmlDocument, "NOTE_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "NOTE_TITLE", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlDocument, "NOTE_TEXT", ref xmlRequest);

            //Add Errors Tag
            XmlBuilder.AddErrorsTag(ref xmlRequest);

            return xmlRequest;
        }

        public string CreateJsonResponse(string xmlRequest, string xmlResponse)
        {
            string responseData = string.Empty;

           
            return responseData;
        }

        public string UpdateNotes(string xmlData)
        {
            Logger.Debug("ENTERED: UpdateNotes BL");

            string responseData = string.Empty;
            string emailAddress;

            // With an invalid API key no request is sent and an empty string is returned.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                string xmlRequest = CreateXmlRequest(xmlData, emailAddress);


                string xmlResponse;

                //Get xml response from com lib
                xmlResponse = ComWrapper.StandardRequest(xmlRequest);
                string source = XmlReader.GetElementValue(xmlData, "SOURCE");
                // With SOURCE "NG" an error reply does not throw and is passed on to
                // CreateJsonResponse; with any other value an error reply throws.
                if(source != "NG")
                {
                    ErrorHandler.ThrowExceptionIfError(xmlResponse);
                }
               

                responseData = CreateJsonResponse(xmlData, xmlResponse);
            }


            Logger.Debug("JSON returned: " + responseData);

            Logger.Debug("EXIT: UpdateNotes BL");
            return responseData;
        }

    }
}
