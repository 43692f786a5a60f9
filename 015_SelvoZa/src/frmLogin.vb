Imports ADODB
Imports Microsoft.Win32
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRScreenFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.GlobalEnvironment
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HREnvironmentTwo
Imports GarraRia.JSMsgBox
Imports JSMessage.frmMsgBox
Imports GarraRia.JSGrid
Imports GarraRia.QLSOptions
Imports GarraRia.HRCalendar
Imports System.Xml
Imports System.IO
Imports GarraRia.AgressoWebService
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.DirectoryServices
Imports System.Runtime.InteropServices
Imports GarraRia.HRCryptoFunctions
Imports GarraRia
Imports GarraRia.Debouncer

Public Class frmLogin

    Private Enum DBType
        SQL_7
        SQL_7_TRUSTED
        SQL_2005
        SQL_2005_TRUSTED
        SQL_2008
        SQL_2008_TRUSTED
        ORACLE
        ORACLE_TRUSTED
    End Enum

    Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    Private Declare Function ShowWindow Lib "user32" (ByVal handle As IntPtr, ByVal nCmdShow As Integer) As Integer

    <DllImport("user32.dll")>
    Private Shared Function GetWindowPlacement(ByVal hWnd As IntPtr, ByRef lpwndpl As HRGlobalVariables.WINDOWPLACEMENT) As Boolean
    End Function

    Private mintTriesRemaining As Integer = 3
    Private mForceExit As Boolean = False
    Private appConfig As Dictionary(Of String, String)

    Private mLDAPServer As String
    Private mSSO As Boolean
    Private mLDAPAdminUser As String = String.Empty

    ''' <summary>
    ''' Configs
    ''' </summary>
    Private arrConfigs As New ArrayList
    Private DEFAULTCONFIG As String = "SelvoZa.exe.config"
    Private arrConfigsUnfiltered As New ArrayList
    Private cboConfigFilter As String = ""
    Private blLoadingConfigCombo As Boolean = False
    Private _searchDebouncer As Debouncer

    ''' <summary>
    ''' Change the small image used by the system to the organisation variation one.
    ''' </summary>
    ''' <remarks>Only change if a specific organisation variation has been configured.</remarks>
    Private Sub subChangeLogo()

        ' Only change if variation is specified
        If String.IsNullOrEmpty(gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty)) Then Exit Sub

        ' Change the module icon to the variation icon
        With GlobalEnvironment.mobjEnvironment
            .AppGPImage = Regex.Replace(.AppGPImage, "module-icon", "module-icon-" & gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty))
            .AppImage(.AppGPImage)
        End With

    End Sub

    Private Sub EnforceOneInstance()
        Dim oProcess As Process = Nothing
        Dim oThisProcess As Process = Process.GetCurrentProcess()
        Dim arrProcess As Process()
        Dim intTotalMySession As Integer
        Dim blAlreadyRunning As Boolean = False

        ' Retrieve all the current SelvoZa running instances in the same SessionID.
        arrProcess = Process.GetProcessesByName("SelvoZa")

        ' Get the total number of SelvoZa instances running in the same SessionID.
        intTotalMySession = 0
        For Each oProcess In arrProcess
            If oProcess.SessionId = oThisProcess.SessionId Then
                intTotalMySession = intTotalMySession + 1
            End If
        Next oProcess

        For Each oProcess In arrProcess

            ' Make sure that we do not try to kill or put on top our running process.
            If oProcess.Id = oThisProcess.Id Then
                oProcess = Nothing
            ElseIf oProcess.SessionId = oThisProcess.SessionId Then
                ' Check to see whether our already running instance is in the same SessionID.
                ' Do not want to kill or put on top a SelvoZa instance running in another SessionID.

                ' Kill the Process if there are more than two (2); otherwise show it
                If intTotalMySession > 2 Then
                    intTotalMySession = intTotalMySession - 1

                    oProcess.Kill()

                Else

                    If oProcess.MainWindowHandle <> IntPtr.Zero Then

                        Dim placement As New HRGlobalVariables.WINDOWPLACEMENT()
                        GetWindowPlacement(oProcess.MainWindowHandle, placement)

                        If placement.showCmd = 2 Then ShowWindow(oProcess.MainWindowHandle, 9) 'SW_RESTORE = 9.

                    End If

                    SetForegroundWindow(oProcess.MainWindowHandle)
                    blAlreadyRunning = True

                End If

            End If

        Next oProcess

        If blAlreadyRunning Then
            'Kill our application process so that there is only ONE instance.
            oThisProcess.Kill()

        End If

    End Sub

    Private Sub frmLogin_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim strApplicationVersion As String = System.Windows.Forms.Application.ProductVersion.ToString

        _searchDebouncer = New Debouncer(TimeSpan.FromSeconds(0.75), AddressOf Search)

        ' Append the application version if there is one
        If strApplicationVersion <> String.Empty Then _
            Me.Text &= " (" & strApplicationVersion & ")"

        subIdentifyConfigs(arrConfigs)

        ' Backup of the unfiltered collection
        arrConfigsUnfiltered = arrConfigs

        ' Enforce only one instance of SelvoZa on the same SessionID.
        If Not gfncBoolean(gfncINI("ENABLE_MULTI_INSTANCE", True)) Then _
            EnforceOneInstance()

        ' Retrieve the config file
        Dim strConfigFile As String = Assembly.GetExecutingAssembly.GetName().Name & ".exe.config"

        ' Is there a command line supplied config file
        With My.Application.CommandLineArgs

            ' Only 2 are accepted, 1 - the switch, 2 - the config file
            If .Count > 1 AndAlso .Item(0) = "-config" Then _
                strConfigFile = .Item(1)

        End With

        Dim blUsingDefaultConfig As Boolean = False

        ' Load the available config
        If gfncFileExists(strConfigFile) Then

            ReadAppConfig(strConfigFile, appConfig)

            If appConfig.ContainsKey("DefaultConfig") Then

                If gfncBoolean(appConfig("DefaultConfig")) Then
                    ' The config is a default config from a previous version
                    blUsingDefaultConfig = False

                End If

            Else

                ' We are using the default config in the startup folder
                DEFAULTCONFIG = strConfigFile
                blUsingDefaultConfig = True

            End If

        End If

        ' Not using the default so attempt using existing paths and pointers
        If Not blUsingDefaultConfig Then

            ' First check the current folder for custom named config file (Specific names like selvoza.[custom].config)
            appPath = gfncGetConfigPath(strConfigFile)

            Select Case appPath
                Case String.Empty
                    ' Last attempt to find a configuration file is the common app data folder (+appname+.config)
                    LocateAppConfigFile(gfncGetCommonAppDataPath() & "\" & strConfigFile, appConfig)

                Case Else
                    ' Found something default or pointer in the startup
                    Dim strConfigPath As String = appPath & "\" & strConfigFile
                    ReadAppConfig(strConfigPath, appConfig)

                    ' Save this as the default config
                    DEFAULTCONFIG = strConfigFile

            End Select

        End If

        ' Check verification original config or pointer, then store and set as default if valid
        If Not VerifyAppConfig(appConfig) Then

            ' First, see if there is a pointer file which redirects to the actual config file
            If appConfig IsNot Nothing AndAlso appConfig.ContainsKey("DrarovikPointer") Then

                Dim strPointer As String = appConfig("DrarovikPointer")
                ReadAppConfig(strPointer, appConfig)

                ' Save this as the default config
                DEFAULTCONFIG = strPointer

                ' Make sure the newly loaded config is valid
                If Not VerifyAppConfig(appConfig) Then

                    MsgBox("No valid configuration file found.", MsgBoxStyle.Critical, "Configuration File")

                    Close()
                    Exit Sub

                End If

            Else

                MsgBox("No valid configuration file found.", MsgBoxStyle.Critical, "Configuration File")

                Close()
                Exit Sub

            End If

        End If

        subPopulateConfigCBO(False)

        ' Set the GlobalEnvironment config file
        mstrConfigFile = DEFAULTCONFIG

        ApplyConfig()

    End Sub

    ''' <summary>
    ''' Apply the selected config against the running application.
    ''' </summary>
    Private Sub ApplyConfig()
        If Not VerifyDBAppConfig() Then
            MsgBox("Please ensure the database connection details are available.", MsgBoxStyle.Critical, "Database Connection")

            Close()
            Exit Sub

        End If

        If Not SetEnvironment() Then

            Close()
            Exit Sub
        End If

        ' Check we have a database
        If Not isDatabaseCreated() Then
            MsgBox("Please use the Create Database utility in the Connection Manager before running the software.", MsgBoxStyle.Information, "Database")

            Close()
            Exit Sub

        End If

        ' Populate the web client
        If ABWWebServiceSet() Then
            LoginABWWebService()
            GlobalEnvironment.mstrWebRef = appConfig.Item("WebRef")
        End If

        Dim orgId As String, orgName As String, configXml As String
        orgId = gGetParameter(String.Empty, "JSE", "ORG_ID", String.Empty)
        orgName = gGetParameter(String.Empty, "JSE", "ORG_NAME", String.Empty)
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Drarovik\Organisation", "ID", orgId)
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\Software\Drarovik\Organisation", "Name", orgName)

        If orgId = String.Empty OrElse orgName = String.Empty Then
            MsgBox("No registration details found. Please run the Connection Manager.", MsgBoxStyle.Critical, "Registration")
            Me.Close()
            Exit Sub
        End If

        If Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location).Contains("Drarovik") Then
            ' Set the configure xml file
            configXml = gGetParameter("UK", "JSE", "CONFIG_XML", "", "config.xml")
        Else
            configXml = gGetParameter("UK", "JSE", "CONFIG_XML", "", "PSconfig.xml")
        End If

        'Define Parameter/win.ini
        GlobalEnvironment.mobjEnvironment.HREnvironment.SetConfigFile(configXml)

        ' Update the default logo for the application
        If String.IsNullOrEmpty(gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty)) Then

            picLogo.Load(gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("logo")))

        Else
            Dim strWellKnownLogoResource As String = gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("logo"))

            Dim strVerticalImageResource As String = Regex.Replace(strWellKnownLogoResource, "logo", "logo-" & gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty))

            'Verify if customer logo is available
            If File.Exists(strVerticalImageResource) Then
                picLogo.Load(strVerticalImageResource)
            Else
                picLogo.Load(gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("logo")))

            End If

            If File.Exists(gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon"))) Then
                Icon = New Icon(gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon")))
            End If

        End If

        ' Determine whether authentication is required
        If Not LoginNeeded() Then
            VersionChecks()
            LoadDesktop()
        End If

        'Disable the Enter User ID options if active directory is configured
        If Me.mSSO AndAlso gfncAdministrator("") Then
            Me.txtUSER_ID.Enabled = False
        End If

    End Sub

    Private Function VerifyDBAppConfig() As Boolean

        'Check if the connection is properly configured and catch any exceptions
        Dim fullString As String
        Try
            fullString = appConfig("FullString")
        Catch ex As Exception
            fullString = ""
        End Try

        If fullString.Length > 0 Then
            Return True
        End If
        'Else do old-style test

        Dim intDBType As Integer = If(IsNumeric(appConfig("DBType")), CInt(appConfig("DBType")), -1)

        ' DBType
        If appConfig("DBType") = String.Empty OrElse Not IsNumeric(appConfig("DBType")) Then
            Return False

        ElseIf intDBType < 0 OrElse intDBType > 7 Then
            Return False

        ElseIf (intDBType = DBType.SQL_7 Or intDBType = DBType.SQL_2005 Or intDBType = DBType.SQL_2008 Or intDBType = DBType.ORACLE) AndAlso appConfig("User") = String.Empty Then
            Return False

        ElseIf intDBType <> DBType.ORACLE AndAlso intDBType <> DBType.ORACLE_TRUSTED AndAlso appConfig("Database") = String.Empty Then
            Return False

        End If

        Return True

    End Function

    Private Function SetEnvironment() As Boolean

        ' Build the connection string
        Dim strConnection As String
        Dim fullString As String = ""
        Dim dbProvider As String = ""

        Try
            fullString = appConfig("FullString")
        Catch ex As Exception
            fullString = ""
        End Try

        Try
            dbProvider = appConfig("Provider")
        Catch ex As Exception
            dbProvider = "sqloledb"
        End Try

        If fullString.Length > 0 Then

            strConnection = fullString

        Else

            strConnection = BuildConnectionString(appConfig("DBType"),
                                                  appConfig("Server"),
                                                  appConfig("Database"),
                                                  appConfig("User"),
                                                  appConfig("Password"),
                                                  dbProvider)

        End If


        ' Verify the connection string
        If Not IsValidConnection(strConnection) Then

            MsgBox("Cannot connect to the database server." & vbNewLine & "Please verify the access credentials in the Connection Manager.", MsgBoxStyle.Critical, "Login")

            Return False

        Else

            ' Connect and set up some important environment variables
            HRGlobalFunctions.SetEnvironment(strConnection, appConfig("User"), appConfig("DBType"))

        End If

        ' Check if a dynamics connection string has been specified or if we need to create it
        If appConfig.ContainsKey("DynDatabase1") Then


            Dim dynFullString As String = ""
            Try
                dynFullString = appConfig("DynFullString")
            Catch ex As Exception
                dynFullString = ""
            End Try

            If dynFullString <> String.Empty Then

                ' Always overwrite the Dynamic Connection String with FULL
                If IsValidConnection(dynFullString) Then
                    mobjEnvironment.ConnectionDYNAMICS(dynFullString, True)
                End If

            ElseIf appConfig("DynServer1") <> String.Empty Then

                Dim strDYNConnection As String

                ' Build the connection string

                Try
                    dbProvider = appConfig("DYNProvider")
                Catch ex As Exception
                    dbProvider = "sqloledb"
                End Try

                strDYNConnection = BuildConnectionString(appConfig("DBType"), appConfig("DynServer1"), appConfig("DynDatabase1"), appConfig("DynUser1"), appConfig("DynPassword1"), dbProvider)

                ' Verify the connection string
                If IsValidConnection(strDYNConnection) Then

                    ' Connect
                    mobjEnvironment.ConnectionDYNAMICS(strDYNConnection, True)

                End If

            End If

        End If

        ' Check if there is Nav config to load up which will provide global vars
        If appConfig.ContainsKey("NavUser") AndAlso appConfig("NavUser") <> String.Empty AndAlso appConfig("NavPassword") <> String.Empty Then
            ' Seems there is at least one config, so load it up into environment

            With mobjEnvironment.HREnvironment

                .GlobalVariable("NavGenJournalURL") = appConfig("NavGenJournalURL")
                .GlobalVariable("NavCOAURL") = appConfig("NavCOAURL")
                .GlobalVariable("NavGLSetupURL") = appConfig("NavGLSetupURL")
                .GlobalVariable("NavProjectsURL") = appConfig("NavProjectsURL")
                .GlobalVariable("NavUser") = appConfig("NavUser")
                .GlobalVariable("NavPassword") = appConfig("NavPassword")
                .GlobalVariable("NavDomain") = appConfig("NavDomain")

            End With

        End If


        ' Check if a QLS Database connection string has been specified or if we need to create it
        If appConfig.ContainsKey("QLSDatabase") Then

            Dim qlsFullString As String = ""
            Try
                qlsFullString = appConfig("QLSFullString")
            Catch ex As Exception
                qlsFullString = ""
            End Try

            If qlsFullString <> String.Empty Then

                If IsValidConnection(qlsFullString) Then
                    mobjEnvironment.ConnectionQLS(qlsFullString, True)
                End If

            ElseIf appConfig("QLSServer") <> String.Empty Then
                Dim strQLSConnection As String

                ' Build the connection string
                Try
                    dbProvider = appConfig("QLSProvider")
                Catch ex As Exception
                    dbProvider = "sqloledb"
                End Try

                strQLSConnection = BuildConnectionString(appConfig("DBType"), appConfig("QLSServer"), appConfig("QLSDatabase"), appConfig("QLSUser"), appConfig("QLSPassword"), dbProvider)

                ' verify that we have the correct information to connect using the appromapriate method
                If IsValidConnection(strQLSConnection) Then

                    ' Connect
                    mobjEnvironment.ConnectionQLS(strQLSConnection, True)


                End If

            End If


        End If

        ' Update the default logo for the application
        subChangeLogo()

        Return True

    End Function

    Private Function isDatabaseCreated() As Boolean

        Return gfncFieldExists("PNLEMPMST.EMP_ID", "", True)

    End Function

    Private Sub VersionChecks()

        CheckAppVersion()
        CheckDataVault()

    End Sub

    Private Function ABWWebServiceSet() As Boolean

        If Not appConfig.ContainsKey("WebClient") Then Return False

        ' Check if company code is populated, if not assume JSE and populate with dummy code
        If appConfig("WebClient") = String.Empty AndAlso mobjEnvironment.CompanyCode = String.Empty Then
            mobjEnvironment.CompanyCode = "HOLDER"
        End If

        If appConfig("WebRef") = String.Empty Then
            Return False
        End If

        Return True

    End Function

    Private Sub LoginABWWebService()

        Try
            GlobalEnvironment.mobjWSCredentials = New WSCredentials
            GlobalEnvironment.mobjWSCredentials.Username = appConfig("WebUser")
            GlobalEnvironment.mobjWSCredentials.Password = appConfig("WebPassword")
            GlobalEnvironment.mobjWSCredentials.Client = appConfig("WebClient")
            GlobalEnvironment.mobjWebService = New QueryEngineService200606DotNet
            GlobalEnvironment.mobjWebService.Url = appConfig("WebRef")

            GlobalEnvironment.mbolWebServiceLoggedIn = TestABWWebServiceLogin()
        Catch ex As Exception
            MsgBox("ABW Web Service initialisation failed.", MsgBoxStyle.Exclamation, "ABW Web Service")
        End Try

    End Sub

    Private Function TestABWWebServiceLogin() As Boolean

        Try
            GlobalEnvironment.mobjWebService.GetTemplateList(String.Empty, String.Empty, GlobalEnvironment.mobjWSCredentials)
            TestABWWebServiceLogin = True
        Catch
            TestABWWebServiceLogin = False
        End Try

    End Function

    Private Function LoginNeeded() As Boolean

        If Strings.Left(UCase(Trim(gGetParameter("UK", "PNL", "ABW_LINK", ""))), 1) = "Y" Then

            ' Use the parameter file supplied user name
            SetDetailsForAutomaticLogin("APP_USER")
            gSetParameter("APP_USER", "PNL", "SIRHEFE", "HE")
            ' Then clean up
            gSetParameter(String.Empty, "PNL", "SIRHEFE", "HE")

            Return False
        End If

        ' Check to see if SSO used and whether an LDAP server is going to be used
        mLDAPServer = gGetParameter("UK", "JSE", "LDAPSERVER", "")
        mSSO = gfncBoolean(gGetParameter("UK", "JSE", "USE_SSO", ""))

        If mSSO Then
            ' If no LDAP server then can assume no LDAP check can be made so will just pass through
            If mLDAPServer <> String.Empty Then
                ' Now check that user calling into the application is authenticated
                If Not IsLDAPAuthenticated(True) Then
                    MsgBox("Your Windows User Name could not be authenticated. Please try again or contact your System Administrator", MsgBoxStyle.Critical, "Authentication")
                    Return True
                End If
            End If
            ' Using SSO; 'automated' login
            ' Get the user and set the appropriate environment vars which will tell the app who
            ' the present user is
            Dim windowsUserId As String = System.Environment.UserName
            Dim appUser As String = GetUserFromWindowsUserName(windowsUserId)

            If appUser = String.Empty Then
                ' No match for windows user name on my admin
                mSSO = False
                Return True
            End If

            SetDetailsForAutomaticLogin(appUser)

            ' If Administrator user then not automatic login
            If gfncAdministrator("") Then
                mLDAPAdminUser = appUser
                Return True
            End If

            Me.Visible = False

            If Not SelectCompany(String.Empty) Then
                End
            Else
                mobjEnvironment.HREnvironment.InitialiseModulus()
                ' Success - will not need to go any further
                Return False
            End If
        Else
            ' Manual login
            Return True
        End If

    End Function

    Private Function IsLDAPAuthenticated(ByVal sso As Boolean) As Boolean

        ' Using LDAP Server - check that user calling into the application is authenticated within LDAP

        Dim ldapUser As DirectoryEntry

        If sso Then
            ldapUser = New DirectoryEntry("LDAP://" & mLDAPServer)
        Else
            ldapUser = New DirectoryEntry("LDAP://" & mLDAPServer, txtUSER_ID.Text, txtPassword.Text)
        End If

        ' Secure the connection by LDAP_SSL regardless of whether or not SSO has been selected
        If gGetParameter("UK", "JSE", "LDAP_SSL", "") = "Y" Then
            ldapUser.AuthenticationType = AuthenticationTypes.Secure Or AuthenticationTypes.Encryption
        End If
        Try

            Dim objNative As Object = ldapUser.NativeObject

            Return True
        Catch e As Exception
            Return False
        End Try

    End Function

    Private Sub SetDetailsForAutomaticLogin(ByVal user As String)
        With mobjEnvironment
            .UserCode = user
            .HREnvironment.UserCode = user
            .HREnvironment.InitialiseCaptions()
            ' Initialise Data Access using the username
            .HREnvironment.InitialiseDataAccess(user)
            .HREnvironment.InitialiseModulus()
        End With
    End Sub

    Private Function GetUserFromWindowsUserName(ByVal userName As String) As String

        Dim strSQL As String = ""
        Dim strEMP_ID As String = ""
        Dim strLDAP_USER_ID As String

        strSQL = "select EMP_ID from PNLEMPMSTX where WINDOWS_USER_ID = '" & Replace(userName, "'", "''") & "'"
        strEMP_ID = gfncGetDataItemFromSQL(strSQL)
        If strEMP_ID = String.Empty Then
            MsgBox("Unable to establish the required HR Record Reference", MsgBoxStyle.Exclamation, "HR Record Reference")
            Return String.Empty
        End If

        ' get the LDAP then use it to find a matching user
        strSQL = "SELECT LDAP_USER_ID FROM PNLEMPMSTX " & _
         " WHERE EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'"
        strLDAP_USER_ID = gfncGetDataItemFromSQL(strSQL)
        If Trim(strLDAP_USER_ID) = String.Empty Then
            strSQL = "select USER_ID from ADMUSER where EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'"
            strLDAP_USER_ID = gfncGetDataItemFromSQL(strSQL)
        End If

        If Trim(strLDAP_USER_ID) = String.Empty Then
            MsgBox("This facility is not available to your proposed LOGIN role.", MsgBoxStyle.Exclamation, "Login")
            Return String.Empty
        Else
            Return strLDAP_USER_ID

        End If

    End Function

    ''' <summary>
    ''' Highlight the user ID when it gets the focus
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtUSER_ID_GotFocus(sender As Object, e As EventArgs) Handles txtUSER_ID.GotFocus

        gsubHighLight()

    End Sub

    ''' <summary>
    ''' Force the userID to the be the correct format
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtUSER_ID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUSER_ID.KeyPress

        ' Force the user ID to be capitalised
        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

        If e.KeyChar = ChrW(Keys.LineFeed) Or e.KeyChar = ChrW(Keys.Return) Then
            btnOK_Click(btnOK, Nothing)
        End If

    End Sub

    Private Sub txtPassword_GotFocus(sender As Object, e As EventArgs) Handles txtPassword.GotFocus

        gsubHighLight()

    End Sub

    Private Sub txtPassword_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassword.KeyPress

        If e.KeyChar = ChrW(Keys.LineFeed) Or e.KeyChar = ChrW(Keys.Return) Then
            btnOK_Click(btnOK, Nothing)
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Validate licence
        If Not IsValidLicence() Then

            MsgBox("Your licence has expired.", MsgBoxStyle.Critical, "Evaluation Period Expired")
            Close()
            CloseEnvironment()
            Exit Sub

        ElseIf IsValidLogin() Then

            If UpdatingDatabase() Then Exit Sub

            VersionChecks()

            ' Assign the new user
            With mobjEnvironment
                .UserCode = txtUSER_ID.Text
                .HREnvironment.UserCode = txtUSER_ID.Text
            End With

            'Ensure that the User's password expiry days and uses are updated
            UpdatePasswordExpiry()

            If mForceExit Then

                Close()
                CloseEnvironment()
                Exit Sub

            End If

            ' Initialise captions
            mobjEnvironment.HREnvironment.InitialiseCaptions()

            ' Reinitialise data access using the username
            mobjEnvironment.HREnvironment.InitialiseDataAccess(txtUSER_ID.Text)


            Me.Visible = False

            If Not SelectCompany(String.Empty) Then
                Close()
                CloseEnvironment()
                Exit Sub

            Else
                ' Initialise the user environment
                mobjEnvironment.HREnvironment.InitialiseModulus()

                ' We need to determine whether we are using custom sql generators, which version
                ' to use, and a few other things
                ' we could of course do this elsewhere such as in initialise
                ' modulus but it was expedient to do it here
                CurrentUserSettings.CustomSQLCreator = gfncBoolean(gfncGetDataItemFromSQL("SELECT CUSTOM_SQL FROM ADMUSER WHERE USER_ID = '" & USER_ID() & "'", , ""))

                ' Single or multiple schools but landed in multiple school mode?

                If gfncINI("BUREAU", False).ToUpper.StartsWith("Y") Then ' A Bureau implemenation
                    ' This is only setup in the Ini file but we can choose to ignore with
                    ' a new menu option

                    CurrentUserSettings.MultipleSchools = True
                Else
                    CurrentUserSettings.MultipleSchools = False
                End If

                LoadDesktop()
            End If

        End If

        ' Quit if tries remaining are zero
        If mintTriesRemaining = 0 Then Close()

    End Sub

    Private Function UpdatingDatabase() As Boolean

        ' Check data base update status
        Dim strSQL As String = "SELECT PARAM_VALUE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'DATAVAULT'"

        If gfncGetDataItemFromSQL(strSQL).Equals("UPDATING") Then
            gsubError("Database update in progress. Please try again later.", True)

            ' Decrement the number of tries remaining and quit if zero
            mintTriesRemaining = mintTriesRemaining - 1
            txtUSER_ID.Focus()

            ' Database is being updated
            UpdatingDatabase = True

        Else
            ' OK to carry on
            UpdatingDatabase = False

        End If

    End Function

    Private Sub UpdatePasswordExpiry()

        'When PCFORCE = Y force HR users to change their password after the interval has passed

        If gGetParameter(String.Empty, "JSE", "PCFORCE") = "Y" Then
            Dim passwordExpirySettings As Dictionary(Of String, String) = gGetParameters(String.Empty, "JSE", {"PCUSES", "PCDAYS", "PCCOMP", "PCUSERS"})
            Dim passwordExpiryUses As Integer
            Dim userPasswordExpiryCounter As Integer

            Dim sql As String = ""
            Dim tempValue As String

            If passwordExpirySettings("PCUSES") <> String.Empty Then
                passwordExpiryUses = CInt(passwordExpirySettings("PCUSES"))

                'Get the users current password expiry count
                sql = "SELECT PASSWORD_EXPIRY_USES FROM ADMUSER WHERE USER_ID = '" & USER_ID() & "'"
                tempValue = gfncGetDataItemFromSQL(sql)

                If tempValue <> String.Empty Then
                    userPasswordExpiryCounter = CInt(tempValue)

                    ' Decrement the user's password expiry uses count
                    userPasswordExpiryCounter = (userPasswordExpiryCounter - 1)

                    If userPasswordExpiryCounter < 1 Then

                        'Zero or a negative number means the uses count has expired therefore allow a new password to be entered
                        ChangePassword()
                        Exit Sub

                    Else
                        ' Set the counter to the lesser of the password expiry use count or the remaining user count
                        '(Take into account in Max number of remaining password expiry uses has been reduced)
                        userPasswordExpiryCounter = IIf(userPasswordExpiryCounter > passwordExpiryUses, passwordExpiryUses, userPasswordExpiryCounter)
                        gDataUpdate("UPDATE ADMUSER SET PASSWORD_EXPIRY_USES = '" & userPasswordExpiryCounter & "' WHERE USER_ID = '" & USER_ID() & "'")
                    End If

                Else
                    'If there is no value stored for the expiry use count then set it
                    gDataUpdate("UPDATE ADMUSER SET PASSWORD_EXPIRY_USES = '" & passwordExpiryUses & "' WHERE USER_ID = '" & USER_ID() & "'")

                End If

            End If


            If passwordExpirySettings("PCDAYS") <> String.Empty Then
                ' Get the user's expiry date for the password
                sql = "SELECT PASSWORD_EXPIRY_DAYS FROM ADMUSER WHERE USER_ID = '" & USER_ID() & "'"
                tempValue = gfncGetDataItemFromSQL(sql)

                Dim dtmExpiryDate As Date = DateAdd(DateInterval.Day, CDbl(passwordExpirySettings("PCDAYS")), Now.Date)

                If tempValue <> String.Empty Then
                    Dim dbPasswordExpiryDate As Date = CDate(tempValue)

                    ' Check whether the expiry date stored in the database is later than the one being offered
                    If dbPasswordExpiryDate > dtmExpiryDate Then

                        ' Update the user's password expiry days from now
                        gDataUpdate("UPDATE ADMUSER SET PASSWORD_EXPIRY_DAYS = '" & gfncDateToDB(dtmExpiryDate.Date.ToString) & "' WHERE USER_ID = '" & USER_ID() & "'")

                    ElseIf dbPasswordExpiryDate <= Date.Today Then

                        ChangePassword()

                    End If

                Else
                    'If there is no value stored for the expiry date then set it
                    gDataUpdate("UPDATE ADMUSER SET PASSWORD_EXPIRY_DAYS = '" & gfncDateToDB(dtmExpiryDate.Date.ToString) & "' WHERE USER_ID = '" & USER_ID() & "'")

                End If

            End If

        End If

    End Sub

    Private Sub ChangePassword()
        ' Password the fore has expired so let's ensure that we present a change password form
        Dim oGetPassword As New frmChangePassword
        mForceExit = Not oGetPassword.GetArguments
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Close()

    End Sub

    Private Function IsValidLogin() As Boolean

        Dim strSQL As String
        Dim intApplicationPasswordId As Integer


        If Trim(txtUSER_ID.Text) = String.Empty Then

            If Trim(txtPassword.Text) = String.Empty Then

                If mSSO AndAlso gfncAdministrator("") Then
                    txtUSER_ID.Text = mLDAPAdminUser
                    Return True

                Else

                    gsubError("Please enter a username / password", True)
                    txtUSER_ID.Focus()
                    Return False

                End If

            Else
                ' User ID is empty and password is not, so is it the application password?

                intApplicationPasswordId = VerifyApplicationPassword("<PASSWORD>" & txtPassword.Text & "</PASSWORD>")

                If intApplicationPasswordId > 0 Then

                    ' Application Password verified OK - and which password has been used?
                    ' Will depend on the menu options presented ... 

                    ' hide this form and show frmAdministrator which will leave
                    ' just the share part of the application available for our
                    ' user to access via the menu
                    Me.Visible = False
                    gsubSetFormIcon(frmAdministrator)
                    frmAdministrator.Show()
                    Return False

                ElseIf intApplicationPasswordId = -1 Then
                    ' Not verified

                    gsubMessage("Please use the connection manager to setup an application password")

                    Close()
                    Return False

                Else

                    gsubError("Invalid password.", True)

                    ' Decrement the number of tries remaining and quit if zero
                    mintTriesRemaining = mintTriesRemaining - 1
                    txtUSER_ID.Focus()

                    Return False

                End If
            End If

        Else
            ' Check if to make userID case insensitive. If using LDAP authentication, this MUST be case insensitive, as this affects the query used
            If mLDAPServer = String.Empty Then
                txtUSER_ID.Text = gfncSanitiseSQLInput(txtUSER_ID.Text, "S")
            End If

            ' Is the user and password valid?
            If Not VerifyUser(txtUSER_ID.Text, txtPassword.Text) Then

                gsubError("Invalid username or password.", True)

                ' Decrement the number of tries remaining and quit if zero
                mintTriesRemaining = mintTriesRemaining - 1
                txtUSER_ID.Focus()

                Return False

            End If

        End If

        If DATABASE_TYPE("") = "MSDAORA" Then
            strSQL = "SELECT * FROM ADMUSER WHERE USER_ID = '" & Replace(txtUSER_ID.Text, "'", "''") & "' AND DATA_X = 'Y'"
        Else
            strSQL = "SELECT * FROM ADMUSER WHERE USER_ID = '" & Replace(txtUSER_ID.Text, "'", "''") & "' AND DATA_X = '1'"
        End If

        If strDataExists(strSQL) = "Y" Then

            Return gfncContinue("The user " & USER_NAME(txtUSER_ID.Text) & " (" & txtUSER_ID.Text & ") is already logged in.Do you wish to continue?", True)

        End If

        Return True

    End Function

    Private Function VerifyUser(ByVal strUSER_ID As String, ByVal strPassword As String) As Boolean

        ' Verifies the User ID and Password exists in the ADMUSER table
        Dim strSQL As String
        Dim rsTemp As New ADODB.Recordset
        Dim strSalt As String = String.Empty

        If Not strPassword <> String.Empty Then

            Return False

        ElseIf mLDAPServer <> String.Empty Then

            Dim res As Boolean
            ' Use LDAP authentication
            res = IsLDAPAuthenticated(False)

            ' LDAP is authenticated so get the HR User from the windows user name for authorising the user
            If res Then txtUSER_ID.Text = GetUserFromWindowsUserName(txtUSER_ID.Text)

            Return res AndAlso txtUSER_ID.Text <> String.Empty

        End If

        ' Build SQL and open the recordset
        strSQL = "SELECT PASSWORD_ID AS PASSWORD, PASSWORD_SALT FROM ADMUSER WHERE rtrim(USER_ID) = '" & Replace(strUSER_ID, "'", "''") & "'"

        If gfncEnquiryRecordSet(strSQL, rsTemp) Then

            Dim intNumberOfRecords As Integer = 0

            If gfncHasRecords(rsTemp, intNumberOfRecords) Then

                ' We can save some time here now as we know the User exists
                ' Do we have a salt?
                If Not IsDBNull(rsTemp.Fields("PASSWORD_SALT").Value) Then

                    strSalt = rsTemp.Fields("PASSWORD_SALT").Value

                End If

                ' We encrypt the password to compare it with the stored one
                If strSalt <> String.Empty Then

                    ' Salt available so incorporate into password comparison
                    strPassword = EncodePassword(strPassword, strSalt)

                End If

                If Trim(rsTemp.Fields("PASSWORD").Value) = strPassword Then


                    gsubCloseRecordSet(rsTemp)
                    Return True

                End If

            End If

            ' Close the recordset
            gsubCloseRecordSet(rsTemp)

            ' NOT FOUND, User and/or Password incorrect

        End If

        Return False

    End Function

    ''' <summary>
    ''' Checks the application password (the password that the connection manager sets for the
    ''' configuration's database user) given as the PASSWORD argument: 1 when it matches, -1 when
    ''' none is set up, 0 otherwise.
    ''' </summary>
    Private Function VerifyApplicationPassword(ByVal strArguments As String) As Integer

        Dim strPassword As String = gfncGetArgument(strArguments, "PASSWORD")
        Dim rsTemp As ADODB.Recordset = gfncExecute("SELECT PASSWORD_ID AS PASSWORD, PASSWORD_SALT FROM ADMUSER WHERE rtrim(USER_ID) = ?", "", USER_ID())

        Try
            If rsTemp.EOF OrElse Trim(gfncGetValue(rsTemp.Fields("PASSWORD")).ToString) = String.Empty Then Return -1

            Dim strSalt As String = Trim(gfncGetValue(rsTemp.Fields("PASSWORD_SALT")).ToString)
            If strSalt <> String.Empty Then strPassword = EncodePassword(strPassword, strSalt)

            Return If(Trim(rsTemp.Fields("PASSWORD").Value) = strPassword, 1, 0)
        Finally
            gsubCloseRecordSet(rsTemp)
        End Try

    End Function

    Private Function IsValidLicence() As Object
        If gGetParameter(String.Empty, "JSE", "ORG_SEK", String.Empty) = "PMBACMGOAHMKFIHA" AndAlso DateTime.Compare(DateTime.Now, New DateTime(2013, 4, 1)) > 0 Then Return False

        Return Date.Now <= SEK.ExpiryDate

    End Function

    ''' <summary>
    ''' Launches the desktop interface.
    ''' </summary>
    ''' <remarks>The logic below will change slightly when we retire the first desktop.</remarks>
    Private Sub LoadDesktop()

        Me.Visible = False

        'Set Business Objects funtionality to enabled by default
        SetStandardSSRSReports()
        gsubMarkUserLoggedInStatus(True)

        Dim frmThisUserDesktop As Form
        Dim strDesktopVersion As String = "2"

        If gfncINI("OVERRIDE_DESKTOP_VERSION", True) = "1" Then
            strDesktopVersion = "1"
        End If

        SetSEKParameters()

        Dim hesaonly As Boolean
        hesaonly = UCase(Strings.Left(gGetParameter(String.Empty, "ADM", "HESAONLY"), 1)) = "Y"
        Cache.Add("HESAONLY", hesaonly)

        Dim oThread As New Thread(AddressOf gsubStartOfDay)
        oThread.Start()

        If strDesktopVersion = String.Empty Then strDesktopVersion = "2"
        If hesaonly Then strDesktopVersion = "2"

        Select Case strDesktopVersion
            Case "1"
                frmThisUserDesktop = New JSDesktopV1.frmMain

            Case "2"
                frmThisUserDesktop = New LanveRix.frmMain

            Case Else
                ' Default display set to version 2
                frmThisUserDesktop = New LanveRix.frmMain
        End Select

        gsubSetFormIcon(frmThisUserDesktop)

        frmThisUserDesktop.Show()
        Close()

    End Sub

    Private Sub CheckDataVault()

        If RequiresDBUpdate() Then

            ' not a member of Administrator security access group

            If Not gfncAdministrator(txtUSER_ID.Text) Then


                gsubError("A new database version is available. Please contact your system administrator to update the database before you use this software.", True)

                Close()

                End

            Else

                ' A new database version is available. Do you want to update the database now, this process will take a few minutes to complete?
                If gfncContinue("A new database version is available. Do you want to update the database now, this process will take a few minutes to complete?", True) Then

                    'Assign the new user
                    With mobjEnvironment
                        .UserCode = txtUSER_ID.Text
                        .HREnvironment.UserCode = txtUSER_ID.Text

                    End With

                    Dim oUpdateDatabase As New UpdateDatabase
                    Dim thisthread As New Threading.Thread(AddressOf oUpdateDatabase.subUpdateDatabase)
                    thisthread.Start()

                    Cursor.Current = Cursors.WaitCursor

                    lblUpdateDatabase.Text = "Updating database, please wait..."

                    thisthread.Join()

                    ' Return back to system default cursor
                    Cursor.Current = Cursors.Default

                    lblUpdateDatabase.Text = "Database update completed successfully"

                    'Now continue to login
                    gsubMessage("Database updated successfully, login will continue as normal.")

                    lblUpdateDatabase.Text = "Logging in, please wait..."

                    Me.Refresh()

                Else

                    Me.Close()

                    End

                End If

            End If

        End If

    End Sub

    Private Function RequiresDBUpdate() As Boolean

        Dim strDBVersion As String
        Dim strLocalVersion As String

        strDBVersion = gfncGetDataItemFromSQL("SELECT PARAM_VALUE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'DATAVAULT'")
        strLocalVersion = GlobalEnvironment.mobjEnvironment.HREnvironment.DataVaultVersion

        'If there is no entry (in a new DB), default to the earliest version number
        If strDBVersion = String.Empty Then
            strDBVersion = "0.0.1"

        End If

        Dim verDB, verLoc As Version
        verDB = New Version(strDBVersion)
        verLoc = New Version(strLocalVersion)

        'Returns a number less than zero if verLoc precedes verDB in the sort order.
        'Returns zero if verLoc occurs in the same position as verDB in the sort order.
        'Returns a number greater than zero if verLoc follows verDB in the sort order or verDB is a null reference.
        Dim iVerDiff As Integer = verLoc.CompareTo(verDB)
        Dim strDVErrDebug As String = String.Empty

        If iVerDiff > 0 Then
            strDVErrDebug = gfncINI("DV_VER_DBG", True)
            If strDVErrDebug.Length > 0 Then gsubOutputToDisk(strDVErrDebug, String.Concat("Data Base Version: ", strDBVersion, ", Data Vault Version: ", strLocalVersion))
            Return True
        End If

        Return False

    End Function

    Private Sub CheckAppVersion()

        'message check begin
        Dim strThisVersion As String = System.Windows.Forms.Application.ProductVersion.ToString

        Dim strDBversion As String = String.Empty

        If IsRunningOlderVersion(strThisVersion, strDBversion) Then

            If Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location).Contains("Drarovik") Then
                gsubError("You are currently using version " & strThisVersion & " of Drarovik HR. To continue you need to have version " & strDBversion & " installed.", True)
            Else
                gsubError("You are currently using version " & strThisVersion & " of PSPeople. To continue you need to have version " & strDBversion & " installed.", True)
            End If
            Close()
            End
        End If
        'message check end

    End Sub

    Private Function IsRunningOlderVersion(ByVal strLocalVersion As String, ByRef strDBVersion As String) As Boolean

        ' Verifies the latest app version
        Dim strSQL As String = "SELECT PARAM_VALUE FROM ADMCNTRL WHERE VARIATION_ID = 'JSE' AND PARAM_ID = 'APPVER'"

        ' The application version is returned as strDBVersion
        ' (as it is verified when run)
        strDBVersion = gfncGetDataItemFromSQL(strSQL)
        'If there is no entry (in a new DB), default to the earliest version number
        If strDBVersion.Trim.Length = 0 Then
            Return False
        End If

        Dim verDB, verLoc As Version
        verDB = New Version(strDBVersion)
        verLoc = New Version(strLocalVersion)

        'Returns a number less than zero if verDB precedes verLoc in the sort order.
        'Returns zero if verDB occurs in the same position as verLoc in the sort order.
        'Returns a number greater than zero if verDB follows verLoc in the sort order or verLoc is a null reference.

        Dim iVerDiff As Integer = verDB.CompareTo(verLoc)
        Dim strAppErrDebug As String = String.Empty

        If iVerDiff > 0 Then
            strAppErrDebug = gfncINI("APP_VER_DBG", True)
            If strAppErrDebug.Length > 0 Then gsubOutputToDisk(strAppErrDebug, String.Concat("Data Base Version: ", strDBVersion, ", Local App Version: ", strLocalVersion))
            Return True
        End If

        Return False

    End Function

    Private Sub SetSEKParameters()

        Dim EkParameters As String = SEK.AllowedModules

        Dim AppDirectory As String = System.IO.Directory.GetParent(Application.StartupPath).FullName
        Dim LayoutDirectory As String

        For Each DirectoryName As String In Directory.GetDirectories(AppDirectory)

            LayoutDirectory = DirectoryName & "\LayoutData\"
            If Directory.Exists(LayoutDirectory) Then

                Dim filename As String
                For Each LayoutFile As String In Directory.GetFiles(LayoutDirectory, "*.bbl")

                    filename = LayoutFile
                    Dim x As XPath.XPathDocument

                    x = New XPath.XPathDocument(New FileStream(filename, FileMode.Open, FileAccess.Read))

                    Dim oNav As XPath.XPathNavigator = x.CreateNavigator

                    Dim sModule As String = oNav.SelectSingleNode("//DrarovikSystems/JSModuleID").Value
                    Dim sSK As String = oNav.SelectSingleNode("//DrarovikSystems/JS_SP").Value

                    'Use Functions in GarraRia to process layouts and return information
                    DotNetFunctions.gsubUpdateQLSEKOptions(sModule, EkParameters.Chars(HRCryptoFunctions.gfncDecryptSEKPosition(sSK, sModule)) = "1")

                Next LayoutFile

            End If

        Next DirectoryName

        ' Determine if the system is running in HESA only mode
        Dim blHesaOnlyMode As Boolean = EkParameters(8) = "1"
        Dim intCounter As Integer
        For intCounter = 3 To EkParameters.Length - 1
            ' A value other than "1" disables the HESA only mode
            If intCounter <> 8 AndAlso EkParameters(intCounter) = "1" Then
                blHesaOnlyMode = False
                Exit For

            End If

        Next

        GarraRia.DotNetFunctions.gsubUpdateQLSEKOptions("HESAONLY", blHesaOnlyMode)

    End Sub

    Private Sub chkShowPassword_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowPassword.CheckedChanged

        txtPassword.PasswordChar = If(chkShowPassword.Checked, vbNullChar, ChrW(&H2A))

    End Sub

    ''' <summary>
    ''' Sub to populate the options from the config folder list
    ''' </summary>
    Private Sub subPopulateConfigCBO(blSearchFiltering As Boolean)

        blLoadingConfigCombo = True

        Dim selectConfig As Integer = 0

        ' does the config include the option to choose a config file
        Dim blBureau As String = gfncINI("BUREAU", False)

        ' Clear the existing items
        With cboConfig
            .DisplayMember = String.Empty
            .ValueMember = String.Empty
            .DataSource = Nothing

            .Items.Clear()

            ' Setup the mappings
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = arrConfigs

        End With

        If blBureau.ToUpper.StartsWith("Y") Then

            If Not blSearchFiltering Then

                ' Locate the default config and preselect ; open if one available
                For intCBOIndex As Integer = 0 To cboConfig.Items.Count - 1 Step 1

                    If cboConfig.Items(intCBOIndex).ToString = DEFAULTCONFIG Then selectConfig = intCBOIndex

                Next

                If cboConfig.Items.Count > 0 Then
                    cboConfig.SelectedIndex = selectConfig
                End If

            End If

        Else
            ' Hide the options
            cboConfig.Visible = False
            lblConfig.Visible = False

            txtSearchConfig.Visible = False
            lblSearchLabel.Visible = False

        End If

        blLoadingConfigCombo = False

    End Sub

    Private Sub cboConfig_KeyUp(sender As Object, e As KeyEventArgs) Handles cboConfig.KeyUp
    End Sub

    ''' <summary>
    ''' An item has been selected, apply the configuration to the application
    ''' </summary>
    Private Sub cboConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConfig.SelectedIndexChanged

        Dim selectedConfig As String = ""

        ' Get the current item 
        If cboConfig.SelectedItem IsNot Nothing Then

            selectedConfig = cboConfig.SelectedItem.Key.ToString()

            ' A blank config is the default config
            If selectedConfig = String.Empty Then
                selectedConfig = DEFAULTCONFIG
            End If

            If Not blLoadingConfigCombo Then _
                ApplySelectedConfig(selectedConfig)

        End If

    End Sub

    ''' <summary>
    ''' Set the current appConfig based on the selected file and apply it to the application.
    ''' </summary>
    ''' <param name="selectedConfig">The config file selected</param>
    Private Sub ApplySelectedConfig(selectedConfig As String)

        If selectedConfig Is Nothing Then Exit Sub

        appPath = gfncGetConfigPath(selectedConfig)

        Select Case appPath
            Case Is <> String.Empty
                ' If there is a valid app path, then it is a customised config in the same location as SelvoZa.exe

                ' Set the config file full path 
                Dim strConfigPath As String = appPath & "\" & selectedConfig

                ReadAppConfig(strConfigPath, appConfig)

                ' Save this as the default config
                If Not blLoadingConfigCombo Then _
                    DEFAULTCONFIG = selectedConfig

            Case Else
                ' Last attempt to find a configuration file is the common app data folder (+appname+.config)
                If Not LocateAppConfigFile(gfncGetCommonAppDataPath() & "\" & selectedConfig, appConfig) Then
                    Close()
                End If

        End Select

        ' Set the GlobalEnvironment config file
        mstrConfigFile = selectedConfig

        ApplyConfig()

    End Sub

    ''' <summary>
    ''' Resets config filter on lost focus.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtSearchConfig_LostFocus(sender As Object, e As EventArgs) Handles txtSearchConfig.LostFocus

        subPopulateConfigCBO(False)

    End Sub

    ''' <summary>
    ''' Searches for configs.
    ''' </summary>
    Private Sub Search()
        If InvokeRequired Then
            Invoke(New Action(AddressOf Search))
            Exit Sub
        End If

        Dim tempConfigCollection As New ArrayList

        cboConfigFilter = txtSearchConfig.Text.ToUpper()

        If cboConfigFilter = "" Then
            tempConfigCollection = arrConfigsUnfiltered

        Else
            ' Loop through the full list of configs and applied the filter
            For indConfig As Integer = 0 To arrConfigsUnfiltered.Count - 1
                Dim strConfig As String = arrConfigsUnfiltered.Item(indConfig).ToString()

                If strConfig.ToUpper().Contains(cboConfigFilter) Then tempConfigCollection.Add(New EvriMex(strConfig, strConfig))
            Next

        End If

        'Whenever the results change, keep the first row selected.
        'If we have results and the first config isn't already selected, update the first config.
        If tempConfigCollection.Count > 0 AndAlso DEFAULTCONFIG <> tempConfigCollection(0).ToString Then
            Dim strEnvironmentLevel As String = tempConfigCollection(0).ToString
            ApplySelectedConfig(strEnvironmentLevel)
        End If

        arrConfigs = tempConfigCollection

        subPopulateConfigCBO(True)

    End Sub

    Private Sub txtSearchConfig_TextChanged(sender As Object, e As EventArgs) Handles txtSearchConfig.TextChanged
        _searchDebouncer.Invoke()
    End Sub

End Class
