using System.Configuration;

namespace RecAndPortWs.Helpers
{
    /// <summary>
    /// The recruitment portal operations answer only where the appSetting PortalEnabled is Y/true.
    /// </summary>
    public static class AccessHelper
    {
        public static bool IsPortalEnabled()
        {
            var config = ConfigurationManager.AppSettings["PortalEnabled"];
            return !string.IsNullOrEmpty(config) && (config.ToLower().Substring(0, 1) == "y" || config.ToLower().Substring(0, 1) == "t");
        }
    }
}
