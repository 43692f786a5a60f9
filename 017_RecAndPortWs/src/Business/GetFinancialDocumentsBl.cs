using log4net;
using RecAndPortWs.Interfaces.Helpers;
using Newtonsoft.Json;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Helpers;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetFinancialDocumentsBl business logic class.
	/// Used to create the standadalone xml request and to create the Json response from the xml response.
	/// This is used to get the Payslip or P60 documents.
	/// </summary>
	public class GetFinancialDocumentsBl : BaseBl, IGetFinancialDocumentsBl
	{
		/// <summary>
		/// Default constructor to load the class with default properties.
		/// </summary>
		public GetFinancialDocumentsBl()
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
		public GetFinancialDocumentsBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter) :
			base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{

		}
		
		/// <summary>
		/// Creates the xml request to be sent to the AS
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="emailAddress"></param>
		/// <returns></returns>
		public string CreateXmlRequest(string xmlDocument,string emailAddress)
		{
			string xmlRequest = string.Empty;
			string option =  string.Empty;
			
			XmlBuilder.AddStandardTags(xmlDocument, "UPDATES", emailAddress, ref xmlRequest);
			XmlBuilder.ExtractAndAddElement(xmlDocument, "MODE", ref xmlRequest);
			XmlWriter.AddOrReplaceTag("ACTIVITY", "PAYAUDDET", ref xmlRequest);
			
			XmlBuilder.ExtractAndAddElement(xmlDocument, "OPTION", ref xmlRequest);
			option = XmlReader.GetElementValue(xmlDocument, "OPTION");
			if( option == "PAYSLIP" )
			{
				XmlBuilder.ExtractAndAddElement(xmlDocument, "EMP_ID", ref xmlRequest);
			}
			
			string formReference = XmlReader.GetFormReference(xmlDocument);
			switch (formReference) {
				case "P60":
					xmlRequest = AddP60Tags(xmlDocument, xmlRequest);
					break;
				case "PAYSLIP":
					xmlRequest = AddPayslipTags(xmlDocument, xmlRequest);
					break;
			}
			
			return xmlRequest;
		}

		/// <summary>
		/// Adds the tags for the Payslip documents
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="xmlRequest"></param>
		/// <returns></returns>
		public string AddPayslipTags(string xmlDocument, string xmlRequest)
		{
			string dataVal = XmlReader.GetElementValue(xmlDocument, "PERIOD_ID");
			if (dataVal.Length > 0)
			{
				string year = dataVal.Substring(0,4);
				string month = dataVal.Substring(dataVal.Length - 2);
				
				XmlWriter.AddOrReplaceTag("YEAR_ID", year, ref xmlRequest);
				XmlWriter.AddOrReplaceTag("MONTH_ID", month, ref xmlRequest);
			}
			dataVal = XmlReader.GetElementValue(xmlDocument,"DISPLAY_PAYSLIP");
			if(dataVal == "YES") {
				XmlWriter.AddOrReplaceTag("DISPLAY_PAYSLIP", dataVal, ref xmlRequest);
			}
			
			return xmlRequest;
		}
		
		/// <summary>
		/// Adds the tags for the P60 documents
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="xmlRequest"></param>
		/// <returns></returns>
		public string AddP60Tags(string xmlDocument, string xmlRequest)
		{
			XmlBuilder.ExtractAndAddElement(xmlDocument, "YEAR_ID", ref xmlRequest);
			
			string dataVal = XmlReader.GetElementValue(xmlDocument,"DISPLAY_P60");
			if(dataVal == "YES") {
				XmlWriter.AddOrReplaceTag("DISPLAY_P60", dataVal, ref xmlRequest);
			}
			return xmlRequest;
		}
		
		/// <summary>
		/// Creates the json respone from the xml response
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <returns></returns>
		public string CreateJsonResponse(string xmlResponse)
		{
			string jsonResponse = CreateJsonDocumentsResponse(xmlResponse, "ATTACHMENTS/attachment");
			
			return jsonResponse;
		}
		
		/// <summary>
		/// Gets the P60 or Payslip document.
		/// This is a standalone call.
		/// </summary>
		/// <param name="xmlData"></param>
		/// <returns></returns>
		public string GetFinancialDocument(string xmlData)
		{
			Logger.Debug("ENTERED: GetFinancialDocument BL");
			
			string xmlResponse;
			string jsonResponse = string.Empty;
			string emailAddress;

			if(AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
			{
				string request = CreateXmlRequest(xmlData, emailAddress);
				
				xmlResponse = ComWrapper.StandardRequest(request);
				
				jsonResponse = CreateJsonResponse(xmlResponse);
			}
			Logger.Debug("JSON returned: " + jsonResponse);
			Logger.Debug("EXIT: GetFinancialDocument BL");
			return jsonResponse;
		}
	}
}
