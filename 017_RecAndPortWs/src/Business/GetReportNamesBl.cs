using RecAndPortWs.Interfaces.Business;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using System.Text;
using System.IO;
using Newtonsoft.Json;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetReportNamesBl Business Logic Class.
	/// Used to provide the business logic fo the GetReportNames endpoint.
	/// </summary>
	public class GetReportNamesBl : BaseBl, IGetReportNamesBl
	{
		/// <summary>
		/// Default constructor to load the class with default properties.
		/// </summary>
		public GetReportNamesBl()
		{
		}
		
		/// <summary>
		/// Constructor to add support for IOC.
		/// </summary>
		/// <param name="logger"></param>
		/// <param name="xmlBuilder"></param>
		/// <param name="xmlReader"></param>
		/// <param name="xmlWriter"></param>
		/// <param name="authenticationBusServ"></param>
		/// <param name="errorHandler"></param>
		/// <param name="comWrapper"></param>
		public GetReportNamesBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter) :
			base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{

		}
		
		/// <summary>
		/// Creates the xml request
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="emailAddress"></param>
		/// <returns></returns>
		public string CreateXmlRequest(string xmlDocument, string emailAddress)
		{
			string xmlRequest = string.Empty;
			
			// GET_REPORT_NAMES
			XmlBuilder.AddStandardTags(xmlDocument, "GET_REPORT_NAMES", emailAddress, ref xmlRequest);
			
			XmlBuilder.ExtractAndAddElement(xmlDocument, "MODULE", ref xmlRequest);
			XmlBuilder.ExtractAndAddElement(xmlDocument, "FOLDER", ref xmlRequest);
			XmlBuilder.ExtractAndAddElement(xmlDocument, "NUMBER", ref xmlRequest);
			
			XmlBuilder.AddErrorsTag(ref xmlRequest);
			
			return xmlRequest;
		}
		
		/// <summary>
		/// Creates the Json Response
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <returns></returns>
		public string CreateJsonResponse(string xmlResponse)
		{
			StringBuilder sb = new StringBuilder();
			StringWriter sw = new StringWriter(sb);
			JsonTextWriter writer = new JsonTextWriter(sw);
			
			string reportNames = XmlReader.GetElementValue(xmlResponse, "REPORT_NAMES");
			
			string jsonResponse = SetFieldsToReturnJson(xmlResponse);

			writer.WriteStartObject();
			
			if (jsonResponse != string.Empty )
			{
				writer.WriteRaw(jsonResponse);
				writer.WriteRaw(",");
			}
			writer.WritePropertyName("report_names");
			writer.WriteValue(reportNames);
			writer.WriteEnd();
			writer.Close();
			
			return sb.ToString();
		}
		
		/// <summary>
		/// Gets the a list of report ids and names.
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="xmlData"></param>
		/// <returns>a formatted response</returns>
		public string GetReportNames(string xmlData)
		{
			Logger.Debug("ENTERED: GetReportNames BL");
			string jsonResponse = string.Empty;
			try {
				string emailAddress;

				if(AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
				{
					string xmlRequest = CreateXmlRequest(xmlData,emailAddress);
					
					string xmlResponse = ComWrapper.StandardRequest(xmlRequest);
					
					// Don't throw an error just return a blank report list.
					jsonResponse = CreateJsonResponse(xmlResponse);
				} else {
					jsonResponse = "Unauthorised";
				}
			} catch (System.Exception ex) {
				Logger.Error("GetReportNames BL Error = " + ex.Message + " " + ex.StackTrace);
			}
			Logger.Debug("JSON returned: " + jsonResponse);
			
			Logger.Debug("EXIT: GetReportNames BL");
			
			return jsonResponse;
		}
	}
}
