Option Strict Off
Option Explicit On

Imports System.IO
Imports GarraRia

''' <summary>
''' Connects as the program does: the settings file written encrypted (as the connection
''' manager writes it) is read by ReadAppConfig and turned into a connection string.
''' </summary>
Public Class DatabaseFixture

    ''' <summary>
    ''' Writes a temporary settings file, reads it back into a connection string, and puts the
    ''' resulting environment in the global slot every test uses.
    ''' </summary>
    Public Sub New()
        ' A GUID in the name keeps repeated or parallel runs from sharing one file.
        Dim strConfig As String = Path.Combine(Path.GetTempPath(), "GarraRiaTests." & Guid.NewGuid.ToString("N") & ".SelvoZa.exe.config")
        Dim strSettings As String = String.Empty
        For Each arrSetting As String() In {New String() {"DBType", "2"}, New String() {"Server", "127.0.0.1"}, New String() {"Database", "SELVOZA"}, New String() {"User", "selvoza"}, New String() {"Password", "selvoza"}, New String() {"Provider", "SQLOLEDB"}}
            ' Each value is encrypted as the program stores it, then XML-escaped so the cipher
            ' text is valid inside the value attribute.
            strSettings &= "<add key=""" & arrSetting(0) & """ value=""" & Security.SecurityElement.Escape(HRCryptoFunctions.EncryptSettings(arrSetting(1))) & """ />"
        Next
        File.WriteAllText(strConfig, "<?xml version=""1.0""?><configuration><appSettings>" & strSettings & "</appSettings></configuration>")

        Dim appConfig As New Dictionary(Of String, String)
        HRGlobalFunctions.ReadAppConfig(strConfig, appConfig)
        ' The file is deleted as soon as it is read; only the dictionary is needed after this.
        File.Delete(strConfig)
        Dim objEnvironment As New JSEnvironmentObject.objEnvironment
        ' True sets the connection string built from the six decrypted settings.
        objEnvironment.ConnectionString(HRGlobalFunctions.BuildConnectionString(appConfig("DBType"), appConfig("Server"), appConfig("Database"), appConfig("User"), appConfig("Password"), appConfig("Provider")), True)
        objEnvironment.CompanyCode = "SELV"
        objEnvironment.HREnvironment.UserCode = "ADMIN"
        ' Stored last, so the forms and helpers pick up the environment only once it is fully set
        ' up.
        GlobalEnvironment.mobjEnvironment = objEnvironment
    End Sub

End Class
