/*
 * Declares three string-returning members; CreateJsonResponse takes both the source document and
 * the XML response.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IUpdateNotesBl
    {
        string CreateXmlRequest(string xmlDocument, string emailAddress);
        string CreateJsonResponse(string xmlDocument, string xmlResponse);
        string UpdateNotes(string xmlData);

    }
}
