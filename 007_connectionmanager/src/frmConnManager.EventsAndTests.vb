' Handles the connection manager form's buttons and list changes. It tests the main database
' connection, saves the entered settings into module-level strings and config, creates tables
' through a class object, and checks the entered organisation key. fncTestConnection is the shared
' gate for OK, the password button and table creation, and its result together with a check for
' the ADMCNTRL.PARAM_ID field sets mbolDataBaseSetup, which subEnableModules uses to enable
' grpMod. The three blFullString flags decide, for the main, second and QLS connections, whether a
' full-string textbox or the separate fields supply the connection string. The second and QLS
' connections go through fncTestGPConnection, which may reopen the shared mDynConn.
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRCryptoFunctions
Imports GarraRia.GlobalEnvironment


Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form


#Region "Member Variables"

    '*************************************
    'Boolean to check if the database has been setup
    'This is used in the new modules menu. If the database has been setup then
    'the menu item is enabled.
    '*************************************

    '*************************************
    ' Boolean variables to indicate if full strings are to be used
    '*************************************

    '*************************************
    ' The dynamics connection
    '*************************************

    Public WithEvents txtQLS_PASSWORD As System.Windows.Forms.TextBox
    Public WithEvents txtQLS_USER As System.Windows.Forms.TextBox
    Public WithEvents txtQLS_DB As System.Windows.Forms.TextBox
    Public WithEvents txtQLS_SERVER As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the whole main connection string, read instead of the separate type, database, server,
    ''' user and password fields when blFullStringMain is True.
    ''' </summary>
    Public WithEvents txtFullString As System.Windows.Forms.TextBox
    Public WithEvents txtFullStringQLS As System.Windows.Forms.TextBox

#End Region

#Region " Event Code "
    ''' <summary>
    ''' Saves every setting on the form, but only when ADMCNTRL can be read through the current main
    ''' connection. The main connection string comes from the full string when blFullStringMain is
    ''' set, and otherwise from gfncBuildConnection on the separate fields. gfncEnvironment runs
    ''' only after that string is set. ADMCNTRL parameters are written only if a fresh test succeeds
    ''' and the ADMCNTRL.PARAM_ID field check passes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Checked before subUpdateSEK and subUpdateConfig, so no config is written for a database
        ' that lacks a readable ADMCNTRL table.
        If (Not fncADMCNTRLExists()) Then
            gsubMessage("You must run the Create Tables function before you can save the connection details.", "Drarovik HR", MsgBoxStyle.OkOnly)
            Return
        End If

        subUpdateSEK()
        subUpdateConfig(False)

        mstrWebUser = txtWebUser.Text
        mstrWebPassword = txtWebPassword.Text
        mstrWebClient = txtWebClient.Text

        If (blFullStringMain = False) Then

            'Save settings
            mstrDBType = cboDB_TYPE.SelectedValue.ToString()
            mstrDB = txtDB.Text
            mstrServer = txtServer.Text
            mstrUser = txtUser.Text
            mstrPassword = txtPassword.Text
            mstrConnectionString = gfncBuildConnection(mstrDBType, mstrDB, mstrServer, mstrUser, mstrPassword)

        Else
            mstrFullString = txtFullString.Text
            mstrConnectionString = mstrFullString
        End If
        gfncEnvironment()


        mstrWebRef = txtWebRef.Text
        mstrWebUser = txtWebUser.Text
        mstrWebPassword = txtWebPassword.Text
        mstrWebClient = txtWebClient.Text

        'Save GP Settings
        mstrDYN_SERVER_1 = txtDYN_SERVER_1.Text
        mstrDYN_DB_1 = txtDYN_DB_1.Text
        mstrDYN_USER_1 = txtDYN_USER_1.Text
        mstrDYN_PASSWORD_1 = txtDYN_PASSWORD_1.Text

        mstrNavUser = txtNAVUser.Text
        mstrNavPassword = txtNAVPassword.Text
        mstrNavDomain = txtNAVDomain.Text
        mstrNavGenJournalURL = cboNavGenJournalURL.SelectedValue
        mstrNavCOAURL = cboNavCOAURL.SelectedValue
        mstrNavGLSetupURL = cboNavGLSetupURL.SelectedValue
        mstrNavProjectsURL = cboNavProjectsURL.SelectedValue

        mstrQLS_DBType = cboQLS_DB_TYPE.SelectedValue
        mstrQLS_Server = txtQLS_SERVER.Text
        mstrQLS_DB = txtQLS_DB.Text
        mstrQLS_User = txtQLS_USER.Text
        mstrQLS_Password = txtQLS_PASSWORD.Text
        mstrSOFTWARECALL = txtSOFTWARECALL.Text
        mstrFOLDERPATH = txtFOLDERPATH.Text
        mstrDTTUSERID = txtDTTUSERID.Text
        mstrDTTPASSWORD = txtDTTPASSWORD.Text

        ' If this test fails, mbolDataBaseSetup keeps whatever value it already had, so a failed
        ' test does not clear it on this path.
        If fncTestConnection() = True Then
            mbolDataBaseSetup = gfncFieldExists("ADMCNTRL.PARAM_ID", "", True)
        End If

        If mbolDataBaseSetup = True Then
            subUpdateADMCNTRL()
        End If

        subEnableModules()

        MsgBox("Update Complete", , "Update")

        ' Table creation is offered only while no web client is entered, and this setting
        ' overrides whatever subEnableModules just set for cmdCREATE.
        If mstrWebClient <> String.Empty Then
            cmdCREATE.Enabled = False
        Else
            cmdCREATE.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the four DTT values through gSetParameter under the keys UK and ADM. cmdOK_Click
    ''' calls it only after the ADMCNTRL.PARAM_ID check succeeds.
    ''' </summary>
    Private Sub subUpdateADMCNTRL()

        gSetParameter("UK", "ADM", "DTTCALL", mstrSOFTWARECALL)
        gSetParameter("UK", "ADM", "DTTPATH", mstrFOLDERPATH)
        gSetParameter("UK", "ADM", "DTTUSER", mstrDTTUSERID)
        gSetParameter("UK", "ADM", "DTTPASSWD", mstrDTTPASSWORD)

        ' The file check is skipped when the program runs from a path containing "Drarovik". The
        ' parameters above are saved before the warning, whatever the check finds.
        If (Not System.Windows.Forms.Application.StartupPath.Contains("Drarovik")) Then
            If gfncFileExists(mstrSOFTWARECALL) = False Then
                MsgBox("Warning: DTT Software Call program cannot be found." + vbCrLf + "The value will still be saved but may cause unexpected issues.", MsgBoxStyle.OkOnly, "Warning")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Reports whether SELECT * FROM ADMCNTRL runs on the main connection, which is built the same
    ''' way as in fncTestConnection. Having no database type selected gives False. Any failure,
    ''' either in opening the connection or in running the query, is caught and gives False without
    ''' a message.
    ''' </summary>
    Private Function fncADMCNTRLExists() As Boolean

        Dim dbT As New ADODB.Connection
        Dim rsT As ADODB.Recordset

        If cboDB_TYPE.SelectedIndex < 0 Then
            fncADMCNTRLExists = False
            Exit Function
        End If

        Dim sql As String
        Dim connectionString As String

        If blFullStringMain = True Then
            connectionString = txtFullString.Text
        Else
            connectionString = gfncBuildConnection(cboDB_TYPE.SelectedValue.ToString(), txtDB.Text, txtServer.Text, txtUser.Text, txtPassword.Text)
        End If

        Dim ex As Exception

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try

            dbT.Open(connectionString)

            rsT = New ADODB.Recordset
            sql = "SELECT * FROM ADMCNTRL"
            rsT.Open(sql, dbT, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            dbT.Close()
            dbT = Nothing

            fncADMCNTRLExists = True

        Catch ex
            fncADMCNTRLExists = False

        End Try

    End Function
    ''' <summary>
    ''' Asks the user after a successful test whether to keep the definition, and returns True only
    ''' for Yes.
    ''' </summary>
    Private Function SaveDefinition() As Boolean

        Const SAVE As String = "Test completed successfully. Do you want to save this definition?"
        Const DLG_TITLE As String = "Save Definition"

        Return (MsgBox(SAVE, MsgBoxStyle.YesNo, DLG_TITLE) = MsgBoxResult.Yes)

    End Function
    ''' <summary>
    ''' Opens the password change form for the entered web client, but only when the main connection
    ''' works and the ADMCNTRL.PARAM_ID field exists.
    ''' </summary>
    Private Sub cmdPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPassword.Click

        ' Reset first, so that a failed connection test leaves the flag False and the message
        ' below is shown.
        mbolDataBaseSetup = False

        If fncTestConnection() = True Then
            'If Master data base exists and we are setting up user id and password.
            'Then this is an initial setup

            mbolDataBaseSetup = gfncFieldExists("ADMCNTRL.PARAM_ID", "", True)

        End If


        If mbolDataBaseSetup = False Then
            gsubMessage("Please ensure correct Database settings are setup.", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub

        End If

        ' GetArguments receives the web client text and the form icon myico.
        Call New GarraRia.frmChangePassword().GetArguments(txtWebClient.Text, myico)


    End Sub
    ''' <summary>
    ''' After a successful main test and a Yes answer, saves config with subUpdateConfig(True),
    ''' reloads the environment and global values, redisplays the details and refreshes module
    ''' state. In this file, only this path enables cmdOK.
    ''' </summary>
    Private Sub cmdTestConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestConnection.Click
        If fncTestConnection() = True Then
            If (SaveDefinition()) Then
                subUpdateConfig(True)
                gfncEnvironment()
                ' fncSetGlobalValuesFromConfig returns the text that the status label shows.
                objStatusLabel.Text = fncSetGlobalValuesFromConfig()
                subDisplayDetails()
                mbolDataBaseSetup = gfncFieldExists("ADMCNTRL.PARAM_ID", "", True)
                subEnableModules()
                cmdOK.Enabled = True
            End If
        Else
            gsubMessage("Test failed. Please check the settings entered.", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If
        ' The cursor is reset again here after any dialogs, although fncTestConnection's Finally
        ' block already resets it.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cboProvider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProvider.SelectedIndexChanged
        ' Changes are ignored until mbolListsPopulated is True, so selections made before then do
        ' not set mstrProvider.
        If (mbolListsPopulated AndAlso cboProvider.SelectedItem IsNot Nothing) Then
            mstrProvider = cboProvider.SelectedItem.ToString()
        End If
    End Sub

    Private Sub cboDB_TYPE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDB_TYPE.SelectedIndexChanged
        ' Once the lists are populated, refreshes which credential fields are shown for the chosen
        ' main database type.
        If (mbolListsPopulated) Then
            SetupAccessCredentialsDisplay()
        End If
    End Sub

    Private Sub cboQLS_DB_TYPE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQLS_DB_TYPE.SelectedIndexChanged
        If (mbolListsPopulated) Then
            SetupQLSAccessCredentialsDisplay()
        End If
    End Sub


    ''' <summary>
    ''' Each Enter handler in this group calls gsubHighLight when its field gets focus.
    ''' </summary>
    Private Sub txtDB_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDB.Enter
        gsubHighLight()
    End Sub

    Private Sub txtPassword_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.Enter
        gsubHighLight()
    End Sub

    Private Sub txtServer_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtServer.Enter
        gsubHighLight()
    End Sub

    Private Sub txtUser_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUser.Enter
        gsubHighLight()
    End Sub

    Private Sub txtWebUser_Enter(sender As Object, e As EventArgs) Handles txtWebUser.Enter
        gsubHighLight()
    End Sub

    Private Sub txtWebPassword_Enter(sender As Object, e As EventArgs) Handles txtWebPassword.Enter
        gsubHighLight()
    End Sub

    Private Sub txtWebClient_Enter(sender As Object, e As EventArgs) Handles txtWebClient.Enter
        gsubHighLight()
    End Sub

    ''' <summary>
    ''' Each toggle flips its flag and passes the new value to the matching SetFullString method.
    ''' The flag then decides which source the tests and saves read.
    ''' </summary>
    Private Sub btnToggleFullStringMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToggleFullStringMain.Click
        blFullStringMain = Not blFullStringMain
        SetFullStringMain(blFullStringMain)
    End Sub
    Private Sub btnToggleFullStringDyn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToggleFullStringDyn.Click
        blFullStringDyn = Not blFullStringDyn
        SetFullStringDyn(blFullStringDyn)
    End Sub
    Private Sub btnToggleFullStringQLS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToggleFullStringQLS.Click
        blFullStringQLS = Not blFullStringQLS
        SetFullStringQLS(blFullStringQLS)
    End Sub

    ''' <summary>
    ''' Creates tables in the main database. The connection must first test good, or cmdCREATE is
    ''' disabled. Then the environment is reloaded if it is not valid, the user must confirm, and
    ''' the data vault is initialised from DataVault.xml in the resource directory. Finally a
    ''' CREATE_DATABASE class object builds the tables with the DEEP_SYNCH, PRIMARY and SECONDARY
    ''' arguments.
    ''' </summary>
    Private Sub cmdCREATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCREATE.Click
        Dim strLastStatus As String
        Dim strFileName As String
        Dim objProcess As Object
        Dim strArgs As String

        Dim strStatus As String

        If fncTestConnection() = False Then
            strStatus = "The database connection has not been setup properly"
            Call gsubError(strStatus, True)
            cmdCREATE.Enabled = False
            Exit Sub
        End If

        If mobjEnvironment.ValidEnvironment = False Then
            gfncEnvironment()
        End If

        If gfncContinue("Running this process will create tables in the selected database. Do you wish to continue?", False) = False Then
            Exit Sub
        End If


        strFileName = GetResourceDirectory() & "\" & "DataVault.xml"

        mobjEnvironment.HREnvironment.InitialiseDataVault(strFileName)

        objProcess = Nothing
        strArgs = String.Empty

        strStatus = "CREATE_DATABASE"
        ' gfncOpenClass fills objProcess. If it returns False, nothing more happens here and no
        ' message is shown.
        If (gfncOpenClass(strStatus, objProcess) = True) Then

            'Add DEEP_SYNCH Argument
            gsubAddArgument(strArgs, "DEEP_SYNCH", "Y")

            'Add PRIMARY arg
            gsubAddArgument(strArgs, "PRIMARY", "Y")

            'Add SECONDARY arg
            If gfncINI("BUILD_SECONDARY_TABLES", False) = "N" Then
                gsubAddArgument(strArgs, "SECONDARY", "N")
            Else
                gsubAddArgument(strArgs, "SECONDARY", "Y")
            End If

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            strLastStatus = objStatusLabel.Text

            objStatusLabel.Text = "Please wait..."
            ' DoEvents lets the status label repaint before the long GenerateTables call blocks
            ' the form.
            Application.DoEvents()

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' A late-bound call, resolved at run time on whatever object gfncOpenClass returned.
            objProcess.GenerateTables(strArgs)

            ' Rechecks the field so that the module group is enabled as soon as ADMCNTRL exists.
            mbolDataBaseSetup = gfncFieldExists("ADMCNTRL.PARAM_ID", "", True)
            subEnableModules()

            gsubMessage("Create process complete.", "Drarovik HR", MsgBoxStyle.OkOnly)

            ' Releases the object only when it is a COM object. The status label then gets back
            ' the text it showed before.
            If System.Runtime.InteropServices.Marshal.IsComObject(objProcess) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(objProcess)
            objStatusLabel.Text = strLastStatus
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub


#End Region


    ''' <summary>
    ''' When a second database name is entered, tests that connection, which lets
    ''' fncTestGPConnection reopen mDynConn and set grpDYNMENU. It then enables grpMod from
    ''' mbolDataBaseSetup and enables cmdCREATE from a fresh main test, and that test can show an
    ''' error box.
    ''' </summary>
    Private Sub subEnableModules()
        Dim strDynamicsConnectionString As String

        If txtDYN_DB_1.Text <> String.Empty Then

            If blFullStringDyn = True Then
                strDynamicsConnectionString = txtFullStringDyn.Text
            Else
                ' The database type argument is fixed at 0 on this path.
                strDynamicsConnectionString = gfncBuildConnection(0, txtDYN_DB_1.Text, txtDYN_SERVER_1.Text, txtDYN_USER_1.Text, txtDYN_PASSWORD_1.Text)
            End If
            fncTestGPConnection(strDynamicsConnectionString)

        End If

        grpMod.Enabled = mbolDataBaseSetup

        cmdCREATE.Enabled = fncTestConnection()
    End Sub

#Region "ConnectionTests"


    ''' <summary>
    ''' Opens and closes the main connection to prove that it works. The string comes from
    ''' txtFullString when blFullStringMain is set, and otherwise from gfncBuildConnection on the
    ''' type, database, server, user and password fields. Having no type selected gives False with
    ''' no message, while a failure to open shows the exception text and gives False.
    ''' </summary>
    Private Function fncTestConnection() As Boolean

        Dim dbT As ADODB.Connection
        dbT = New ADODB.Connection
        Dim strConnection As String

        Dim blnConnection As Boolean

        If cboDB_TYPE.SelectedIndex < 0 Then
            fncTestConnection = False
            Exit Function
        End If


        If blFullStringMain = True Then
            strConnection = txtFullString.Text
        Else
            strConnection = gfncBuildConnection(cboDB_TYPE.SelectedValue.ToString, txtDB.Text, txtServer.Text, txtUser.Text, txtPassword.Text)
        End If

        blnConnection = False

        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            dbT.Open(strConnection)
            dbT.Close()
            dbT = Nothing
            blnConnection = True

            ' A return inside Try still runs Finally, so the cursor is reset before True is
            ' returned.
            Return blnConnection

        Catch ex As Exception
            'If error then connection failed
            MsgBox(ex.Message)
            blnConnection = False

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

        Return blnConnection

    End Function

    ''' <summary>
    ''' Tests the second connection, built with the main cboDB_TYPE value. When it works and the
    ''' user agrees, config is saved with subUpdateConfig(False).
    ''' </summary>
    Private Sub cmdTestDyn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestDyn1.Click

        Dim strDynamicsConnectionString As String


        If blFullStringDyn = True Then
            strDynamicsConnectionString = txtFullStringDyn.Text
        Else
            strDynamicsConnectionString = gfncBuildConnection(cboDB_TYPE.SelectedValue, txtDYN_DB_1.Text, txtDYN_SERVER_1.Text, txtDYN_USER_1.Text, txtDYN_PASSWORD_1.Text)
        End If

        If fncTestGPConnection(strDynamicsConnectionString) = True Then
            If SaveDefinition() Then

                subUpdateConfig(False)
            End If
        Else
            gsubMessage("Test failed. Please check the settings entered.", "Drarovik HR", MsgBoxStyle.OkOnly)

        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Follows the same flow as cmdTestDyn1_Click, but uses the QLS fields and cboQLS_DB_TYPE.
    ''' </summary>
    Private Sub cmdTestQLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestQLS.Click

        Dim strQLS_ConnectionString As String

        If blFullStringQLS = True Then
            strQLS_ConnectionString = txtFullStringQLS.Text
        Else
            strQLS_ConnectionString = gfncBuildConnection(cboQLS_DB_TYPE.SelectedValue, txtQLS_DB.Text, txtQLS_SERVER.Text, txtQLS_USER.Text, txtQLS_PASSWORD.Text)
        End If

        ' fncTestGPConnection decides which tables to look for by cboDB_TYPE, so the main type
        ' choice also affects this test.
        If fncTestGPConnection(strQLS_ConnectionString) = True Then
            If SaveDefinition() Then
                subUpdateConfig(False)
            End If
        Else
            gsubMessage("Test failed. Please check the settings entered.", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True once strConn opens, even when the expected tables are absent, and in that case
    ''' mDynConn is left as it was. When the tables exist, mDynConn is reopened on strConn so that
    ''' later work uses this connection. Any exception, including one from the table queries, gives
    ''' False with no message.
    ''' </summary>
    Private Function fncTestGPConnection(ByVal strConn As String) As Boolean

        Dim dbF As ADODB.Connection
        dbF = New ADODB.Connection


        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            dbF.Open(strConn)

            If tablesExist(dbF) Then
                ' ADO raises an error when Open is called on a connection that is already open, so
                ' the connection is closed first.
                If mDynConn.State = ADODB.ObjectStateEnum.adStateOpen Then
                    mDynConn.Close()
                End If

                mDynConn.Open(strConn)
            End If

            dbF.Close()
            dbF = Nothing

            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' For the Oracle main types, only GENMAST is checked. For other types, either both SY01500 and
    ''' SY01990 or GENMAST is enough, and OrElse skips the GENMAST query when the pair is found.
    ''' </summary>
    Private Function tablesExist(financialsConnection As ADODB.Connection) As Boolean
        If cboDB_TYPE.SelectedValue = DBType.ORACLE OrElse cboDB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED Then
            Return qlfTablesExist(financialsConnection)
        Else
            Return gpTablesExist(financialsConnection) OrElse qlfTablesExist(financialsConnection)
        End If
    End Function

    Private Function gpTablesExist(dynamicsConnection As ADODB.Connection) As Boolean
        Dim sy1500 As Boolean = gpTableExists(dynamicsConnection, "SY01500")
        Dim sy1990 As Boolean = gpTableExists(dynamicsConnection, "SY01990")
        ' If(sy1500, sy1990, False) equals sy1500 AndAlso sy1990. For example, SY01500 present and
        ' SY01990 missing gives False and disables grpDYNMENU.
        grpDYNMENU.Enabled = If(sy1500, sy1990, False)
        Return sy1500 AndAlso sy1990
    End Function

    Private Function gpTableExists(dynamicsConnection As ADODB.Connection, table As String) As Boolean
        Dim sy1500Rs As ADODB.Recordset = New ADODB.Recordset
        ' A table counts as present when this query returns at least one row, so EOF being False
        ' means it was found.
        Dim sqlSy As String = "SELECT * FROM sysobjects WHERE NAME = '" + table + "'"

        sy1500Rs.Open(sqlSy, dynamicsConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        gpTableExists = (sy1500Rs.EOF = False)
        gsubCloseRecordSet(sy1500Rs)
    End Function

    Private Function qlfTablesExist(qlfConnection As ADODB.Connection) As Boolean
        Dim genmast As ADODB.Recordset = New ADODB.Recordset
        Dim sqlQL As String

        ' Oracle lists tables in USER_TABLES under upper-case names, while the other types use
        ' sysobjects.
        If cboDB_TYPE.SelectedValue = DBType.ORACLE OrElse cboDB_TYPE.SelectedValue = DBType.ORACLE_TRUSTED Then
            sqlQL = "SELECT * FROM USER_TABLES WHERE TABLE_NAME = 'GENMAST'"
        Else
            sqlQL = "SELECT * FROM sysobjects WHERE NAME = 'GENMAST'"
        End If

        genmast.Open(sqlQL, qlfConnection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        qlfTablesExist = (genmast.EOF = False)
        gsubCloseRecordSet(genmast)
    End Function

    ''' <summary>
    ''' Requires all three organisation fields before calling fncCheckSEK, and focuses the first
    ''' empty one in name, ID, key order. Only success shows a message here, because fncCheckSEK
    ''' reports its own failures.
    ''' </summary>
    Private Sub cmdSEKCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSEKCheck.Click

        If txtORG_NAME.Text = String.Empty Then
            gsubMessage("Please enter all details before proceeding", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_NAME.Focus()
            Exit Sub
        End If

        If txtORG_ID.Text = String.Empty Then
            gsubMessage("Please enter all details before proceeding", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_ID.Focus()
            Exit Sub
        End If

        If txtORG_SEK.Text = String.Empty Then
            gsubMessage("Please enter all details before proceeding", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_SEK.Focus()
            Exit Sub
        End If

        If fncCheckSEK() = True Then
            gsubMessage("The details entered have been successfully verified.", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If
    End Sub


    ''' <summary>
    ''' Returns False silently when all three fields are empty. Otherwise all three must be filled,
    ''' the ID must equal gfncComputeORG_ID of the name, and the key must decrypt with the entered
    ''' ID. In the decrypted text, every character from index 5 onward, or from index 6 when the
    ''' text starts with a letter, must be 0 or 1.
    ''' </summary>
    Private Function fncCheckSEK() As Boolean

        Dim strSEKnew As String
        Dim strEnteredOrgID As String

        strSEKnew = String.Empty


        'If ALL SEK entered values are NOT entered then check all mandatory fields are correct
        If txtORG_ID.Text = String.Empty Then
            If txtORG_NAME.Text = String.Empty Then
                If txtORG_SEK.Text = String.Empty Then
                    'All text boxes are empty, so don't do anything
                    fncCheckSEK = False
                    Exit Function
                End If
            End If
        End If

        'If all value are entered
        'Do the checks to ensure all are enetered
        'PLUS                  
        'Check the SEK values enetered are correct

        If txtORG_ID.Text = String.Empty Then
            'Must enter a value
            gsubMessage("SEK could not be updated. All details must be entered before it will be updated.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_ID.Focus()
            Return False
        End If

        If txtORG_NAME.Text = String.Empty Then
            gsubMessage("SEK could not be updated. All details must be entered before it will be updated.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_NAME.Focus()
            Return False
        End If

        If txtORG_SEK.Text = String.Empty Then
            gsubMessage("SEK could not be updated. All details must be entered before it will be updated.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtORG_SEK.Focus()
            Return False
        End If

        'All required values ARE entered

        'Check safe key values entered are correct.  

        'Generate ID based on Name entered. If these two do not match then invalid combination of Name and ID. Can not decrypt SEK.
        strEnteredOrgID = gfncComputeORG_ID(txtORG_NAME.Text)

        ' Trim applies only to the entered ID. The computed ID is compared exactly as returned.
        If Trim(txtORG_ID.Text) <> strEnteredOrgID Then
            gsubMessage("Incorrect Company ID for given Company Name", "Drarovik HR", MsgBoxStyle.OkOnly)
            Return False
        Else

            'Decrypt the SEK entered.
            Try
                strSEKnew = gfncDecryptSEK(txtORG_SEK.Text, txtORG_ID.Text)
            Catch ex As Exception
                gsubMessage("The SEK entered is not valid.", "Drarovik HR", MsgBoxStyle.OkOnly)
                Return False
            End Try


            Try

                ' For decrypted text A1234010, the first character is a letter, so checking starts
                ' at index 6 and reads 1 and 0, which passes. For 123401x, checking starts at
                ' index 5 and fails on x at index 6. Reading index 0 of an empty result throws,
                ' and the Catch reports that as invalid.
                Dim charPosition As Integer = 5

                If Char.IsLetter(strSEKnew(0)) Then
                    charPosition = 6
                End If
                'Loop through each character in the key to ensure they are all 1 or 0
                Dim iCount As Integer
                For iCount = charPosition To strSEKnew.Length - 1
                    If strSEKnew(iCount) <> "0" And strSEKnew(iCount) <> "1" Then
                        Throw New Exception("The SEK entered is not valid.")
                    End If
                Next

                Return True

            Catch ex As Exception
                gsubMessage("The SEK entered is not valid.", "Drarovik HR", MsgBoxStyle.OkOnly)
                Return False
            End Try

        End If

    End Function

#End Region


End Class
