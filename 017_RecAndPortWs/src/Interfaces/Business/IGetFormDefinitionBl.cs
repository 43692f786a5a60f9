/*
 * Declares two members over an XML document and an email address; validateUser defaults to false.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetFormDefinitionBl
    {
        string CreateFormDefintionXmlRequest(string xmlDocument, string emailAddress);
        string GetFormDefinition(string xmlDocument, string emailAddress, bool validateUser = false);
    }
}
