Imports System.IO
Imports System.Reflection
Imports Xunit

' The connection manager's module modApp is Friend, so its members are reached by reflection.
Public Class ConnectionManagerTests

    Private ReadOnly modApp As Type = GetType(connection_manager.frmConnManager).Assembly.GetType("connection_manager.modApp")

    Private Function CallApp(ByVal strName As String, ParamArray args() As Object) As Object
        Return modApp.GetMethod(strName).Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub SettingsWrittenWithGfncEncryptAreReadBackByTheForm()
        Dim strFile As String = "cmtest_" & Guid.NewGuid.ToString("N") & ".config"
        Dim strPath As String = Path.Combine(GarraRia.DotNetFunctions.gfncGetCommonAppDataPath(), strFile)
        File.WriteAllText(strPath, "<configuration><appSettings>" &
            "<add key=""Server"" value=""" & CStr(CallApp("gfncEncrypt", "127.0.0.1")) & """ />" &
            "<add key=""Database"" value=""" & CStr(CallApp("gfncEncrypt", "SELVOZA")) & """ />" &
            "<add key=""CompanyCode"" value=""SELV"" />" &
            "<add key=""WebRef"" value=""http://127.0.0.1/ws"" /></appSettings></configuration>")
        Try
            modApp.GetField("drarovikConfigFile").SetValue(Nothing, strFile)
            Dim objForm As New connection_manager.frmConnManager
            GetType(connection_manager.frmConnManager).GetMethod("frmConnManager_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objForm, {objForm, EventArgs.Empty})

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
        modApp.GetField("mstrProvider").SetValue(Nothing, Nothing)
        Assert.Equal("Provider=sqloledb;Data Source=127.0.0.1;Initial Catalog=SELVOZA;User Id=selvoza;Password=selvoza;",
                     CallApp("gfncBuildConnection", "0", "SELVOZA", "127.0.0.1", "selvoza", "selvoza"))
    End Sub

End Class
