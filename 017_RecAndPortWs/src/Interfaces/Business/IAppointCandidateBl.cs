/*
 * Declares two members over XML text; only CreateXmlRequest also takes an email address and
 * returns a string.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IAppointCandidateBl
    {
        string CreateXmlRequest(string xmlData, string emailAddress);
        void AppointCandidate(string xmlData);
    }
}
