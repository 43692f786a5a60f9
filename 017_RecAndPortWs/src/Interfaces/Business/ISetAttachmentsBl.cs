/*
 * Declares two members taking JSON, XML and a method string; only CreateXmlRequest returns a value
 * and also takes an email address.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface ISetAttachmentsBl
    {
        string CreateXmlRequest(string jsonData, string xmlData, string emailAddress, string method);
        void SetAttachments(string xmlData, string jsonData, string method);
    }
}
