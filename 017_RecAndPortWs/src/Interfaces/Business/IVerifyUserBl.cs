/*
 * Declares a single member that maps an XML string to a string result.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IVerifyUserBl
    {
        string VerifyUser(string xmlData);
    }
}
