/*
 * Declares StandardRequest, whose method and sensitiveData parameters are optional and default to
 * empty and false.
 */
namespace RecAndPortWs.Interfaces.Helpers
{
    public interface IComWrapper
    {
        string StandardRequest(string xmlRequest, string method = "", bool sensitiveData = false);
    }
}
