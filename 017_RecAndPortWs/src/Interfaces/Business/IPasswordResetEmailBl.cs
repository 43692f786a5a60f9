/*
 * Declares five string-returning members that each take one XML string: a candidate pair beside a
 * general pair, plus CreateJsonResponse.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IPasswordResetEmailBl
    {
        string CreateXmlRequest(string xmlDocument);
        string CreateCandidateXmlRequest(string xmlDocument);
        string CreateJsonResponse(string xmlDocument);
        string PasswordwordResetEmail(string xmlData);
        string CandidateResetPasswordEmail(string xmlData);
    }
}
