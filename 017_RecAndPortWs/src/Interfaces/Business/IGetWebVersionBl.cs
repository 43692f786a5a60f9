/*
 * Declares GetVersionInfo, which hands back three version strings through out parameters, and two
 * string-returning members, one of which takes those same three strings.
 */
namespace RecAndPortWs.Interfaces.Business
{
    public interface IGetWebVersionBl
    {
        string CreateOutputJson(string fileVersion, string productName, string copyright);
        void GetVersionInfo(out string fileVersion, out string productName, out string copyright);
        string GetWebVersion();
    }
}
