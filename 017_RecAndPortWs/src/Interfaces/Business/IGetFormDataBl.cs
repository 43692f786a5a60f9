/*
 * Declares two members; GetFormData takes the same three strings as the request builder, plus
 * validateUser, which defaults to false.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetFormDataBl
    {
        string CreateGetFormDataXmlRequest(string xmlDocument, string emailAddress, string formRequestOutputXml);
        string GetFormData(string xmlDocument, string emailAddress, string formRequestOutputXml, bool validateUser = false);
    }
}
