/*
 * Declares two members over XML text; only CreateXmlRequest returns a string.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface ISetCandidateStageBl
    {
        string CreateXmlRequest(string xmlData, string emailAddress);
        void SetCandidateStage(string xmlData);
    }
}
