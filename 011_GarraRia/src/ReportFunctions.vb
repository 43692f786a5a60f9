Imports System.Collections
Imports System.Collections.Generic

' General NET functions to work with reports (both legacy "case-specific" ones and the "new generation" ones)
Public Module ReportFunctions

   ''' <summary>Get Standard reports items by evaluating Standard reports folders stored in HREnvironment global variable "SSRSReports"
   ''' <para>If there is no Standard Reports folder on SSRS settings table, no folders found is consider ok and nothing is added to "SSRSReports" global variable</para>
   ''' </summary>
   ''' <remarks>the folder items are stored into global variable (collection of Key/Value pairs separated by ;)</remarks>
   Public Sub SetStandardSSRSReports()
      Dim sSTDRepFolder As String
      Dim sSTDRepFolderName As String
      Dim sReportURL As String
      Dim sDebugSSRS As String

      ' DEBUG_SSRS only adds trace lines to C:\temp\ssrs.txt; report loading does not depend on
      ' it.
      sDebugSSRS = gfncINI("DEBUG_SSRS", True)
      sReportURL = ReportFunctions.GetReportURL()
      If gfncBoolean(sDebugSSRS) Then gsubOutputToDisk("C:\temp\ssrs.txt", "ssrsURL = " & sReportURL & vbCrLf, False)
      If sReportURL <> String.Empty Then
         sSTDRepFolderName = gGetParameter("UK", "ADM", "SSRSFOLREP", "", "")
         If gfncBoolean(sDebugSSRS) Then gsubOutputToDisk("C:\temp\ssrs.txt", "ssrsStandardReports = " & sSTDRepFolderName & vbCrLf, False)
         ' if found Standard reports folder name, add all reports as HREnv global variable (async call)
         If sSTDRepFolderName <> String.Empty Then
            Dim client As IReportService = CreateReportService(sReportURL)
            AddHandler client.ListReportsCompleted, AddressOf AddReportsToEnvironment
            ' The call returns at once and AddReportsToEnvironment stores the list later, so
            ' SSRSReports may still be unset right after this sub.
            client.ListReportsAsync(sSTDRepFolderName, True)
         End If
      End If
   End Sub

   ''' <summary>Adds all reports to HREnvironment global variables to collection of Key/Value pairs separated by ;
   ''' <para>Used as a listener to collect the completed call of SetStandardSSRSReports</para></summary>
   ''' <param name="sender">calling object</param>
   ''' <param name="reportsList">list of resports found in standard reports folder</param>
   ''' <remarks>each item contains 2 values of Key/Value - full path to the report and its name</remarks>
   Private Sub AddReportsToEnvironment(ByVal sender As Object, ByVal reportsList As System.Collections.Generic.List(Of GarraRia.ReportService.CatalogItem))
      Dim sbReports As Text.StringBuilder

      If Not reportsList Is Nothing Then
         If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "reportsList.Count = " & reportsList.Count.ToString() & vbCrLf, False)
         ' An empty or missing list leaves any earlier SSRSReports value unchanged.
         If reportsList.Count >= 1 Then
            sbReports = New Text.StringBuilder
            For Each report As GarraRia.ReportService.CatalogItem In reportsList
               ' Entries take the form Path=Name; e.g. "/Std/A=A;/Std/B=B" once the trailing
               ' separator is removed below.
               sbReports.Append(report.Path & "=" & report.Name & ";")
               If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "report.Path = " & report.Path.ToString() & ", report.Name = " & report.Name.ToString() & vbCrLf, False)
            Next
            If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "reports.ToString = " & sbReports.ToString() & vbCrLf, False)
            If sbReports.Length >= 1 Then
               ' Drops the trailing ";" so the string ends with the last Name.
               sbReports.Remove(sbReports.Length - 1, 1)
            End If
            If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "reports.ToString = " & sbReports.ToString() & vbCrLf, False)
            mobjEnvironment.HREnvironment.GlobalVariable("SSRSReports") = sbReports.ToString()
            If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "mobjEnvironment.HREnvironment.GlobalVariable('SSRSReports') = " & mobjEnvironment.HREnvironment.GlobalVariable("SSRSReports") & vbCrLf, False)
         End If
      Else
         If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "reportsList Is Nothing - found no reports" & vbCrLf, False)
      End If
   End Sub

   ''' <summary>Gets the URL to the (legacy case-specific) report web service</summary>
   ''' <returns>actual string value of SSRSURL Env Variable</returns>
   Public Function GetReportURL() As String
      Dim Item As Cache.CacheItem

      Item = Cache.Get("SSRSURL")

      ' make a temp reference to avoid multithreading problems
      Dim sReportURL As String = String.Empty

      ' The first call reads the parameter and caches it; later calls return the cached value
      ' without reading the parameter again.
      If Item Is Nothing Then
         sReportURL = gGetParameter("UK", "ADM", "SSRSURL", "", "")
         Cache.Add("SSRSURL", sReportURL)
      Else

         Return CStr(Item.Value)

      End If

      Return sReportURL

   End Function

   ''' <summary>Decides which version of the ReportService web service to use, displaying the relevent report values, and creates an instance of the ReportService object to be used within this class.</summary>
   ''' <returns>An instance of ReportService, which should be used in order to extract any external reports.</returns>
   Private Function CreateReportService(ByRef url As String) As IReportService

      Dim Item As Cache.CacheItem

      Item = Cache.Get("SSRSSP")

      Dim useSP1 As Boolean = False

      If Item Is Nothing Then
         ' Only a leading uppercase "Y" selects the 2010 endpoint; a blank or any other value uses
         ' 2005. The choice is cached for the session.
         useSP1 = Left(gGetParameter("UK", "ADM", "SSRSSP", "", ""), 1) = "Y"
         Cache.Add("SSRSSP", useSP1)
      Else
         useSP1 = CBool(Item.Value)
      End If

      ' Create the web-service instance and assign credentials
      Dim ReportService As IReportService
      If useSP1 = True Then
         ' url is ByRef, so the caller's variable keeps the appended endpoint; callers must not
         ' append it again.
         url &= "/ReportService2010.asmx"
         ReportService = New ReportService2010
      Else
         url &= "/ReportService2005.asmx"
         ReportService = New ReportService2005
      End If

      If gfncBoolean(gfncINI("DEBUG_SSRS", True)) Then gsubOutputToDisk("C:\temp\ssrs.txt", "Reportservice url = " & url & vbCrLf, False)

      ReportService.URL = url
      ReportService.Credentials = System.Net.CredentialCache.DefaultNetworkCredentials

      Return ReportService

   End Function

   ''' <summary>This method is called when a user wishes to export a bespoke report. It will then retrieve a list of reports from the Folder parameter that 
   ''' is found on SSRS setting table</summary>
   ''' <returns>Returns a list of external reports.</returns>
   Public Function GetExternalSSRSReports() As List(Of ReportService.CatalogItem)

      Dim url As String = ReportFunctions.GetReportURL()
      If url = String.Empty Then Return Nothing

      Dim reportsFolder As String = gGetParameter("UK", "ADM", "SSRSFOLEXT", "", "")
      If reportsFolder = String.Empty Then Return Nothing

      Dim ReportService As IReportService = CreateReportService(url)

      ' Nothing is returned when the URL or folder is unset or the service returns no list, so
      ' callers must check for it.
      Dim exportedResports As List(Of ReportService.CatalogItem) = Nothing

      Dim result As List(Of ReportService.CatalogItem) = ReportService.ListReports(reportsFolder, True)
      If (result IsNot Nothing) Then
         ' Copies into a new list so the caller does not hold the service's own list.
         exportedResports = New List(Of ReportService.CatalogItem)
         exportedResports.AddRange(result)
      End If

      Return exportedResports

   End Function

   ''' <summary>This method is called when a user wishes to export a bespoke report. It will then retrieve a list of reports from the Folder parameter that 
   ''' is found on SSRS setting table. It will combine the module passed in through with "CUSTREP" which is needed to produce 
   ''' the bespoke report parameter name e.g. "ADMCUSTREP" </summary>
   ''' <param name="moduleKey"> Parameter is required to identify custom reports. It is the module key (without PS) that the custom reports are for e.g. "HRA" </param>
   ''' <returns>Returns a list of custom reports if the necessary parameter exist. If the parameter is set to blank or does not exist
   ''' Nothing is returned </returns>
   Public Function GetModuleSSRSReports(ByVal moduleKey As String) As List(Of ReportService.CatalogItem)

      ' A blank key returns Nothing; e.g. "HRA" looks up the parameter "HRACUSTREP".
      If moduleKey = String.Empty Then Return Nothing

      Dim url As String = ReportFunctions.GetReportURL()
      If url = String.Empty Then Return Nothing

      ' Get the bespoke reports folder
      Dim parameterName As String = moduleKey & "CUSTREP"

      Dim Item As Cache.CacheItem

      Item = Cache.Get(parameterName)

      Dim reportsFolder As String = String.Empty

      If Item Is Nothing Then
         reportsFolder = gGetParameter("UK", "ADM", parameterName, "", "")

         If reportsFolder = String.Empty Then
            ' A blank folder is cached as Nothing; if the cache returns that entry, CStr yields an
            ' empty string and the call ends without reading the parameter again.
            Cache.Add(parameterName, Nothing)
            Return Nothing
         End If

         Cache.Add(parameterName, reportsFolder)
      Else
         reportsFolder = CStr(Item.Value)
         If reportsFolder = String.Empty Then
            Return Nothing
         End If
      End If

      Dim ReportService As IReportService = CreateReportService(url)

      ReportService.URL = url
      ' Replaces the DefaultNetworkCredentials set in CreateReportService; the URL already carries
      ' the endpoint appended there.
      ReportService.Credentials = System.Net.CredentialCache.DefaultCredentials

      Dim customReports As List(Of ReportService.CatalogItem) =
         ReportService.ListReports(reportsFolder, True)

      ' The service's list is returned as is, unlike GetExternalSSRSReports, which copies it.
      Return customReports

   End Function


End Module
