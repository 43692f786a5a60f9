Imports System.IO
Imports System.Reflection
Imports Xunit

' The connection manager's module modApp is Friend, so its members are reached by reflection.
Public Class ConnectionManagerTests

    ''' <summary>
    ''' modApp is looked up by name in the connection manager's assembly. Its members are Shared, so
    ''' they are read and set with a null target and keep their values between tests.
    ''' </summary>
    Private ReadOnly modApp As Type = GetType(connection_manager.frmConnManager).Assembly.GetType("connection_manager.modApp")

    ''' <summary>
    ''' Calls a public method of modApp by name. Without binding flags, GetMethod finds only public
    ''' members.
    ''' </summary>
    Private Function CallApp(ByVal strName As String, ParamArray args() As Object) As Object
        Return modApp.GetMethod(strName).Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub SettingsWrittenWithGfncEncryptAreReadBackByTheForm()
        ' A unique file name keeps tests from reading one another's settings. The form is given
        ' only this name and finds the file under the common application data folder.
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Dim strPath As String = Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile)
        ' Server and Database are written encrypted and the other keys plain, so the form must
        ' decrypt the first two and take the rest as written.
        File.WriteAllText(strPath, "<configuration><appSettings>" &
            "<add key=""Server"" value=""" & CStr(CallApp("gfncEncrypt", "127.0.0.1")) & """ />" &
            "<add key=""Database"" value=""" & CStr(CallApp("gfncEncrypt", "SELVOZA")) & """ />" &
            "<add key=""CompanyCode"" value=""SELV"" />" &
            "<add key=""WebRef"" value=""http://127.0.0.1/ws"" /></appSettings></configuration>")
        Try
            ' drarovikConfigFile is set before the Load handler runs, so the load reads this file.
            modApp.GetField("drarovikConfigFile").SetValue(Nothing, strFile)
            Dim objForm As New connection_manager.frmConnManager
            ' The Load handler is called directly on an unshown form, with the form itself as
            ' sender.
            GetType(connection_manager.frmConnManager).GetMethod("frmConnManager_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForm, {objForm, EventArgs.Empty})

            ' fncSetGlobalValuesFromConfig returns the path it read, which ends with the test's
            ' file name. It also fills modApp's fields with the decrypted and plain values.
            Assert.EndsWith(strFile, objForm.fncSetGlobalValuesFromConfig())
            Assert.Equal("127.0.0.1", modApp.GetField("mstrServer").GetValue(Nothing))
            Assert.Equal("SELVOZA", modApp.GetField("mstrDB").GetValue(Nothing))
            Assert.Equal("SELV", modApp.GetField("mstrCompanyCode").GetValue(Nothing))
            Assert.Equal("http://127.0.0.1/ws", modApp.GetField("mstrWebRef").GetValue(Nothing))
        Finally
            File.Delete(strPath)
        End Try
    End Sub

    <Fact>
    Public Sub SqlServerSettingsBuildAnOleDbConnectionString()
        ' mstrProvider is Shared and may still hold a provider saved by another test, so it is
        ' cleared. With no provider and DBType 0, the builder produces the sqloledb string.
        modApp.GetField("mstrProvider").SetValue(Nothing, Nothing)
        Assert.Equal("Provider=sqloledb;Data Source=127.0.0.1;Initial Catalog=SELVOZA;User Id=selvoza;Password=selvoza;",
                     CallApp("gfncBuildConnection", "0", "SELVOZA", "127.0.0.1", "selvoza", "selvoza"))
    End Sub

    ''' <summary>Writes a saved configuration (plain settings as given, the rest encrypted), then loads the form from it as after login.</summary>
    Private Function LoadSaved(ByVal strFile As String, ByVal dicSettings As Dictionary(Of String, String)) As connection_manager.frmConnManager
        ' Each value is encrypted except under keys that begin with Nav and end with URL, which
        ' stay plain. Every value is escaped so quotes, ampersands and angle brackets cannot break
        ' the attribute.
        Dim strSettings As String = String.Empty
        For Each kv In dicSettings
            Dim strValue As String = If(kv.Key.StartsWith("Nav") AndAlso kv.Key.EndsWith("URL"), kv.Value, CStr(CallApp("gfncEncrypt", kv.Value)))
            strSettings &= "<add key=""" & kv.Key & """ value=""" & Security.SecurityElement.Escape(strValue) & """ />"
        Next
        File.WriteAllText(Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile), "<configuration><appSettings>" & strSettings & "</appSettings></configuration>")
        modApp.GetField("drarovikConfigFile").SetValue(Nothing, strFile)
        Dim objForm As New connection_manager.frmConnManager
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        ' Load runs before LoadForm, so the controls are filled from the settings Load has just
        ' read.
        GetType(connection_manager.frmConnManager).GetMethod("frmConnManager_Load", flags).Invoke(objForm, {objForm, EventArgs.Empty})
        GetType(connection_manager.frmConnManager).GetMethod("LoadForm", flags).Invoke(objForm, Nothing)
        Return objForm
    End Function

    Private Shared Function Cbo(ByVal objForm As Windows.Forms.Form, ByVal strName As String) As Windows.Forms.ComboBox
        ' Finds the named control anywhere under the form and takes the first match. An unknown
        ' name throws, because the found array is empty.
        Return objForm.Controls.Find(strName, True)(0)
    End Function

    Private Shared Function Database() As Dictionary(Of String, String)
        ' Returns a new dictionary on each call, so tests can add keys without affecting one
        ' another. These main-database values are the ones every expected connection string
        ' repeats.
        Return New Dictionary(Of String, String) From {{"DBType", "0"}, {"Server", "127.0.0.1"}, {"Database", "SELVOZA"}, {"User", "selvoza"}, {"Password", "selvoza"}}
    End Function

    <Fact>
    Public Sub EachProviderReloadsAsSavedAndChangesAlone()
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Dim dicSettings As Dictionary(Of String, String) = Database()
        ' Three different providers are saved for the main, Dyn and QLS connections, so a mix-up
        ' between the combos would show.
        dicSettings.Add("Provider", "MSOLEDBSQL")
        dicSettings.Add("DynProvider", "SQLNCLI")
        dicSettings.Add("QLSProvider", "SQLNCLI11")
        Try
            Dim objForm As connection_manager.frmConnManager = LoadSaved(strFile, dicSettings)
            Assert.Equal({"MSOLEDBSQL", "SQLNCLI", "SQLNCLI11"}, {Cbo(objForm, "cboProvider").Text, Cbo(objForm, "cboProviderDyn").Text, Cbo(objForm, "cboProviderQLS").Text})
            ' Picking value 2 in the Dyn combo shows SQLNCLI10 there, while the main and QLS
            ' combos keep their saved providers.
            Cbo(objForm, "cboProviderDyn").SelectedValue = "2"
            Assert.Equal({"MSOLEDBSQL", "SQLNCLI10", "SQLNCLI11"}, {Cbo(objForm, "cboProvider").Text, Cbo(objForm, "cboProviderDyn").Text, Cbo(objForm, "cboProviderQLS").Text})

            ' The FormClosed handler is called directly. Afterwards the global environment must be
            ' a JSEnvironmentObject.objEnvironment.
            GetType(connection_manager.frmConnManager).GetMethod("frmConnManager_FormClosed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForm, {objForm, Nothing})
            Assert.IsType(Of JSEnvironmentObject.objEnvironment)(GarraRia.GlobalEnvironment.mobjEnvironment)
        Finally
            File.Delete(Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile))
        End Try
    End Sub

    ''' <summary>A second database saved with the main one's settings (keys named with its prefix and suffix) is the connection that the data functions use by its name.</summary>
    <Theory>
    <InlineData("Dyn", "1", "DYNAMICS")>
    <InlineData("QLS", "", "QLS")>
    Public Sub ASecondDatabaseThatOpensIsSetInTheEnvironment(ByVal strPrefix As String, ByVal strSuffix As String, ByVal strConnection As String)
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Dim dicSettings As Dictionary(Of String, String) = Database()
        ' Copies each main key under the prefix and suffix, so Server becomes DynServer1 or
        ' QLSServer. The second database thus has the same settings as the main one.
        For Each strKey As String In {"DBType", "Server", "Database", "User", "Password"}
            dicSettings.Add(strPrefix & strKey & strSuffix, dicSettings(strKey))
        Next
        Try
            ' Loading alone registers the second connection under its name. Because its values
            ' copy the main ones, its connection string equals the main one.
            LoadSaved(strFile, dicSettings)
            Assert.Equal("Provider=sqloledb;Data Source=127.0.0.1;Initial Catalog=SELVOZA;User Id=selvoza;Password=selvoza;",
                         GarraRia.HRDataFunctions.gfncConnectionString(strConnection))
        Finally
            File.Delete(Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile))
        End Try
    End Sub

    <Fact>
    Public Sub SaveToAConfigThatCannotBeReadIsReportedAndLeavesIt()
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Dim strPath As String = Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile)
        Try
            Dim objForm As connection_manager.frmConnManager = LoadSaved(strFile, Database())
            ' loggedIn is set so the form acts as after login. Showing it and pumping messages
            ' lets it finish opening before the click.
            modApp.GetField("loggedIn").SetValue(Nothing, True)
            objForm.Show()
            Windows.Forms.Application.DoEvents()
            ' The config is replaced with XML cut off after appSettings, so the save cannot read
            ' it.
            File.WriteAllText(strPath, "<configuration><appSettings>")
            Answer()
            ' Answer is set up first so the message raised during the click is answered OK. The
            ' click is sent as mouse messages, so the button's own handler runs.
            ClickOn(objForm.Controls.Find("cmdOK", True)(0))
            ' A dialog captioned connectionmanager reports the failure, and the file keeps its
            ' broken content unchanged.
            Assert.Contains("connectionmanager", Captions)
            Assert.Equal("<configuration><appSettings>", File.ReadAllText(strPath))
            objForm.Close()
        Finally
            File.Delete(strPath)
        End Try
    End Sub

    <Fact>
    Public Sub NavServicesAreListedFromTheServer()
        ' A local NavServer on a free port serves the pages named in a temporary data file.
        Dim intPort As Integer = FreePort()
        Dim strData As String = Path.GetTempFileName()
        File.WriteAllText(strData, "<NavData><Page name=""ChartofAccounts"" /><Page name=""GeneralLedgerSetup"" /></NavData>")
        Dim objServer As New DynamicsNavServer.NavServer(strData, intPort)
        objServer.Start()
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        ' The services list and the chart-of-accounts page both hang off this base URL on the
        ' local server.
        Dim strWS As String = "http://127.0.0.1:" & intPort & "/DynamicsNAV71/WS/CRONUS/"
        Dim dicSettings As Dictionary(Of String, String) = Database()
        dicSettings.Add("NavServicesURL", strWS & "Services")
        dicSettings.Add("NavUser", "navuser")
        dicSettings.Add("NavCOAURL", strWS & "Page/ChartofAccounts")
        Try
            Dim objForm As connection_manager.frmConnManager = LoadSaved(strFile, dicSettings)
            ' The GL setup combo lists a blank entry, the two pages served, then DrarovikSystems,
            ' which is not in the data file. The chart-of-accounts combo selects the saved URL.
            Assert.Equal({"", "ChartofAccounts", "GeneralLedgerSetup", "DrarovikSystems"}, Cbo(objForm, "cboNavGLSetupURL").Items.Cast(Of GarraRia.EvriMex).Select(Function(i) CStr(i.Value)))
            Assert.Equal(strWS & "Page/ChartofAccounts", Cbo(objForm, "cboNavCOAURL").SelectedValue)
        Finally
            ' The server is stopped and every file removed even when an assertion fails.
            objServer.Stop()
            File.Delete(strData)
            File.Delete(Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile))
        End Try
    End Sub

    ''' <summary>A page that answers every request with the same HTML, as a sign-in page does.</summary>
    Private Class SignInPage
        Inherits DynamicsNavServer.LocalServer

        ''' <summary>
        ''' The HTML returned for every request.
        ''' </summary>
        Private ReadOnly strPage As String

        Public Sub New(ByVal intPort As Integer, ByVal strPage As String)
            MyBase.New(intPort)
            Me.strPage = strPage
        End Sub

        ''' <summary>
        ''' Every request gets status 200 and the same HTML, whatever its path.
        ''' </summary>
        Protected Overrides Sub Handle(ByVal ctx As Net.HttpListenerContext)
            Reply(ctx, 200, "text/html", strPage)
        End Sub

        ''' <summary>
        ''' Overridden to do nothing when a request fails.
        ''' </summary>
        Protected Overrides Sub Failed(ByVal ctx As Net.HttpListenerContext, ByVal ex As Exception)
        End Sub
    End Class

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 makes the system choose a free loopback port. The port is read and
        ' released for the test server to take.
        Dim objPort As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        objPort.Start()
        FreePort = CType(objPort.LocalEndpoint, Net.IPEndPoint).Port
        objPort.Stop()
    End Function

    ''' <summary>A page that does not parse is reported before "no services"; one that parses but lists no services gets that message alone.</summary>
    <Theory>
    <InlineData("<html><body>Sign in<br></body></html>", 2)>
    <InlineData("<html><body>Sign in<br/></body></html>", 1)>
    Public Sub NavServicesPageThatIsNotAServiceListIsReported(ByVal strPage As String, ByVal intMessages As Integer)
        Dim intPort As Integer = FreePort()
        Dim objServer As New SignInPage(intPort, strPage)
        objServer.Start()
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Try
            Dim objForm As connection_manager.frmConnManager = LoadSaved(strFile, Database())
            modApp.GetField("loggedIn").SetValue(Nothing, True)
            objForm.Show()
            ' The NAV tab is opened by a mouse click at the centre of its tab rectangle, and the
            ' URL and user are typed key by key. The form's own event handlers therefore see the
            ' input.
            Dim tbc As Windows.Forms.TabControl = objForm.Controls.Find("tbcConnectionManager", True)(0)
            Dim rctTab As Drawing.Rectangle = tbc.GetTabRect(tbc.TabPages.IndexOf(objForm.Controls.Find("tabDynamicsNAV", True)(0)))
            ClickOn(tbc, rctTab.X + rctTab.Width \ 2, rctTab.Y + rctTab.Height \ 2)
            TypeKeys(objForm.Controls.Find("txtNAVServicesURL", True)(0), "http://127.0.0.1:" & intPort & "/DynamicsNAV71/WS/CRONUS/Services")
            TypeKeys(objForm.Controls.Find("txtNAVUser", True)(0), "navuser")
            ' Set up before discovery, so every message is answered OK and its caption kept. The
            ' test data says how many messages appear.
            Answer()
            ClickOn(objForm.Controls.Find("cmdNAVDiscover", True)(0))
            ' <br> does not parse as XML and yields two messages. <br/> parses but lists no
            ' services and yields one. All the messages share one caption.
            Assert.Equal(Enumerable.Repeat("Dynamics NAV", intMessages), Captions)
            objForm.Close()
        Finally
            objServer.Stop()
            File.Delete(Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile))
        End Try
    End Sub

End Class
