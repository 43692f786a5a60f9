/*
 * Declares three string-returning members over XML text, with CreateXmlRequest also taking an
 * email address.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IPasswordResetBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlDocument);
        string ResetPassword(string xmlData);
    }
}
