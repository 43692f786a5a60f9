/*
 * Declares three members that each map string input to a string, with CreateXmlRequest also taking
 * an email address.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IChangePasswordBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlDocument);
        string ChangePasword(string xmlData);
    }
}
