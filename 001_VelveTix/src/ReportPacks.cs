/*
 * Runs report packs on a report server for a host application reached through COM. OpenObject
 * stores the host's environment object, and Initialise caches the server URL, report folder,
 * company names and user details. RunReportPack reads one pack row and its item rows, then hands
 * each item to RunReport, which builds the report parameters, renders the report, and either
 * prints the pages or writes the output to a file or a URL. OpenObject must run before
 * RunReportPack, because Select takes its connection string from the stored environment and
 * RunReport reads the cached entries. While printing, RunReport and the PrintReportPage handler
 * share mReportPages and mCurrentReportPage.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic.CompilerServices;

namespace VelveTix
{
	/// <summary>
	/// The three ComClass strings are the class, interface and event ids. ClassInterfaceType.None
	/// means COM callers see only the explicit _ReportPacks interface.
	/// </summary>
	[Guid("3A2B1121-E553-45de-A0C1-E336E0C50B5A")]
	[ClassInterface(ClassInterfaceType.None)]
	[Microsoft.VisualBasic.ComClass("3A2B1121-E553-45de-A0C1-E336E0C50B5A", "A4272FF1-0C75-4980-9E35-EE04E8F58D57", "0F56F423-C1AB-4a53-A4FD-46AB583F4761")]
	public class ReportPacks : ReportPacks._ReportPacks
	{
		/// <summary>
		/// Holds the EMF page streams of the report being printed. RunReport fills the list and
		/// clears it after printing, and PrintReportPage reads from it by mCurrentReportPage.
		/// </summary>
		private List<System.IO.Stream> mReportPages = new List<System.IO.Stream>();
		
		/// <summary>
		/// COM needs a public parameterless constructor to create the object.
		/// </summary>
		public ReportPacks()
		{
		}
		
		/// <summary>
		/// The environment goes into a shared static field that Select later late-binds for
		/// ConnectionString. Calling this again replaces the environment and runs Initialise again.
		/// </summary>
		public void OpenObject(object environment)
		{
			GarraRia.GlobalEnvironment.mobjEnvironment = environment;
			
			Initialise();
		}
		
		/// <summary>
		/// Fills the cache keys SSRSURL, SSRSFOLREP, COMPANIES, USER_NAME and PORTAL_USER_ID, which
		/// RunReport and fncReportPath read back through Cache.Get.
		/// </summary>
		private void Initialise()
		{
			string vntParameter;
			// strValue is passed by reference to each lookup, so it is reset to empty before each
			// gGetParameter call to keep the previous result out of the next call.
			string strValue = "";
			
			GarraRia.Cache.Add("SSRSURL", GarraRia.HRDataFunctions.gGetParameter("UK", "ADM", "SSRSURL", ref strValue, ""));
			strValue = "";
			GarraRia.Cache.Add("SSRSFOLREP", GarraRia.HRDataFunctions.gGetParameter("UK", "ADM", "SSRSFOLREP", ref strValue, ""));
			// Caches a table of LANGUAGE_ID and PARAM_VALUE pairs for the ERNAME parameter.
			// RunReport matches LANGUAGE_ID against the template to choose the COMPANY value.
			GarraRia.Cache.Add("COMPANIES", GarraRia.DBOperations.Select(new System.Data.OleDb.OleDbCommand("SELECT LANGUAGE_ID,PARAM_VALUE FROM ADMCNTRL WHERE VARIATION_ID = '" + SqlQuote(GarraRia.HRGlobalVariables.VARIATION_ID()) + "' AND PARAM_ID = 'ERNAME'")));
			
			strValue = GarraRia.HRGlobalVariables.USER_ID();
			GarraRia.Cache.Add("USER_NAME", GarraRia.HRGlobalFunctions.USER_NAME(ref strValue));
			
			// Two lookups: ADMUSER maps the login user to an EMP_ID, and PNLEMPMSTX maps that
			// EMP_ID to the WINDOWS_USER_ID that is cached as PORTAL_USER_ID.
			strValue = "select EMP_ID from ADMUSER where USER_ID = '" + SqlQuote(GarraRia.HRGlobalVariables.USER_ID()) + "'";
			vntParameter = Conversions.ToString(GarraRia.HRDataFunctions.gfncGetDataItemFromSQL(ref strValue, "", ""));
			GarraRia.Cache.Add("PORTAL_USER_ID", Conversions.ToString(GarraRia.HRDataFunctions.gfncGetDataItem("PNLEMPMSTX", vntParameter, "WINDOWS_USER_ID", "EMP_ID")));
		}
		
		/// <summary>
		/// Doubles single quotes so the value can sit inside a quoted SQL literal, for example
		/// O'Neil becomes O''Neil. Null comes back as null.
		/// </summary>
		private static string SqlQuote(string value)
		{
			return value == null ? null : value.Replace("'", "''");
		}
		
		/// <summary>
		/// Returns false for a null or empty id or when no pack row is found. Otherwise it runs
		/// every item row and returns true, even when the pack has no items. Exceptions from
		/// rendering or output are not caught here.
		/// </summary>
		public bool RunReportPack(string reportPackId, string ignoreReportsList)
		{
			bool runReportPack;
			
			if (string.IsNullOrEmpty(reportPackId))
			{
				runReportPack = false;
			}
			else
			{
				System.Data.OleDb.OleDbCommand packSelectCmd = new System.Data.OleDb.OleDbCommand();
				packSelectCmd.CommandText = "SELECT * FROM ADMRPPACKS WHERE VARIATION_ID = ? AND CODE_ID = ?";
				packSelectCmd.Parameters.Add("VARIATION_ID", System.Data.OleDb.OleDbType.Char, 10, "VARIATION_ID").Value = GarraRia.HRGlobalVariables.VARIATION_ID();
				// OLE DB binds ? placeholders by position, so parameters must be added in the same
				// order as the placeholders.
				packSelectCmd.Parameters.Add("CODE_ID", System.Data.OleDb.OleDbType.Char, 10, "CODE_ID").Value = reportPackId;
				
				System.Data.OleDb.OleDbCommand reportSelectCmd = new System.Data.OleDb.OleDbCommand();
				reportSelectCmd.CommandText = "SELECT * FROM ADMRPITEMS WHERE VARIATION_ID = ? AND PACK_ID = ?";
				reportSelectCmd.Parameters.Add("VARIATION_ID", System.Data.OleDb.OleDbType.Char, 10, "VARIATION_ID").Value = GarraRia.HRGlobalVariables.VARIATION_ID();
				reportSelectCmd.Parameters.Add("PACK_ID", System.Data.OleDb.OleDbType.Char, 10, "CODE_ID").Value = reportPackId;
				// Each comma-separated entry gets its own placeholder. For "A,B" the query gains
				// "AND REPORT_ID NOT IN (?,?)" with REPORT_ID0=A and REPORT_ID1=B. Entries are not
				// trimmed, so "A, B" passes " B".
				if (!string.IsNullOrEmpty(ignoreReportsList))
				{
					string[] ignoredReports = ignoreReportsList.Split(',');
					string[] placeholders = new string[ignoredReports.Length];
					for (int index = 0; index < ignoredReports.Length; index++)
					{
						placeholders[index] = "?";
						reportSelectCmd.Parameters.AddWithValue("REPORT_ID" + index, ignoredReports[index]);
					}
					reportSelectCmd.CommandText = reportSelectCmd.CommandText + " AND REPORT_ID NOT IN (" + string.Join(",", placeholders) + ")";
				}
				
				// Only the first pack row is used; RunReport takes it for the fallback template
				// and output settings.
				System.Data.DataTable reportPackData = Select(packSelectCmd);
				if (reportPackData == null || reportPackData.Rows.Count < 1)
				{
					runReportPack = false;
				}
				else
				{
					System.Data.DataTable reportPackReports = Select(reportSelectCmd);
					foreach (System.Data.DataRow report in reportPackReports.Rows)
					{
						RunReport(reportPackData.Rows[0], report);
					}
					runReportPack = true;
				}
			}
			
			return runReportPack;
		}
		
		/// <summary>
		/// Opens a new connection for each call and attaches it to the passed command. The
		/// connection is disposed after Fill, and the filled table is returned on its own.
		/// </summary>
		private System.Data.DataTable Select(System.Data.OleDb.OleDbCommand selectCmd)
		{
			System.Data.DataTable dataTable = new System.Data.DataTable();
			
			using (System.Data.OleDb.OleDbConnection conn = new System.Data.OleDb.OleDbConnection(Conversions.ToString(NewLateBinding.LateGet(GarraRia.GlobalEnvironment.mobjEnvironment, null, "ConnectionString", new object[0], null, null, null))))
			{
				conn.Open();
				selectCmd.Connection = conn;
				
				System.Data.OleDb.OleDbDataAdapter dataAdapter = new System.Data.OleDb.OleDbDataAdapter
				{
					SelectCommand = selectCmd
				};
				dataAdapter.Fill(dataTable);
			}
			
			return dataTable;
		}
		
		/// <summary>
		/// Renders one pack item. Item fields take priority over pack fields for the template, the
		/// output format and the output target.
		/// </summary>
		private void RunReport(System.Data.DataRow pack, System.Data.DataRow report)
		{
			string strTemplate;
			string strFilterType;
			string strEmpId;
			string strDateFrom;
			string strDateTo;
			
			//Determine the template
			strTemplate = string.Empty;
			// The item's TEMPLATE_ID wins unless it equals the empty string. The check runs before
			// RTrim, so a value made only of spaces is kept and trims down to an empty template.
			if (Operators.ConditionalCompareObjectNotEqual(report["TEMPLATE_ID"], string.Empty, false))
			{
				strTemplate = Microsoft.VisualBasic.Strings.RTrim(report["TEMPLATE_ID"].ToString());
			}
			else
			{
				strTemplate = Microsoft.VisualBasic.Strings.RTrim(pack["TEMPLATE_ID"].ToString());
			}
			
			Microsoft.Reporting.WinForms.ReportViewer reportViewer = new Microsoft.Reporting.WinForms.ReportViewer();
			
			List<Microsoft.Reporting.WinForms.ReportParameter> paramList = new List<Microsoft.Reporting.WinForms.ReportParameter>();
			
			//Here we add the referenced user's id and the SSRS 'host' user's USER NAME
			paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("LOGIN_USER_ID", GarraRia.HRGlobalVariables.USER_ID()));
			paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("PORTAL_USER_ID", GarraRia.Cache.Get("PORTAL_USER_ID").Value.ToString()));
			paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("USER", GarraRia.Cache.Get("USER_NAME").Value.ToString()));
			
			paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("LOGIN_VARIATION_ID", GarraRia.HRGlobalVariables.VARIATION_ID()));
			
			paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("TEMPLATE_ID", strTemplate));
			
			System.Data.DataTable Companies = (System.Data.DataTable)GarraRia.Cache.Get("COMPANIES").Value;
			// Adds COMPANY only for the first company whose trimmed LANGUAGE_ID equals the
			// template. If none matches, no COMPANY parameter is sent.
			foreach (System.Data.DataRow company in Companies.Rows)
			{
				if (Microsoft.VisualBasic.Strings.RTrim(company["LANGUAGE_ID"].ToString()) == strTemplate)
				{
					paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter("COMPANY", company["PARAM_VALUE"].ToString()));
					break;
				}
			}
			
			System.Data.OleDb.OleDbCommand selectCmd = new System.Data.OleDb.OleDbCommand();
			selectCmd.CommandText = "SELECT * FROM ADMRPPARAMS WHERE VARIATION_ID = ? AND ITEM_ID = ?";
			selectCmd.Parameters.Add("VARIATION_ID", System.Data.OleDb.OleDbType.Char, 10, "VARIATION_ID").Value = GarraRia.HRGlobalVariables.VARIATION_ID();
			// An item's parameter rows are keyed by the item's SEQ_ID.
			selectCmd.Parameters.Add("ITEM_ID", System.Data.OleDb.OleDbType.Char, 10, "ITEM_ID").Value = report["SEQ_ID"].ToString();
			System.Data.DataTable reportParameters = Select(selectCmd);
			foreach (System.Data.DataRow reportParameter in reportParameters.Rows)
			{
				string vntParameter = reportParameter["PARAM_VALUE"].ToString();
				
				// The filter arguments are passed by reference, so they are reset on every pass.
				// gsubFilterVariables rewrites vntParameter, and the result is sent under the
				// row's PARAM_ID.
				strFilterType = "PAYTMPLT";
				strEmpId = GarraRia.HRGlobalFunctions.EMP_ID();
				strDateFrom = Conversions.ToString(System.DateTime.Now);
				strDateTo = Conversions.ToString(System.DateTime.Now);
				GarraRia.HRGlobalFunctions.gsubFilterVariables(ref strFilterType, ref strEmpId, ref strTemplate, ref strDateFrom, ref strDateTo, ref vntParameter, GarraRia.HRGlobalVariables.VARIATION_ID());
				
				paramList.Add(new Microsoft.Reporting.WinForms.ReportParameter(reportParameter["PARAM_ID"].ToString(), vntParameter));
			}
			
			// Connects with the cached server URL and the process's default network credentials.
			reportViewer.ServerReport.ReportServerUrl = new System.Uri(Conversions.ToString(GarraRia.Cache.Get("SSRSURL").Value));
			reportViewer.ServerReport.ReportServerCredentials.NetworkCredentials = System.Net.CredentialCache.DefaultNetworkCredentials;
			reportViewer.ServerReport.ReportPath = fncReportPath(report);
			reportViewer.ServerReport.SetParameters(paramList);
			
			string strMimeType = string.Empty;
			string strEncoding = string.Empty;
			string strOutput = Conversions.ToString(report["FORMAT_ID"]);
			// Prints when the item's FORMAT_ID is PRINT, or when it is empty and the pack's
			// OUTPUT_ID is PRINT. The printer name comes from the item's OUTPUT, or from the
			// pack's OUTPUT if that is empty.
			if (strOutput == "PRINT" | (strOutput == string.Empty & Conversions.ToString(pack["OUTPUT_ID"]) == "PRINT"))
			{
				string strDevice = Conversions.ToString(report["OUTPUT"]);
				if (strDevice == string.Empty)
				{
					strDevice = Conversions.ToString(pack["OUTPUT"]);
				}
				string strDeviceInfo = "<deviceInfo><outputformat>EMF</outputformat></deviceInfo>";
				System.Collections.Specialized.NameValueCollection renderHistoryStreamInfo = new System.Collections.Specialized.NameValueCollection();
				renderHistoryStreamInfo.Add("rs:PersistStreams", "True");
				
				// The first IMAGE render with rs:PersistStreams returns page one as EMF. Each
				// later render with rs:GetNextStream returns the next page, and the loop ends on a
				// zero-length stream.
				System.IO.Stream img = reportViewer.ServerReport.Render("IMAGE", strDeviceInfo, renderHistoryStreamInfo, out strMimeType, out strEncoding);
				System.Collections.Specialized.NameValueCollection persistStreams = new System.Collections.Specialized.NameValueCollection();
				persistStreams.Add("rs:GetNextStream", "True");
				
				while (img.Length > 0)
				{
					mReportPages.Add(img);
					img = reportViewer.ServerReport.Render("IMAGE", strDeviceInfo, persistStreams, out strMimeType, out strEncoding);
				}
				
				// Print raises PrintPage once per page until HasMorePages is false. The list and
				// the index are reset afterwards so the next printed report starts at page 0.
				using (System.Drawing.Printing.PrintDocument printDoc = new System.Drawing.Printing.PrintDocument())
				{
					printDoc.PrinterSettings.PrinterName = strDevice;
					printDoc.PrintPage += PrintReportPage;
					printDoc.Print();
				}
				
				mReportPages.Clear();
				
				mCurrentReportPage = 0;
			}
			else
			{
				System.IO.MemoryStream theStream = null;
				// Renders in the FORMAT_ID format with default device info.
				theStream = (System.IO.MemoryStream)reportViewer.ServerReport.Render(strOutput, string.Empty, null, out strMimeType, out strEncoding);
				
				string strTarget = Conversions.ToString(report["OUTPUT"]);
				// The text after "<PATH>" is joined onto the pack's OUTPUT, and any text before
				// the marker is dropped. For example "<PATH>\Pay\Jan.pdf" with pack output
				// "C:\Out\" trims and combines to "C:\Out\Pay\Jan.pdf". The base and the tail are
				// filtered separately before they are joined.
				if (strTarget.Contains("<PATH>"))
				{
					string strPath = Conversions.ToString(pack["OUTPUT"]);
					strTarget = strTarget.Substring(strTarget.IndexOf("<PATH>") + 6);
					
					strFilterType = "PAYTMPLT";
					strEmpId = GarraRia.HRGlobalFunctions.EMP_ID();
					strDateFrom = Conversions.ToString(System.DateTime.Now);
					strDateTo = Conversions.ToString(System.DateTime.Now);
					GarraRia.HRGlobalFunctions.gsubFilterVariables(ref strFilterType, ref strEmpId, ref strTemplate, ref strDateFrom, ref strDateTo, ref strPath, GarraRia.HRGlobalVariables.VARIATION_ID());
					strFilterType = "PAYTMPLT";
					strEmpId = GarraRia.HRGlobalFunctions.EMP_ID();
					strDateFrom = Conversions.ToString(System.DateTime.Now);
					strDateTo = Conversions.ToString(System.DateTime.Now);
					GarraRia.HRGlobalFunctions.gsubFilterVariables(ref strFilterType, ref strEmpId, ref strTemplate, ref strDateFrom, ref strDateTo, ref strTarget, GarraRia.HRGlobalVariables.VARIATION_ID());
					
					if (GarraRia.HRGlobalFunctions.isURL(strPath))
					{
						//REMOVE TRAILING / OR \ AND REMOVE LEADING \ OR / DEPENDING ON SLASH
						strTarget = System.IO.Path.Combine(strPath.TrimEnd('/'), strTarget.TrimStart('/')).Replace(System.IO.Path.DirectorySeparatorChar, '/');
					}
					else
					{
						strTarget = System.IO.Path.Combine(strPath.TrimEnd('\\'), strTarget.TrimStart('\\'));
					}
				}
				else
				{
					strFilterType = "PAYTMPLT";
					strEmpId = GarraRia.HRGlobalFunctions.EMP_ID();
					strDateFrom = Conversions.ToString(System.DateTime.Now);
					strDateTo = Conversions.ToString(System.DateTime.Now);
					GarraRia.HRGlobalFunctions.gsubFilterVariables(ref strFilterType, ref strEmpId, ref strTemplate, ref strDateFrom, ref strDateTo, ref strTarget, GarraRia.HRGlobalVariables.VARIATION_ID());
				}
				
				// Sends the output by HTTP PUT with "Overwrite: F", the WebDAV header that asks
				// the server not to replace an existing resource. A timeout of -1 means no
				// timeout. Closing the response completes the request.
				if (GarraRia.HRGlobalFunctions.isURL(strTarget))
				{
					System.Net.WebRequest Request = System.Net.WebRequest.Create(new System.Uri(strTarget));
					Request.Method = "PUT";
					Request.Headers.Add("Overwrite", "F");
					Request.Timeout = -1;
					Request.Credentials = System.Net.CredentialCache.DefaultCredentials;
					
					using (System.IO.Stream outStream = Request.GetRequestStream())
					{
						CopyStream(theStream, outStream);
					}
					
					Request.GetResponse().Close();
				}
				else
				{
					//Create the full directory path if it does not exist
					System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(strTarget));
					
					// File.Create replaces any existing file, and WriteTo writes the whole memory
					// buffer whatever the stream's position.
					using (System.IO.FileStream fileStream = System.IO.File.Create(strTarget))
					{
						theStream.WriteTo(fileStream);
					}
				}
			}
		}
		
		/// <summary>
		/// Joins the cached report folder, "/" and REPORT_ID, adding ".rdl" when it is missing. For
		/// example folder "/HR" and id "Payslip" give "/HR/Payslip.rdl".
		/// </summary>
		private string fncReportPath(System.Data.DataRow report)
		{
			string reportPath = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(GarraRia.Cache.Get("SSRSFOLREP").Value, "/"), report["REPORT_ID"]));
			if (reportPath.EndsWith(".rdl"))
			{
				return reportPath;
			}
			else
			{
				return reportPath + ".rdl";
			}
		}
		
		
		/// <summary>
		/// Copies in chunks of up to 4097 bytes until Read returns 0.
		/// </summary>
		private void CopyStream(System.IO.Stream input, System.IO.Stream output)
		{
			byte[] buffer = new byte[4097];
			int currentByteCount = input.Read(buffer, 0, buffer.Length);
			while (currentByteCount > 0)
			{
				output.Write(buffer, 0, currentByteCount);
				currentByteCount = input.Read(buffer, 0, buffer.Length);
			}
		}
		
		private int mCurrentReportPage; //Needed for rendering the report to page streams
		/// <summary>
		/// Expects mReportPages to hold at least one stream. It draws the current page, moves to
		/// the next one, and asks for another page while any remain.
		/// </summary>
		private void PrintReportPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
		{
			//Converts the persisted page streams built by the ReportViewer into a metafile image - which can then be drawn directly onto the printer graphics
			using (System.Drawing.Imaging.Metafile pageImage = new System.Drawing.Imaging.Metafile(mReportPages[mCurrentReportPage]))
			{
				// PageBounds is the whole sheet, so the page image is stretched over it and
				// margins are ignored.
				e.Graphics.DrawImage(pageImage, e.PageBounds);
				
				mCurrentReportPage += 1;
				e.HasMorePages = (mCurrentReportPage < mReportPages.Count);
			}
		}
		
		
		/// <summary>
		/// Fixed DispIds keep the dispatch ids stable for late-bound COM callers.
		/// </summary>
		[Guid("A4272FF1-0C75-4980-9E35-EE04E8F58D57")]
		[ComVisible(true)]
		public interface _ReportPacks
		{
			[DispId(1)] void OpenObject(object environment);
			[DispId(2)] bool RunReportPack(string reportPackId, string ignoreReportsList);
			[DispId(3)] object SchedulerCallIn(string strMethodName, object varParameters, ref string strErrorLog);
		}
		
		/// <summary>
		/// varParameters must be indexable: element 0 is the environment object and elements 1 to 9
		/// are name=value strings. Returns a boxed bool.
		/// </summary>
		public object SchedulerCallIn(string strMethodName, object varParameters, ref string strErrorLog)
		{
			strErrorLog = string.Empty;
			
			string strParam;
			
			// OpenObject, and with it Initialise, runs before the environment check, so the cache
			// lookups already depend on the environment being usable.
			OpenObject(NewLateBinding.LateIndexGet(varParameters, new object[] { 0 }, null));
			
			if (!GarraRia.HRClassFunctions.gfncOpenObject())
			{
				strErrorLog = "Environment could not be initialised.";
				return false;
			}
			
			GarraRia.HRGlobalFunctions.gsubInitialiseEnvironmentObject();
			
			
			// The method name is matched without regard to case, and any other name returns false.
			if (Microsoft.VisualBasic.Strings.UCase(strMethodName) == "REPORTPACKS")
			{
				try
				{
					// Reads at most nine parameters and stops with true at the first empty one.
					// Only REPORT_PACK_ID entries are run, using the text between the first and
					// second '='. RunReportPack's result is ignored.
					for (int lngCounter = 1; lngCounter <= 9; lngCounter++)
					{
						strParam = Convert.ToString(NewLateBinding.LateIndexGet(varParameters, new object[] { lngCounter }, null));
						if (strParam == string.Empty)
						{
							return true;
						}
						
						string[] arrParameter = Microsoft.VisualBasic.Strings.Split(strParam, "=");
						if (arrParameter[0] == "REPORT_PACK_ID")
						{
							RunReportPack(arrParameter[1], string.Empty);
						}
					}
				}
				catch (Exception e)
				{
					// Takes the text between "---&gt; " and the next "--->" in the exception's
					// full text; Singleline lets the match span line breaks. If there is no match,
					// the exception message is logged instead.
					System.Text.RegularExpressions.Match match = System.Text.RegularExpressions.Regex.Match(e.ToString(), "---&gt; (.+?)--->", System.Text.RegularExpressions.RegexOptions.Singleline);
					if (match.Success)
					{
						strErrorLog = match.Groups[1].Value;
					}
					else
					{
						strErrorLog = e.Message;
					}
					return false;
				}
				
				return true;
			}
			else
			{
				return false;
			}
		}
	}
}
