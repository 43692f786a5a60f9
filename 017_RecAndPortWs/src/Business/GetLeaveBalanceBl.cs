using System;
using RecAndPortWs.Interfaces.Business;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using System.Text;
using System.IO;
using Newtonsoft.Json;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetLeaveBalanceBl Business Logic Class.
	/// Used to provide the business logic fo the GetLeaveBalance endpoint.
	/// </summary>
	public class GetLeaveBalanceBl : BaseBl, IGetLeaveBalanceBl
	{
		public const string HOURS_CAPTION = "Hours";
		public const string DAYS_CAPTION = "Days";
		
		/// <summary>
		/// Public parameterless contructor.
		/// </summary>
		public GetLeaveBalanceBl()
		{
		}
		
		/// <summary>
		/// Constructor to add support for IOC.
		/// </summary>
		/// <param name="logger"></param>
		/// <param name="comWrapper"></param>
		/// <param name="xmlReader"></param>
		/// <param name="xmlWriter"></param>
		/// <param name="xmlBuilder"></param>
		/// <param name="jsonWriter"></param>
		/// <param name="authenticationBusServ"></param>
		/// <param name="errorHandler"></param>
		public GetLeaveBalanceBl(ILog logger, IComWrapper comWrapper, IXmlReader xmlReader, IXmlWriter xmlWriter, IXmlBuilder xmlBuilder, IJsJsonWriter jsonWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler)  :
			base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{
		}

		/// <summary>
		/// Creates the Xml Request
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="emailAddress"></param>
		/// <returns></returns>
		public string CreateXmlRequest(string xmlDocument, string emailAddress)
		{
			string xmlRequest = string.Empty;
			
			// Add user information
			XmlBuilder.AddStandardTags(xmlDocument, "HOLIDAY_BALANCE", emailAddress, ref xmlRequest);
			return xmlRequest;
		}
		
		/// <summary>
		/// Determines if the days allowance should be shown in Hours or Days
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <param name="jsonXML"></param>
		/// <returns></returns>
		public string GetHolidayIncrement(string xmlResponse, string jsonXML)
		{
			string incDays;
			string responseDaysOrHours = XmlReader.GetElementValue(xmlResponse, "DAYS_OR_HOURS").ToUpper();
			
			if (responseDaysOrHours == string.Empty) 
			{
				string jsonDaysOrHours = XmlReader.GetElementValue(jsonXML, "DAYS_OR_HOURS").ToUpper();
				if(jsonDaysOrHours.ToUpper() == "HOURS") {
					responseDaysOrHours = "H";
				}
			}
			
			incDays = responseDaysOrHours;
			
			return incDays;
		}
		
		/// <summary>
		/// Creates the Json Response
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <param name="jsonXML"></param>
		/// <returns></returns>
		public string CreateJsonResponse(string xmlResponse, string jsonXML)
		{
			string incDays = GetHolidayIncrement(xmlResponse, jsonXML);
			
			string holsAllowance = XmlReader.GetElementValue(xmlResponse, "HOLS_ALLOWANCE");
			string holsAuthorised = XmlReader.GetElementValue(xmlResponse, "HOLS_AUTHORISED");
			string holsBalance = XmlReader.GetElementValue(xmlResponse, "HOLS_BALANCE");

			string lblHolsAllowance;
			string lblHolsAuthorised;
			string lblHolsBalance;
			string strCaption;
			
			if (incDays == "H")
			{
				lblHolsAllowance = "TOTHRSALL";
				lblHolsAuthorised = "TOTHRSAUTH";
				lblHolsBalance = "TOTHRSBAL";
				strCaption = HOURS_CAPTION;
			}
			else
			{
				lblHolsAllowance = "TOTDYSALL";
				lblHolsAuthorised = "TOTDYSAUTH";
				lblHolsBalance = "TOTDYSBAL";
				strCaption = DAYS_CAPTION;
			}
			
			string jsonResponse = SetFieldsToReturnJson(xmlResponse);
			

			StringBuilder sb = new StringBuilder();
			StringWriter sw = new StringWriter(sb);
			JsonTextWriter writer = new JsonTextWriter(sw);
							
			writer.WriteStartObject();
			
			if (jsonResponse != string.Empty )
			{
				writer.WriteRaw(jsonResponse);
				writer.WriteRaw(",");
			}
			
			
			JsonWriter.WriteJsonProperty(writer, "Form Definition", "", false);
			
			writer.WriteStartObject();
			
			// write json form properties
			JsonWriter.WriteJsonFormProperties(writer, "standard", "display");
			
			JsonWriter.WriteJsonProperty(writer, "fields", "", false);
			
			writer.WriteStartObject();
			
			// HOURS_DAYS	 =	 S	 10	 N	 N
			JsonWriter.WriteJsonFieldProperties(writer, lblHolsAllowance, "Total Allowance " + strCaption, "string", "10", "N", "false", holsAllowance);
			
			// HOLS_AUTHORISED	 =	 T	 10	 N	 N
			JsonWriter.WriteJsonFieldProperties(writer, lblHolsAuthorised, "Total Authorised " + strCaption, "string", "10", "N", "false", holsAuthorised);
			
			// HOLS_BALANCE	 =	 U	 10	 N	 N
			JsonWriter.WriteJsonFieldProperties(writer, lblHolsBalance, "Balance " + strCaption, "string", "10", "N", "false", holsBalance);
			
			writer.WriteEnd();
			writer.WriteEnd();
			
			string role = XmlReader.GetElementValue(xmlResponse, "ROLE");
			if (role.ToUpper() == "AS")
			{
				string firstName = XmlReader.GetElementValue(xmlResponse, "AS_KNOWNAS");
				JsonWriter.WriteJsonProperty(writer, "AS_KNOWNAS", firstName, false);
			}
			writer.WriteEndObject();
			return sw.ToString();
		}
		
		/// <summary>
		/// Gets the holiday year:holiday allowance:taken holiday and balance owed.
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="xmlData"></param>
		/// <returns>a formatted response</returns>
		public string GetLeaveBalance(string xmlData)
		{
			Logger.Debug("ENTERED: GetLeaveBalance BL");
			string jsonResponse = string.Empty;
			string emailAddress;

			if(AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
			{
				string xmlRequest = CreateXmlRequest(xmlData,emailAddress);
				
				string xmlResponse = ComWrapper.StandardRequest(xmlRequest);
				
				//Throws an erorr if the AS returns a PROCESSING_ERROR tag.
				ErrorHandler.ThrowExceptionIfError( xmlResponse );
				jsonResponse = CreateJsonResponse(xmlResponse, xmlData);
			}
			Logger.Debug("JSON returned: " + jsonResponse);
			
			
			Logger.Debug("EXIT: GetLeaveBalance BL");
			
			return jsonResponse;
		}
	}
}
