using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Helpers;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using Newtonsoft.Json;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetVacanciesBl Business Logic Class.
	/// Used to provide the business logic fo the GetVacancies endpoint.
	/// </summary>
	public class GetVacanciesBl : BaseBl, IGetVacanciesBl
	{
		// Note: The quotes must be stripped off the WKF config by the WKF.
		public const string VACANCIES_QUERY_ID = "External Vacancies";
		
		/// <summary>
		/// Default constructor to load the class with default properties.
		/// </summary>
		public GetVacanciesBl()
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
		public GetVacanciesBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter)  :
			base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{
		}

		/// <summary>
		/// Creates the xml request
		/// </summary>
		/// <param name="configFile">the wkf config file to use for the query</param>
		/// <returns>A formatted xml string to use as the request xml</returns>
		public string CreateXmlRequest(string configFile)
		{
			string xmlRequest = string.Empty;
			
			XmlWriter.AddRequestTag("QUERY", ref xmlRequest);
			if (!string.IsNullOrEmpty(configFile))
			{
				XmlWriter.AddOrReplaceTag("CONFIG_FILE", configFile, ref xmlRequest);
			}
			XmlWriter.AddOrReplaceTag( "QUERY_ID", VACANCIES_QUERY_ID, ref xmlRequest);
			XmlWriter.AddOrReplaceTag("QUERYTYPE", "Q", ref xmlRequest);
			XmlWriter.AddOrReplaceTag("ACTIVITY", "PNLVACANT", ref xmlRequest);
			return xmlRequest;
		}
		
		/// <summary>
		/// Creates the Json Response
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <returns></returns>
		public string CreateJsonResponse(string xmlResponse)
		{
			string jsonResponse = string.Empty;
			string xmlData = XmlReader.GetElementValue(xmlResponse, "XML_DATA");
			
			string xmlDocument = string.Empty;
			if (xmlData != string.Empty)
			{
				jsonResponse = CreateJsonDataResponse("PNLVACANT", xmlDocument, xmlResponse, false);
			}
			return jsonResponse;

		}
		
		/// <summary>
		/// Creates a list of all current vacancies.
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="configFile"></param>
		/// <returns>a formatted response</returns>
		public string GetVacancies(string configFile)
		{
			Logger.Debug("ENTERED: GetVacancies BL");
			if (!AccessHelper.IsPortalEnabled())
			{
				Logger.Debug("Portal is not enabled, exitting GetVacancies.");
				return "";
			}
			else
			{
				string jsonResponse = string.Empty;
				
				string xmlRequest = CreateXmlRequest(configFile);
				
				string xmlResponse = ComWrapper.StandardRequest(xmlRequest, "ExternalInterface");
				
				//Throws an erorr if the AS returns a PROCESSING_ERROR tag.
				ErrorHandler.ThrowExceptionIfError( xmlResponse );
				jsonResponse = CreateJsonResponse(xmlResponse);
				
				Logger.Debug("EXIT: GetVacancies BL");
				
				return jsonResponse;
			}
		}
	}
}
