/*
 * Moves candidates on a vacancy to a new stage by turning the front end's XML into a
 * SET_CANDIDATE_STAGE request for the COM layer. SetCandidateStage validates the API key first,
 * which also yields the email address used in the standard tags, then sends the request built by
 * CreateXmlRequest.
 */
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    public class SetCandidateStageBl: BaseBl, ISetCandidateStageBl
    {
        public SetCandidateStageBl()
        {
        }

        public SetCandidateStageBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder, IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateXmlRequest(string xmlData, string emailAddress)
        {
            Logger.Debug("Generating SetCandidateStage request...");

            var xmlRequest = string.Empty;

            XmlBuilder.AddStandardTags(xmlData, "SET_CANDIDATE_STAGE", emailAddress, ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "VACANCY_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "CAND_ID_LIST", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "STAGE_ID", ref xmlRequest);
            XmlBuilder.ExtractAndAddElement(xmlData, "NEW_STAGE_ID", ref xmlRequest);

            // ACTIVITY is copied from the caller's ENTITY element rather than being a fixed code,
            // so the caller decides which activity the stage change runs under.
            var entity = XmlReader.GetElementValue(xmlData, "ENTITY");

            XmlWriter.AddOrReplaceTag("ACTIVITY", entity, ref xmlRequest);

            Logger.Debug(xmlRequest);

            return xmlRequest;
        }

        public void SetCandidateStage(string xmlData)
        {
            var xmlResponse = string.Empty;

            Logger.Debug("ENTERED: SetCandidateStage BL");
            string emailAddress;

            // With an invalid key nothing is sent and the method returns quietly. When the request
            // is sent, the COM response is neither checked for errors nor returned.
            if (AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
            {
                var xmlInput = CreateXmlRequest(xmlData, emailAddress);
                xmlResponse = ComWrapper.StandardRequest(xmlInput, "", false);
            }

            Logger.Debug("EXIT: SetCandidateStage BL");
        }
    }
}
