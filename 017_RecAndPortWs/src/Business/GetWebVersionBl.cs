using System.Diagnostics;
using System.Reflection;
using System.Text;
using log4net;
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
    public class GetWebVersionBl: BaseBl, IGetWebVersionBl
    {
        public GetWebVersionBl()
        {
        }

        public GetWebVersionBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ,
                            IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)
            : base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
        {
        }

        public string CreateOutputJson(string fileVersion, string productName, string copyright)
        {
            var outputJson = string.Empty;

            var stringBuilder = new StringBuilder();
            var stringWriter = new System.IO.StringWriter(stringBuilder);
            using (var writer = new JsonTextWriter(stringWriter))
            {
                writer.WriteStartObject();
                writer.WritePropertyName("title");
                writer.WriteValue(productName);
                writer.WritePropertyName("version");
                writer.WriteValue(fileVersion);
                writer.WritePropertyName("copyright");
                writer.WriteValue(copyright);

                writer.WriteEndObject();
            }
            outputJson = stringBuilder.ToString();

            return outputJson;
        }

        /// <summary>
        /// Each value is read from the version resource of the file that contains the executing
        /// assembly, so it describes the deployed DLL rather than the caller. The file's metadata
        /// is read separately for each of the three values, and a value missing from that resource
        /// can come back null.
        /// </summary>
        public void GetVersionInfo(out string fileVersion, out string productName, out string copyright)
        {
            fileVersion = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).FileVersion;
            copyright = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).LegalCopyright;
            productName = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location).ProductName;
        }

        public string GetWebVersion()
        {
            Logger.Debug("ENTERED: GetWebVersion");
             var jsonOutput = string.Empty;

            string fileVersion, productName, copyright;
            GetVersionInfo(out fileVersion, out productName, out copyright);
            jsonOutput = CreateOutputJson(fileVersion, productName, copyright);

            Logger.Debug("JSON returned: " + jsonOutput);
            Logger.Debug("EXIT: GetWebVersion BL");
            return jsonOutput;
        }
    }
}
