/*
 * Declares three string-returning members; only CreateJsonResponse takes an argument.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetApplicationVersionBl
    {
        string CreateXmlRequest();
        string CreateJsonResponse(string xmlResponse);
        string GetAppVersion();
    }
}
