' Loads, shows and saves the connection manager's settings. LoadForm reads an optional "-config"
' argument pair and calls fncSetGlobalValuesFromConfig. It then binds the type and provider combo
' boxes, and when that call returned status text it runs subDisplayDetails, which copies the
' module-level m-prefixed values into the main, DYN, NAV, QLS and parameter controls.
' subUpdateConfig writes the controls back to the app settings of a mapped config file, encrypting
' most values, then calls fncSetGlobalValuesFromConfig again. subSaveValue and fncExtractValue are
' the shared write and read helpers for single keys, and the blFullString flags choose between
' saving one full string and saving separate parts.
Imports System.Configuration
Imports GarraRia
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions

Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the form's first state in a fixed order: the config file name is settled before
    ''' settings are loaded, and the combos are bound before subDisplayDetails sets SelectedValue on
    ''' them.
    ''' </summary>
    Private Sub LoadForm()
        Dim strComment As String

        ' Taking the page out of the tab collection means it cannot be selected, though its
        ' controls still exist on the form.
        tbcConnectionManager.TabPages.Remove(tabAgressoWebService)
        grpDYNMENU.Hide()

        ' The icon is replaced only when the global environment object exists and the resource
        ' file is found; otherwise the designer icon stays.
        If GlobalEnvironment.mobjEnvironment IsNot Nothing Then
            Dim iconfile As String = gfncGetResource("form-icon.ico", "")
            If gfncFileExists(iconfile) Then
                Me.Icon = New Icon(iconfile)
            End If
        End If

        'There is no form load in this code so I have to look at the command line args here
        With My.Application.CommandLineArgs
            If .Count > 1 Then
                If .Item(0) = "-config" Then
                    drarovikConfigFile = .Item(1)
                End If
            End If
        End With

        strComment = Nothing
        ' The returned text also acts as a flag: an empty string sends the form to the blank-entry
        ' branch below, and any other text becomes the status once the details are shown.
        strComment = fncSetGlobalValuesFromConfig()

        objStatusLabel.Text = String.Empty

        'DB TYPE
        'ADDING provider options
        Dim alDBType = New ArrayList
        ' Keys are the codes stored as DBType and compared against DBType constants in
        ' SetupAccessCredentialsDisplay.
        alDBType.Add(New EvriMex("0", "SQL Server"))
        alDBType.Add(New EvriMex("1", "SQL Server (Trusted)"))
        alDBType.Add(New EvriMex("6", "Oracle"))
        alDBType.Add(New EvriMex("7", "Oracle (Trusted)"))

        With cboDB_TYPE
            .Items.Clear()
            ' The combo displays Value and reports Key as SelectedValue, so SelectedValue is a
            ' string such as "6".
            .DataSource = alDBType
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With
        'Provider
        'ADDING provider options
        Dim alProvider = New ArrayList
        ' subDisplayDetails maps a stored provider name back to these keys, for example
        ' "SQLNCLI11" to "3", so names and keys here must match its checks.
        alProvider.Add(New EvriMex("0", "SQLOLEDB"))
        alProvider.Add(New EvriMex("1", "SQLNCLI"))
        alProvider.Add(New EvriMex("2", "SQLNCLI10"))
        alProvider.Add(New EvriMex("3", "SQLNCLI11"))
        alProvider.Add(New EvriMex("4", "MSOLEDBSQL"))

        With cboProvider
            .Items.Clear()
            .DataSource = alProvider
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With
        With cboProviderDyn
            .Items.Clear()
            ' Each combo gets its own Clone of the list, because combos bound to the same list
            ' object in one binding context share a position, and picking a provider in one would
            ' move the others.
            .DataSource = alProvider.Clone()
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With
        With cboProviderQLS
            .Items.Clear()
            .DataSource = alProvider.Clone()
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With

        'FOR CONNECTION TO QLS 
        With cboQLS_DB_TYPE
            .Items.Clear()
            .DataSource = alDBType.Clone()
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With

        ' Set only after every list is bound, so code watching this flag does not react to the
        ' binding itself.
        mbolListsPopulated = True

        If strComment <> String.Empty Then
            objStatusLabel.Text = "Please wait, retrieving connection details..."
            ' DoEvents lets the status text repaint before subDisplayDetails runs, which includes
            ' a connection test.
            Application.DoEvents()
            subDisplayDetails()
            subEnableModules()
            ' The OK button is enabled only on this branch; with no loaded settings it keeps its
            ' design-time state.
            cmdOK.Enabled = True
            objStatusLabel.Text = strComment
        Else
            ' With no loaded settings, the main connection is shown in separate-field mode rather
            ' than full-string mode.
            Call SetFullStringMain(False)
        End If

    End Sub

    Private Sub frmConnManager_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Close runs only when the DYN connection exists and is not already closed.
        If mDynConn IsNot Nothing AndAlso mDynConn.State <> ADODB.ObjectStateEnum.adStateClosed Then
            mDynConn.Close()
        End If

        gsubCloseEnvironment()

    End Sub


    ''' <summary>
    ''' Fills every control from the loaded module values. Each full-string flag is true exactly
    ''' when its stored full string is non-empty, and the matching SetFullString call switches the
    ''' display mode before the fields are filled. The combos must already be bound by LoadForm.
    ''' </summary>
    Private Sub subDisplayDetails()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' mstrFullString, mstrDYNFullString and mstrQLSFullString must not be Nothing here,
        ' because Length is read directly.
        If mstrFullString.Length > 0 Then
            blFullStringMain = True
        Else
            blFullStringMain = False
        End If

        If mstrDYNFullString.Length > 0 Then
            blFullStringDyn = True
        Else
            blFullStringDyn = False
        End If

        If mstrQLSFullString.Length > 0 Then
            blFullStringQLS = True
        Else
            blFullStringQLS = False
        End If

        SetFullStringMain(blFullStringMain)
        SetFullStringDyn(blFullStringDyn)
        SetFullStringQLS(blFullStringQLS)

        'DB TYPE
        If mstrDBType <> String.Empty Then
            With cboDB_TYPE
                .SelectedValue = mstrDBType
            End With
            ' Labels and credential fields are adjusted only when a type was stored; otherwise
            ' they keep their current layout.
            SetupAccessCredentialsDisplay()
        End If

        'PROVIDER
        If mstrProvider <> String.Empty Then
            With cboProvider
                ' Exact matches only: a name outside these five leaves the current selection, and
                ' an empty name selects key "0".
                If mstrProvider = "SQLOLEDB" Then
                    .SelectedValue = "0"
                End If
                If mstrProvider = "SQLNCLI" Then
                    .SelectedValue = "1"
                End If
                If mstrProvider = "SQLNCLI10" Then
                    .SelectedValue = "2"
                End If
                If mstrProvider = "SQLNCLI11" Then
                    .SelectedValue = "3"
                End If
                If mstrProvider = "MSOLEDBSQL" Then
                    .SelectedValue = "4"
                End If
            End With
        Else
            cboProvider.SelectedValue = "0"
        End If

        txtServer.Text = mstrServer
        txtDB.Text = mstrDB
        txtUser.Text = mstrUser
        txtPassword.Text = mstrPassword
        txtFullString.Text = mstrFullString

        txtWebRef.Text = mstrWebRef
        txtWebUser.Text = mstrWebUser
        txtWebPassword.Text = mstrWebPassword
        txtWebClient.Text = mstrWebClient

        gfncEnvironment()

        ' mbolDataBaseSetup changes only when the connection test passes and otherwise keeps its
        ' previous value; it gates the user list and parameter reads near the end of this method.
        If fncTestConnection() Then
            mbolDataBaseSetup = gfncFieldExists("ADMCNTRL.PARAM_ID", "", True)
        End If

        txtDYN_SERVER_1.Text = mstrDYN_SERVER_1

        txtDYN_DB_1.Text = mstrDYN_DB_1

        txtDYN_USER_1.Text = mstrDYN_USER_1

        txtDYN_PASSWORD_1.Text = mstrDYN_PASSWORD_1

        txtFullStringDyn.Text = mstrDYNFullString

        If mstrDYNProvider <> String.Empty Then
            With cboProviderDyn
                If mstrDYNProvider = "SQLOLEDB" Then
                    .SelectedValue = "0"
                End If
                If mstrDYNProvider = "SQLNCLI" Then
                    .SelectedValue = "1"
                End If
                If mstrDYNProvider = "SQLNCLI10" Then
                    .SelectedValue = "2"
                End If
                If mstrDYNProvider = "SQLNCLI11" Then
                    .SelectedValue = "3"
                End If
                If mstrDYNProvider = "MSOLEDBSQL" Then
                    .SelectedValue = "4"
                End If
            End With
        Else
            cboProviderDyn.SelectedValue = "0"
        End If

        txtNAVServicesURL.Text = mstrNavServicesURL
        txtNAVUser.Text = mstrNavUser
        txtNAVPassword.Text = mstrNavPassword
        txtNAVDomain.Text = mstrNavDomain
        If mstrNavServicesURL <> String.Empty Then
            ' The NAV service combos are filled only when a URL is stored, so the four
            ' SelectedValue assignments below have a list to match only in that case.
            GetNAVServices()
        End If

        cboNavGenJournalURL.SelectedValue = mstrNavGenJournalURL
        cboNavCOAURL.SelectedValue = mstrNavCOAURL
        cboNavGLSetupURL.SelectedValue = mstrNavGLSetupURL
        cboNavProjectsURL.SelectedValue = mstrNavProjectsURL

        'QLS
        'DB TYPE
        If mstrQLS_DBType <> String.Empty Then
            With cboQLS_DB_TYPE
                .SelectedValue = mstrQLS_DBType
            End With
            SetupQLSAccessCredentialsDisplay()
        End If

        txtQLS_SERVER.Text = mstrQLS_Server

        txtQLS_DB.Text = mstrQLS_DB

        txtQLS_USER.Text = mstrQLS_User

        txtQLS_PASSWORD.Text = mstrQLS_Password

        txtFullStringQLS.Text = mstrQLSFullString

        If mstrQLSProvider <> String.Empty Then
            With cboProviderQLS
                If mstrQLSProvider = "SQLOLEDB" Then
                    .SelectedValue = "0"
                End If
                If mstrQLSProvider = "SQLNCLI" Then
                    .SelectedValue = "1"
                End If
                If mstrQLSProvider = "SQLNCLI10" Then
                    .SelectedValue = "2"
                End If
                If mstrQLSProvider = "SQLNCLI11" Then
                    .SelectedValue = "3"
                End If
                If mstrQLSProvider = "MSOLEDBSQL" Then
                    .SelectedValue = "4"
                End If
            End With
        Else
            cboProviderQLS.SelectedValue = "0"
        End If

        ' Reads the four JSE parameters that subUpdateSEK writes, plus the UK ADM values, which
        ' this file does not write back.
        If mbolDataBaseSetup Then
            Call subPopulateWSUserCBO()
            cboDRAROVIK_WS_USER.SelectedValue = mstrDrarovikWSUser
            'code from common.GetCOADetails
            txtORG_NAME.Text = gGetParameter(String.Empty, "JSE", "ORG_NAME", String.Empty, "")
            txtORG_ID.Text = gGetParameter(String.Empty, "JSE", "ORG_ID", String.Empty, "")
            txtORG_SEK.Text = gGetParameter(String.Empty, "JSE", "ORG_SEK", String.Empty, "")
            txtORG_TYP.Text = gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty, "")
            txtSOFTWARECALL.Text = gGetParameter("UK", "ADM", "DTTCALL", String.Empty, "")
            txtFOLDERPATH.Text = gGetParameter("UK", "ADM", "DTTPATH", String.Empty, "")
            txtDTTUSERID.Text = gGetParameter("UK", "ADM", "DTTUSER", String.Empty, "")
            txtDTTPASSWORD.Text = gGetParameter("UK", "ADM", "DTTPASSWD", String.Empty, "")
        End If


        ' The button is disabled when no web client is stored and is not enabled again anywhere in
        ' this method.
        If mstrWebClient = String.Empty Then
            cmdCREATE.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets the labels and credential fields from the selected main database type. The Oracle types
    ''' relabel the server field, hide the database field and hide the provider choice. The trusted
    ''' types clear and disable user and password, so a later save stores them as empty.
    ''' </summary>
    Private Sub SetupAccessCredentialsDisplay()

        Dim strParticleForConnection As String
        Dim bolShowAccessLines As Boolean

        ' Oracle connections use a ZALTEMEX entry, so the database name and provider are hidden.
        If cboDB_TYPE.SelectedValue = DBType.ORACLE OrElse
           cboDB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED Then

            strParticleForConnection = "ZALTEMEX Entry"
            bolShowAccessLines = False

            'Not used with Oracle
            lblProvider.Visible = False
            cboProvider.Visible = False

        Else
            strParticleForConnection = "Server"
            bolShowAccessLines = True

            'Not used with Oracle
            lblProvider.Visible = True
            cboProvider.Visible = True

        End If

        lblServer.Text = strParticleForConnection
        lblDB.Visible = bolShowAccessLines
        txtDB.Visible = bolShowAccessLines

        ' The DYN server label follows the main database type, since the DYN section has no type
        ' combo of its own.
        lblDYN_SERVER_1.Text = strParticleForConnection

        If cboDB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED OrElse
              cboDB_TYPE.SelectedValue = DBType.SQL_2008_TRUSTED OrElse
              cboDB_TYPE.SelectedValue = DBType.SQL_2005_TRUSTED OrElse
              cboDB_TYPE.SelectedValue = DBType.SQL_7_TRUSTED Then
            txtUser.Text = String.Empty
            txtUser.Enabled = False
            txtPassword.Text = String.Empty
            txtPassword.Enabled = False
        Else
            txtUser.Enabled = True
            txtPassword.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Works like SetupAccessCredentialsDisplay but for the QLS type, and leaves the provider
    ''' controls alone.
    ''' </summary>
    Private Sub SetupQLSAccessCredentialsDisplay()

        Dim strParticleForConnection As String
        Dim bolShowAccessLines As Boolean

        If cboQLS_DB_TYPE.SelectedValue = DBType.ORACLE OrElse
           cboQLS_DB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED Then

            strParticleForConnection = "ZALTEMEX Entry"
            bolShowAccessLines = False

        Else
            strParticleForConnection = "Server"
            bolShowAccessLines = True

        End If

        lblQLS_SERVER.Text = strParticleForConnection
        lblQLS_DB.Visible = bolShowAccessLines
        txtQLS_DB.Visible = bolShowAccessLines

        If cboQLS_DB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED OrElse
              cboQLS_DB_TYPE.SelectedValue = DBType.SQL_2008_TRUSTED OrElse
              cboQLS_DB_TYPE.SelectedValue = DBType.SQL_2005_TRUSTED OrElse
              cboQLS_DB_TYPE.SelectedValue = DBType.SQL_7_TRUSTED Then
            txtQLS_USER.Text = String.Empty
            txtQLS_USER.Enabled = False
            txtQLS_PASSWORD.Text = String.Empty
            txtQLS_PASSWORD.Enabled = False
        Else
            txtQLS_USER.Enabled = True
            txtQLS_PASSWORD.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the ADMUSER rows into the web-service user combo through mstrConnectionString. If the
    ''' query cannot be opened, the method returns and the combo keeps its previous contents. A
    ''' blank first entry allows no user to be chosen.
    ''' </summary>
    Private Sub subPopulateWSUserCBO()
        Dim rsResults As New ADODB.Recordset
        Dim strResults, strCode As String
        Dim strSQLString As String
        strResults = String.Empty
        strCode = String.Empty
        strSQLString = "SELECT user_id, name FROM ADMUSER"
        Try
            rsResults.Open(strSQLString, mstrConnectionString, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        Catch ex As Exception
            Exit Sub
        End Try
        Dim listReps As New ArrayList
        'add initial option empty
        listReps.Add(New EvriMex(String.Empty, String.Empty))

        While Not rsResults.EOF
            'populates the control
            strCode = Trim(String.Empty & rsResults.Fields("user_id").Value.ToString)
            listReps.Add(New EvriMex(strCode, rsResults.Fields("name").Value))
            rsResults.MoveNext()
        End While

        With cboDRAROVIK_WS_USER
            ' DataSource is released before Items.Clear, because WinForms rejects changes to Items
            ' while a DataSource is set.
            .DisplayMember = String.Empty
            .ValueMember = String.Empty
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = listReps
        End With

        Call gsubCloseRecordSet(rsResults)

    End Sub

    ''' <summary>
    ''' Writes the four JSE organisation parameters only when fncCheckSEK returns True; otherwise
    ''' nothing is stored.
    ''' </summary>
    Private Sub subUpdateSEK()

        If fncCheckSEK() Then

            'syntax: Function gSetParameter(ByVal pstrParamGroupID As String, ByVal pstrParamAppID As String, ByVal pstrParamID As String, ByVal pstrValue As String) As Boolean
            Call gSetParameter(String.Empty, "JSE", "ORG_NAME", txtORG_NAME.Text)
            Call gSetParameter(String.Empty, "JSE", "ORG_ID", txtORG_ID.Text)
            Call gSetParameter(String.Empty, "JSE", "ORG_SEK", txtORG_SEK.Text)
            Call gSetParameter(String.Empty, "JSE", "ORG_TYP", txtORG_TYP.Text)

        End If
    End Sub

    ''' <summary>
    ''' Saves the controls to the mapped config file. With bolDBOnly True, only the main connection,
    ''' CompanyCode and DrarovikWSUser are written, and every other key keeps its value in the file.
    ''' </summary>
    Private Sub subUpdateConfig(Optional bolDBOnly As Boolean = False)

        Dim efmConfig As New ExeConfigurationFileMap
        ' Falls back to the login form's default file name, and this also changes drarovikConfigFile
        ' for every later call.
        If drarovikConfigFile = "" Then
            drarovikConfigFile = frmLogin.DEFAULTCONFIG
        End If
        ' The file is placed in the common application data folder, a different path source from
        ' fncGetConfigFilePath, which uses gfncGetConfigPath.
        efmConfig.ExeConfigFilename = gfncGetCommonAppDataPath() & "\" & drarovikConfigFile
        Dim objConfig As System.Configuration.Configuration = Nothing
        Try
            ' If the file cannot be opened, the error is shown in a message box and nothing is
            ' saved or reloaded.
            objConfig = ConfigurationManager.OpenMappedExeConfiguration(efmConfig, ConfigurationUserLevel.None)
        Catch ex As ConfigurationErrorsException
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        Dim objSection = objConfig.AppSettings

        ' Full-string mode writes the string and blanks the six part keys, and part mode blanks
        ' FullString, so the file holds only one form of the main connection after a save.
        If blFullStringMain Then
            subSaveValue(objSection.Settings, "FullString", gfncEncrypt(txtFullString.Text))
            subSaveValue(objSection.Settings, "DBType", "")
            subSaveValue(objSection.Settings, "Server", "")
            subSaveValue(objSection.Settings, "Provider", "")
            subSaveValue(objSection.Settings, "Database", "")
            subSaveValue(objSection.Settings, "User", "")
            subSaveValue(objSection.Settings, "Password", "")
        Else
            Dim provider As String
            ' An empty selection falls back to "SQLOLEDB"; otherwise the text of the selected list
            ' item is stored.
            If cboProvider.SelectedValue Is Nothing Then
                provider = "SQLOLEDB"
            Else
                provider = cboProvider.SelectedItem.ToString
            End If
            subSaveValue(objSection.Settings, "FullString", "")
            ' A database type must be selected here, because SelectedValue.ToString is called
            ' without a check for Nothing.
            subSaveValue(objSection.Settings, "DBType", gfncEncrypt(cboDB_TYPE.SelectedValue.ToString))
            subSaveValue(objSection.Settings, "Server", gfncEncrypt(txtServer.Text))
            subSaveValue(objSection.Settings, "Provider", gfncEncrypt(provider))
            subSaveValue(objSection.Settings, "Database", gfncEncrypt(txtDB.Text))
            subSaveValue(objSection.Settings, "User", gfncEncrypt(txtUser.Text))
            subSaveValue(objSection.Settings, "Password", gfncEncrypt(txtPassword.Text))
        End If

        ' fncExtractValue decrypts every key that is not in nonEncryptedSettings, so keys written
        ' here without gfncEncrypt must be in that set to read back as written.
        subSaveValue(objSection.Settings, "CompanyCode", mstrCompanyCode)

        subSaveValue(objSection.Settings, "DrarovikWSUser", gfncEncrypt(CStr(cboDRAROVIK_WS_USER.SelectedValue)))

        ' The web, DYN, NAV and QLS keys below follow the same pattern as the main connection:
        ' full-string mode blanks the parts, and part mode blanks the full string.
        If Not bolDBOnly Then

            subSaveValue(objSection.Settings, "WebRef", txtWebRef.Text)
            subSaveValue(objSection.Settings, "WebUser", gfncEncrypt(txtWebUser.Text))
            subSaveValue(objSection.Settings, "WebPassword", gfncEncrypt(txtWebPassword.Text))
            subSaveValue(objSection.Settings, "WebClient", gfncEncrypt(txtWebClient.Text))

            If blFullStringDyn Then
                subSaveValue(objSection.Settings, "DynFullString", gfncEncrypt(txtFullStringDyn.Text))
                subSaveValue(objSection.Settings, "DynServer1", "")
                subSaveValue(objSection.Settings, "DYNProvider", "")
                subSaveValue(objSection.Settings, "DynDatabase1", "")
                subSaveValue(objSection.Settings, "DynUser1", "")
                subSaveValue(objSection.Settings, "DynPassword1", "")
            Else
                Dim DYNprovider As String
                If cboProviderDyn.SelectedValue Is Nothing Then
                    DYNprovider = "SQLOLEDB"
                Else
                    DYNprovider = cboProviderDyn.SelectedItem.ToString
                End If
                subSaveValue(objSection.Settings, "DynFullString", "")
                subSaveValue(objSection.Settings, "DynServer1", gfncEncrypt(txtDYN_SERVER_1.Text))
                subSaveValue(objSection.Settings, "DYNProvider", gfncEncrypt(DYNprovider))
                subSaveValue(objSection.Settings, "DynDatabase1", gfncEncrypt(txtDYN_DB_1.Text))
                subSaveValue(objSection.Settings, "DynUser1", gfncEncrypt(txtDYN_USER_1.Text))
                subSaveValue(objSection.Settings, "DynPassword1", gfncEncrypt(txtDYN_PASSWORD_1.Text))
            End If

            subSaveValue(objSection.Settings, "NavServicesURL", txtNAVServicesURL.Text)
            ' The selected NAV service URLs are stored as plain text.
            subSaveValue(objSection.Settings, "NavGenJournalURL", CStr(cboNavGenJournalURL.SelectedValue))
            subSaveValue(objSection.Settings, "NavCOAURL", CStr(cboNavCOAURL.SelectedValue))
            subSaveValue(objSection.Settings, "NavGLSetupURL", CStr(cboNavGLSetupURL.SelectedValue))
            subSaveValue(objSection.Settings, "NavProjectsURL", CStr(cboNavProjectsURL.SelectedValue))

            subSaveValue(objSection.Settings, "NavUser", gfncEncrypt(txtNAVUser.Text))
            subSaveValue(objSection.Settings, "NavPassword", gfncEncrypt(txtNAVPassword.Text))
            subSaveValue(objSection.Settings, "NavDomain", gfncEncrypt(txtNAVDomain.Text))

            'QLS
            If blFullStringQLS Then
                subSaveValue(objSection.Settings, "QLSFullString", gfncEncrypt(txtFullStringQLS.Text))
                subSaveValue(objSection.Settings, "QLSDBType", "")
                subSaveValue(objSection.Settings, "QLSServer", "")
                subSaveValue(objSection.Settings, "QLSProvider", "")
                subSaveValue(objSection.Settings, "QLSDatabase", "")
                subSaveValue(objSection.Settings, "QLSUser", "")
                subSaveValue(objSection.Settings, "QLSPassword", "")
            Else
                Dim QLSprovider As String
                If cboProviderQLS.SelectedValue Is Nothing Then
                    QLSprovider = "SQLOLEDB"
                Else
                    QLSprovider = cboProviderQLS.SelectedItem.ToString
                End If
                subSaveValue(objSection.Settings, "QLSFullString", "")
                subSaveValue(objSection.Settings, "QLSDBType", gfncEncrypt(cboQLS_DB_TYPE.SelectedValue.ToString))
                subSaveValue(objSection.Settings, "QLSProvider", gfncEncrypt(QLSprovider))
                subSaveValue(objSection.Settings, "QLSServer", gfncEncrypt(txtQLS_SERVER.Text))
                subSaveValue(objSection.Settings, "QLSDatabase", gfncEncrypt(txtQLS_DB.Text))
                subSaveValue(objSection.Settings, "QLSUser", gfncEncrypt(txtQLS_USER.Text))
                subSaveValue(objSection.Settings, "QLSPassword", gfncEncrypt(txtQLS_PASSWORD.Text))
            End If

            'we dont want anything here anymore
            subSaveValue(objSection.Settings, "DrarovikPointer", String.Empty)

        End If

        ' Settings change only in memory until this Save writes the mapped file in one step.
        objConfig.Save()


        ' After the save, the values are loaded again from the config and the returned text
        ' becomes the status, so the globals reflect what was just written.
        objStatusLabel.Text = fncSetGlobalValuesFromConfig()
        gfncEnvironment()

    End Sub

    ''' <summary>
    ''' Adds the key when it is absent and overwrites it otherwise, so saving "" keeps the key
    ''' present with an empty value instead of removing it.
    ''' </summary>
    Private Sub subSaveValue(appSettings As KeyValueConfigurationCollection, key As String, value As String)
        If appSettings(key) Is Nothing Then
            appSettings.Add(key, value)
        Else
            appSettings(key).Value = value
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the config path is unknown, the file is missing or unreadable,
    ''' or DrarovikPointer names a missing file; otherwise returns the pointer target, or this file when
    ''' the pointer is empty.
    ''' </summary>
    Private Function fncGetConfigFilePath() As String
        ' strToolbox first holds the folder from gfncGetConfigPath and then the full path built
        ' from that folder and drarovikConfigFile.
        Dim strToolbox As String = gfncGetConfigPath(drarovikConfigFile)
        If strToolbox = String.Empty Then
            Return String.Empty
        End If
        strToolbox = strToolbox & "\" & drarovikConfigFile
        If Not gfncFileExists(strToolbox) Then
            Return String.Empty
        End If
        'doing this to keep note that we have found the config file
        Dim efmConfig As New ExeConfigurationFileMap
        efmConfig.ExeConfigFilename = strToolbox
        Dim objConfig As System.Configuration.Configuration
        'Open the configuration file
        Dim strTemp As String
        Try
            objConfig = ConfigurationManager.OpenMappedExeConfiguration(efmConfig, ConfigurationUserLevel.None)
        Catch ex As ConfigurationErrorsException
            'whatever error happens we are not going to go any further
            Return String.Empty
        End Try
        ' A non-empty DrarovikPointer redirects to another config file, and that file must exist.
        strTemp = fncExtractValue(objConfig.AppSettings.Settings, "DrarovikPointer")
        ' The pointer is read through fncExtractValue, so it is decrypted unless listed in
        ' nonEncryptedSettings. Because subUpdateConfig writes it empty on a full save, the
        ' redirect no longer applies after such a save.
        If strTemp <> String.Empty Then
            If gfncFileExists(strTemp) Then
                Return strTemp
            Else
                Return String.Empty
            End If
        Else
            Return strToolbox
        End If

    End Function

    ''' <summary>
    ''' A missing key returns an empty string. Keys listed in nonEncryptedSettings are returned as
    ''' stored, and all other keys pass through gfncDecrypt first.
    ''' </summary>
    Private Function fncExtractValue(appSettings As KeyValueConfigurationCollection, key As String) As String
        If appSettings(key) Is Nothing Then
            Return String.Empty
        Else
            Dim strTemp As String
            If nonEncryptedSettings.ContainsKey(key) Then
                strTemp = appSettings(key).Value
            Else
                strTemp = gfncDecrypt(appSettings(key).Value)
            End If
            ' A value equal to this literal or to HASH_KEY() is reported as empty. Because Or
            ' evaluates both sides, HASH_KEY() is called on every read.
            If strTemp = "ABW_HESA_APP_DATABASE" Or strTemp = HASH_KEY() Then
                'reset
                Return String.Empty
            Else
                Return strTemp
            End If
        End If
    End Function

    ''' <summary>
    ''' In mode "P", Cancel keeps the form open, clears the mode and re-enables the DB and WS
    ''' groups. In any other mode it closes the form, which runs the FormClosed cleanup.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        If mstrMode = "P" Then
            mstrMode = String.Empty
            grpDB.Enabled = True
            grpWS.Enabled = True
        Else
            Me.Close()
        End If

    End Sub

End Class
