using RecAndPortWs.Interfaces.Business;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using System.Text;
using System.IO;
using Newtonsoft.Json;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetNotesBl Business Logic Class.
	/// Used to provide the business logic fo the GetNotes endpoint.
	/// </summary>
	public class GetNotesBl : BaseBl, IGetNotesBl
	{
		/// <summary>
		/// Default constructor to load the class with default properties.
		/// </summary>
		public GetNotesBl()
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
		public GetNotesBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter) :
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
			XmlBuilder.AddStandardTags(xmlDocument, "GET_NOTES", emailAddress, ref xmlRequest);			
			XmlBuilder.ExtractAndAddElement(xmlDocument, "QUERY_ID", ref xmlRequest);
			XmlBuilder.ExtractAndAddElement(xmlDocument, "SEQ_ID", ref xmlRequest);
			string entity = XmlReader.GetElementValue(xmlDocument, "ENTITY");
			XmlWriter.AddOrReplaceTag("ACTIVITY", entity, ref xmlRequest);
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
			
			string noteTitle = XmlReader.GetElementValue(xmlResponse, "NOTE_TITLE");
			string noteText = XmlReader.GetElementValue(xmlResponse, "NOTE_TEXT");
			string noteId = XmlReader.GetElementValue(xmlResponse, "NOTE_ID");
			
			string jsonResponse = SetFieldsToReturnJson(xmlResponse);

			writer.WriteStartObject();
			
			if (jsonResponse != string.Empty )
			{
				writer.WriteRaw(jsonResponse);
				writer.WriteRaw(",");
			}
			JsonWriter.WriteJsonProperty(writer, "Form Definition", "", false);
			writer.WriteStartObject();
			
			// write json form properties
			JsonWriter.WriteJsonFormProperties(writer, "standard", "update");
			
			JsonWriter.WriteJsonProperty(writer, "fields", "", false);
			writer.WriteStartObject();
			
			JsonWriter.WriteJsonFieldProperties(writer, "NOTE_TITLE", "Note Title", "string", "500", "Y", "false", noteTitle);
			JsonWriter.WriteJsonFieldProperties(writer, "NOTE_TEXT", "Note Text", "textarea", "2000", "Y", "false", noteText);
			JsonWriter.WriteJsonFieldProperties(writer, "NOTE_ID", "Note ID", "hidden", "10", "N", "false", noteId);
			
			writer.WriteEnd();
			writer.WriteEnd();

			writer.WriteEndObject();
			return sb.ToString();
		}
		
		/// <summary>
		/// Gets the note.
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="xmlData"></param>
		/// <returns>a formatted response</returns>
		public string GetNotes(string xmlData)
		{
			Logger.Debug("ENTERED: GetNotes BL");
			string jsonResponse = string.Empty;
			string emailAddress;

			if(AuthenticationBusServ.IsValidAPIKey(xmlData, out emailAddress))
			{
				string xmlRequest = CreateXmlRequest(xmlData,emailAddress);
				
				string xmlResponse = ComWrapper.StandardRequest(xmlRequest);
				
				//Throws an erorr if the AS returns a PROCESSING_ERROR tag.
				ErrorHandler.ThrowExceptionIfError( xmlResponse );
				jsonResponse = CreateJsonResponse(xmlResponse);
			}
			Logger.Debug("JSON returned: " + jsonResponse);
			
			Logger.Debug("EXIT: GetNotes BL");
			
			return jsonResponse;
		}
	}
}
