using System;
using System.Text;
using System.IO;
using Microsoft.VisualBasic;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Helpers;
using log4net;
using RecAndPortWs.Interfaces.Helpers;
using Newtonsoft.Json;

namespace RecAndPortWs.Business
{
	/// <summary>
	/// GetVacancyApplicationBl business logic class.
	/// Used to create the standadalone xml request and to create the Json response from the xml response.
	/// This is used to get an existing application form to add merge with the users details.
	/// </summary>
	public class GetVacancyApplicationBl : BaseBl, IGetVacancyApplicationBl
	{
		private readonly IGetFormBl FormBl;
		
		/// <summary>
		/// Default parameterless constructor.
		/// </summary>
		public GetVacancyApplicationBl()
		{
			FormBl = new GetFormBl();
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
		/// <param name="formBl"></param>
		public GetVacancyApplicationBl(ILog logger, IXmlBuilder xmlBuilder, IXmlReader xmlReader, IXmlWriter xmlWriter,IAuthenticationBl authenticationBusServ, IErrorHandler errorHandler, IComWrapper comWrapper, IJsJsonWriter jsonWriter, IGetFormBl formBl)  :
			base(logger, comWrapper, xmlReader, xmlWriter, xmlBuilder, jsonWriter, authenticationBusServ, errorHandler)
		{
			FormBl = formBl;
		}

		/// <summary>
		/// Creates the xml request to be sent to the AS
		/// </summary>
		/// <param name="vacancy_id"></param>
		/// <param name="configFile"></param>
		/// <param name="user"></param>
		/// <param name="seq_id"></param>
		/// <returns>A formatted xml string to use as the request xml</returns>
		public string CreateXmlRequest(string vacancy_id, string configFile, string user, string seq_id )
		{
			string xmlRequest = string.Empty;
			
			XmlWriter.AddRequestTag("GET_VACANCY_APPLICATION", ref xmlRequest);
			if (!string.IsNullOrEmpty(configFile))
			{
				XmlWriter.AddOrReplaceTag("CONFIG_FILE", configFile, ref xmlRequest);
			}
			XmlWriter.AddOrReplaceTag( "CODE_ID", vacancy_id, ref xmlRequest);
			XmlWriter.AddOrReplaceTag( "USER_ID", user, ref xmlRequest);
			XmlWriter.AddOrReplaceTag( "SEQ_ID", seq_id, ref xmlRequest);
			
			return xmlRequest;
		}
		
		/// <summary>
		/// Configures the Json data to support a multi tab form.
		/// </summary>
		/// <param name="writer"></param>
		/// <param name="strFormDefinition"></param>
		/// <param name="strApplicationDetails"></param>
		/// <param name="strMasterFeaturesList"></param>
		/// <param name="fullXML"></param>
		/// <param name="isRepeating"></param>
		public void ConfigureMultiTabForms(JsonTextWriter writer, string strFormDefinition, string strApplicationDetails, string strMasterFeaturesList = "", string fullXML = "", bool isRepeating = false)
		{
			int i = strFormDefinition.IndexOf("</FORM_AUTH_LEVEL>") + 18;
			string strFormAttributes = Strings.Left(strFormDefinition, i);
			
			//Get Start position at xml field UNIQUE_ID
			int j = strFormDefinition.IndexOf("<UNIQUE_ID>");
			
			// Get formattributes and activity name
			string strFormUniqueId = Strings.Right(strFormDefinition, strFormDefinition.Length - j);
			
			
			// Get Start Position at <GROUP_01
			string strSearchFormDefinition = string.Empty;
			try
			{
				strSearchFormDefinition = strFormDefinition.Substring(i, (j - i));
			}
			catch (Exception ex)
			{
				Logger.Error("Error = " + ex.Message);
			}
			
			//There is a tab here so: loop through the formdefinition until see all current tabs and repeat call CreateForm each time.
			bool keepLooking = true;
			string strTabCaption = string.Empty;
			int ii = 1;
			bool first = true;
			string strStackFormAttributesRight = string.Empty;
			while(keepLooking)
			{
				if(strSearchFormDefinition.Contains("TAB_"))
				{
					string strPos = "GROUP_01_FIELD_" + ii.ToString().PadLeft(2, '0');
					string strReturnValue = XmlReader.GetElementValue(strSearchFormDefinition, strPos + "_NAME");
					
					int k;
					if (strReturnValue.Contains("TAB_"))
					{
						// Only need to write up to previous incase of Master then detail tab setup
						if(strStackFormAttributesRight != string.Empty) {
							int p = strStackFormAttributesRight.IndexOf("<" + strPos + "_NAME>TAB_");
							
							string strStackFormAttributesLeft = Strings.Left(strStackFormAttributesRight, p);
							strStackFormAttributesLeft = strFormAttributes + strStackFormAttributesLeft + strFormUniqueId;
							
							FormBl.CreateForm(strTabCaption, strStackFormAttributesLeft, strApplicationDetails, isRepeating, writer, strMasterFeaturesList, "", first);
							strStackFormAttributesRight = string.Empty;
						}
						strTabCaption = XmlReader.GetElementValue(strSearchFormDefinition, strPos + "_LABEL");
						
						//This includes closing xml tag:  will search for the start positions of next tab:</GROUP_01_LABEL>
						k = strSearchFormDefinition.IndexOf("</" + strPos + "_LABEL");
						k = k + 26;
						if (k == -1)
						{
							//No closing xml tag found so exit
							return;
						}
						else
						{
							strStackFormAttributesRight = Strings.Right(strSearchFormDefinition, strSearchFormDefinition.Length - k);
							strSearchFormDefinition = strStackFormAttributesRight;
							//loop again if not reached end
							ii += 1;
						}
						
					}
					else if (strReturnValue != string.Empty)
					{
						// Tab definition is not set, so loop
						ii += 1;
						
					}
					else
					{
						keepLooking = false;
					}
				}
				else
				{
					//No more tabs so write remaining searchformdefinition to call createform once
					keepLooking = false;
					strStackFormAttributesRight = strFormAttributes + strStackFormAttributesRight + strFormUniqueId;
					FormBl.CreateForm(strTabCaption, strStackFormAttributesRight, strApplicationDetails, isRepeating, writer, strMasterFeaturesList, "", first);
				}
			}
		}
		
		/// <summary>
		/// Creates a section of the form to the writer
		/// </summary>
		/// <param name="writer"></param>
		/// <param name="xmlResponse"></param>
		/// <param name="formTag"></param>
		/// <param name="dataTag"></param>
		/// <param name="sectionName"></param>
		/// <param name="features"></param>
		public void CreateFormSection(JsonTextWriter writer, string xmlResponse, string formTag, string dataTag, string sectionName, string features)
		{
			Logger.Debug(string.Format("CreateFormSection formTag=|{0}| sectionName = |{1}|, dataTag=|{2}|", formTag,sectionName,dataTag));
			try {
				string formDefinition = XmlReader.GetElementValue(xmlResponse, formTag);
				bool repeatingFlag = false;
				
				// Work out if the form has repeating sections.
				if( sectionName.ToLower() == "education" || sectionName.ToLower() == "employment history" || sectionName.ToLower() == "referees" || sectionName.ToLower() == "documents")
				{
					repeatingFlag = true;
				}
				
				// Call the form bl to set section properties
				if (formDefinition != string.Empty )
				{
					string dataStructure = XmlReader.GetElementValue(xmlResponse, dataTag);
					string role = string.Empty;
					bool subform = true;
					if( formDefinition.Contains("TAB_") == true )
					{
						Logger.Debug("CreateFormSection about to call ConfigureMultiTabForms");
						ConfigureMultiTabForms(writer, formDefinition, dataStructure, features, "", repeatingFlag);
						
					}
					else
					{
						Logger.Debug("CreateFormSection about to call FormBl.CreateForm");
						FormBl.CreateForm(sectionName, formDefinition, dataStructure, repeatingFlag, writer, features, role, subform);
					}
				}
			} catch (Exception ex) {
				Logger.Error("GetVacancyApplication CreateFormSection: " + ex.Message);
			}
		}

		/// <summary>
		/// Creates the Json Response
		/// </summary>
		/// <param name="xmlResponse"></param>
		/// <param name="vacancy_id"></param>
		/// <returns></returns>
		public string CreateJsonResponse(string xmlResponse, string vacancy_id)
		{
			string features = XmlReader.GetElementValue(xmlResponse, "MASTER_FEATURES");
			string candidateFeatures = XmlReader.GetElementValue(features, "CAN_FEATURES");
			string qualificationsFeatures = XmlReader.GetElementValue(features, "QUA_FEATURES");
			string employmentFeatures = XmlReader.GetElementValue(features, "PRV_FEATURES");
			string refereesFeatures = XmlReader.GetElementValue(features, "REF_FEATURES");
			
			StringBuilder sb = new StringBuilder();
			StringWriter sw = new StringWriter(sb);
			JsonTextWriter writer = new JsonTextWriter(sw);

			writer.WriteStartObject();
			
			// readonly header
			string readOnly = XmlReader.GetElementValue(xmlResponse, "readonly");
			writer.WritePropertyName("readonly");
			writer.WriteValue(readOnly);
			
			CreateFormSection(writer,xmlResponse,"PNLCAND", "PERSONAL_DETAILS_DATA", "Personal Details",candidateFeatures);
			CreateFormSection(writer,xmlResponse,"PNLCANQUA", "EDUCATION_DATA", "Education",qualificationsFeatures);
			CreateFormSection(writer,xmlResponse,"PNLCANPRV", "EMP_HIST_DATA", "Employment History",employmentFeatures);
			CreateFormSection(writer,xmlResponse,"PNLCANREF", "REFEREES_DATA", "Referees",refereesFeatures);
			
			// Extra sections
			CreateFormSection(writer,xmlResponse,"PNLCANDET", "PERSONAL_DETAILS_DATA", "Further Personal Details",candidateFeatures);
			CreateFormSection(writer,xmlResponse,"PNLCANCOM", "PERSONAL_DETAILS_DATA", "Common Personal Details",candidateFeatures);

			string documents = XmlReader.GetElementValue(xmlResponse, "DOCUMENTS");
			if(documents != string.Empty ) {
				bool areDocumentsAttachments = true;
				JsonWriter.GetDocuments(writer , documents, areDocumentsAttachments, "attachments/attachment");
			}
			
			writer.WriteEndObject();

			return sb.ToString();
		}
		
		/// <summary>
		/// Gets the vacancy application data to Candidate Web for the specicifed vacancy.
		/// This is a standalone call without callbacks.
		/// </summary>
		/// <param name="vacancy_id"></param>
		/// <param name="configFile"></param>
		/// <param name="user"></param>
		/// <param name="seq_id"></param>
		/// <returns></returns>
		public string GetVacancyApplication(string vacancy_id, string configFile, string user, string seq_id)
		{
			Logger.Debug("ENTERED: GetVacancyApplicationBl");
			
			if (!AccessHelper.IsPortalEnabled())
			{
				Logger.Debug("Portal is not enabled, exitting GetVacancyApplicationBl.");
				return "";
			}
			else
			{
				string xmlRequest = CreateXmlRequest(vacancy_id, configFile, user, seq_id);
				
				string xmlResponse = ComWrapper.StandardRequest(xmlRequest, "ExternalInterface");
				
				//Throws an erorr if the AS returns a PROCESSING_ERROR tag.
				ErrorHandler.ThrowExceptionIfError( xmlResponse );
				string jsonResponse = CreateJsonResponse(xmlResponse, vacancy_id);
				
				Logger.Debug("JSON returned: " + jsonResponse);
				Logger.Debug("EXIT: GetVacancyApplicationBl");
				return jsonResponse;
			}
		}
	}
}
