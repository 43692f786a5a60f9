using System;
using log4net;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetFormDefinitionBl Business Logic Class.
	/// Used to provide the business logic fo the GetFormDefinition endpoint.
	/// </summary>
	public class GetFormDefinitionBl : BaseBl, IGetFormDefinitionBl
	{
		/// <summary>
		/// Public constructor to load the class with default properties
		/// </summary>
		public GetFormDefinitionBl()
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
		public GetFormDefinitionBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter, IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter) : base( logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{
		}

		/// <summary>
		/// Creates the xml request to be sent to the AS
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="emailAddress"></param>
		/// <returns>The AS xml request</returns>
		public string CreateFormDefintionXmlRequest(string xmlDocument, string emailAddress)
		{
			string request = string.Empty;
			
			// GET_CAPTURE_DEF
			XmlBuilder.AddStandardTags(xmlDocument, "GET_CAPTURE_DEF", emailAddress , ref request);
			string formReference = XmlReader.GetFormReference(xmlDocument);
			XmlWriter.AddOrReplaceTag("CODE_ID", formReference ,ref request);
			XmlBuilder.ExtractAndAddElement(xmlDocument, "EMP_ID", ref request);
			
			XmlWriter.AddOrReplaceTag("INCLUDE_FEATURES", "YES", ref request);
			XmlWriter.AddOrReplaceTag("CAPTIONS", "N", ref request);
			XmlWriter.AddOrReplaceTag("XREFS","Y", ref request);
			XmlWriter.AddOrReplaceTag("INCLUDE_RECORD","YES", ref request);
			string empId = XmlReader.GetElementValue(xmlDocument, "EMP_ID");
			XmlWriter.AddOrReplaceTag("EMP_ID", empId, ref request);
			string sequenceId = XmlReader.GetElementValue(xmlDocument, "SEQ_ID");
			if (sequenceId.Trim() == string.Empty)
			{
				sequenceId = "IGNORE";
			}
			XmlWriter.AddOrReplaceTag("SEQ_ID", sequenceId, ref request);
			
			return request;
		}

		/// <summary>
		/// Gets the form definition form the HR DB
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="xmlDocument"></param>
		/// <param name="emailAddress"></param>
		/// <param name="validateUser"> this is only set when called form Header.aspx.cs (from another project)</param>
		/// <returns>a formatted response</returns>
		public string GetFormDefinition(string xmlDocument, string emailAddress, bool validateUser = false)
		{
			Logger.Debug("ENTERED: GetFormDefinition BL");
			string jsonResponse = string.Empty;
			if (!validateUser || AuthenticationBusServ.IsValidAPIKey(xmlDocument, out emailAddress))
			{
				string request = CreateFormDefintionXmlRequest(xmlDocument, emailAddress);

				jsonResponse = ComWrapper.StandardRequest(request);
				
				//Throws an erorr if the AS returns a PROCESSING_ERROR tag.
				ErrorHandler.ThrowExceptionIfError( jsonResponse );
			}
			Logger.Debug("Exit: GetFormDefinition BL");
			return jsonResponse;
		}
	}
}
