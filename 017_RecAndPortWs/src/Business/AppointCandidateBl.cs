using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    /// <summary>
    /// Sends an appointment for a candidate on a vacancy to the back office and returns nothing to
    /// the caller.
    /// </summary>
    public class AppointCandidateBl: BaseBl, IAppointCandidateBl
    {
        /// <summary>
        /// Only the parameterless constructor sets this field, so it is null when the class is
        /// built through the dependency constructor.
        /// </summary>
        private IJsonToXmlConverter JsonToXmlConverter;

        public AppointCandidateBl()
        {
            JsonToXmlConverter = new JsonToXmlConverter();
        }

        public AppointCandidateBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ,
                            IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        /// <summary>
        /// Create the XML request that will be sent to the COM object using the data passed from the front end
        /// </summary>
        /// <param name="xmlData">The initial XML input</param>
        public string CreateXmlRequest(string xmlData, string emailAddress)
        {
            Logger.Debug("Generating AppointCandidate request...");

            var xmlRequest = string.Empty;

            XmlBuilder.AddStandardTags(xmlData, "APPOINT_CANDIDATE", emailAddress, ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "VACANCY_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "EMP_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "SEQ_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "LINKED_EMP_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "REQ_CODES", ref xmlRequest);

            // The ACTIVITY tag is taken from the ENTITY element the caller sent, so the caller
            // decides which back-office activity runs.
            var entity = XmlReader.GetElementValue(xmlData, "ENTITY");

            XmlWriter.AddOrReplaceTag("ACTIVITY", entity, ref xmlRequest);

            Logger.Debug(xmlRequest);

            return xmlRequest;
        }

        /// <summary>
        /// Contains the logic to carry out the commands to Appoint Candidate
        /// </summary>
        /// <param name="xmlData">Data to pass to the xml request already converted to XML</param>
        public void AppointCandidate(string xmlData)
        {
            var xmlResponse = string.Empty;

            Logger.Debug("ENTERED: AppointCandidate BL");
            string emailAddress;

            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                var xmlInput = CreateXmlRequest(xmlData, emailAddress);
                xmlResponse = ComWrapper.StandardRequest(xmlInput, "", false);
                Logger.Debug("Response: " + xmlResponse);
                ErrorHandler.ThrowExceptionIfError(xmlResponse);
            }

            Logger.Debug("EXIT: AppointCandidate BL");
        }
    }
}
