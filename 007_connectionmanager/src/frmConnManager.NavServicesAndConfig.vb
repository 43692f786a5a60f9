' Backs the connection manager form's Dynamics NAV service discovery and its connection settings
' panels. A discovery click downloads a service listing with the entered credentials and parses it
' as XML. It then fills four URL combo boxes with the services found, each list preceded by a
' blank choice. Configuration loading reads a mapped exe config file into the form's module-level
' string fields, one appSettings key per field. The full-string toggles switch each connection
' panel between a single connection-string box and separate provider, server, database and login
' fields, and the main toggle also drives the Dyn panel.
Imports System.Xml
Imports System.Net
Imports System.IO
Imports System.Configuration
Imports GarraRia

Partial Public Class frmConnManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns -1 after showing a message when the URL or user is missing, the download fails or
    ''' the response is not XML. Otherwise it returns the number of combo entries including the
    ''' leading blank, so 1 means no services were listed. The combo boxes are rebound only on
    ''' success.
    ''' </summary>
    Private Function GetNAVServices() As Integer
        Dim oWebRequest As New WebClient

        If Me.txtNAVServicesURL.Text = String.Empty OrElse Me.txtNAVUser.Text = String.Empty Then
            MsgBox("Please enter a valid URL and user.", , "Dynamics NAV")
            Return -1
        End If

        Dim arrData As Byte()

        Try
            ' Credentials are set before the download so the listing request authenticates with
            ' the entered user, password and domain.
            oWebRequest.Credentials = New NetworkCredential(Me.txtNAVUser.Text, Me.txtNAVPassword.Text, Me.txtNAVDomain.Text)

            ' Any failure here, such as an unreachable host or a rejected login, is caught by the
            ' general handler below.
            arrData = oWebRequest.DownloadData(Me.txtNAVServicesURL.Text)
        Catch exc As Exception
            MsgBox(exc.Message, , "Dynamics NAV")
            Return -1
        End Try

        Dim oXmlDocument As New XmlDocument

        Try
            ' Only XmlException is caught here; the downloaded bytes are parsed as one whole
            ' document from memory.
            oXmlDocument.Load(New MemoryStream(arrData))
        Catch exc As XmlException
            MsgBox(exc.Message, , "Dynamics NAV")
            Return -1
        End Try

        Dim oXmlElement As XmlNode = oXmlDocument.DocumentElement

        Dim arrlstAllItems As New ArrayList

        ' The blank first entry lets each combo show no selection, and it is why the caller treats
        ' a count of 1 as an empty list.
        arrlstAllItems.Add(New EvriMex(String.Empty, String.Empty))

        For Each oXmlChildElement As XmlNode In oXmlElement.ChildNodes
            ' A page that is not a service list, such as a sign-in page, holds nodes without a ref.
            If oXmlChildElement.Attributes Is Nothing OrElse oXmlChildElement.Attributes.ItemOf("ref") Is Nothing Then Continue For
            Dim strServiceURL As String = oXmlChildElement.Attributes.ItemOf("ref").Value
            ' The label is the part after the last slash, so a ref ending in /Page/Customer shows
            ' as Customer. A ref with no slash keeps its whole text, because LastIndexOf gives -1
            ' and the start becomes 0.
            arrlstAllItems.Add(New EvriMex(strServiceURL, strServiceURL.Substring(strServiceURL.LastIndexOf("/") + 1)))
        Next

        With Me.cboNavGenJournalURL
            .DisplayMember = "Text"
            .ValueMember = "Key"
            .DataSource = arrlstAllItems
        End With
        With Me.cboNavCOAURL
            .DisplayMember = "Text"
            .ValueMember = "Key"
            ' Each later combo gets its own shallow copy of the list. Combo boxes bound to the
            ' same list object share one binding position and would change selection together.
            .DataSource = arrlstAllItems.Clone
        End With
        With Me.cboNavGLSetupURL
            .DisplayMember = "Text"
            .ValueMember = "Key"
            .DataSource = arrlstAllItems.Clone
        End With
        With Me.cboNavProjectsURL
            .DisplayMember = "Text"
            .ValueMember = "Key"
            .DataSource = arrlstAllItems.Clone
        End With

        Return arrlstAllItems.Count
    End Function

    Private Sub cmdNAVDiscover_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles cmdNAVDiscover.Click

        ' A result of -1 (error, already reported) and a result of 1 (only the blank entry) both
        ' fall into this branch.
        If GetNAVServices() <= 1 Then
            MsgBox("There are no Dynamics NAV web services available.", , "Dynamics NAV")
        Else
            ' Opening the first journal combo's list shows the discovered services right away.
            Me.cboNavGenJournalURL.Focus()
            Me.cboNavGenJournalURL.DroppedDown = True
        End If
    End Sub

    ''' <summary>
    ''' Starts at the folder holding the executable and climbs toward the root, checking each
    ''' level's direct subfolders for one named Resources. The nearest match wins, and an empty
    ''' string means none was found at any level.
    ''' </summary>
    Private Function GetResourceDirectory() As String

        Dim oCurrentDirectory As DirectoryInfo = New DirectoryInfo(Application.ExecutablePath).Parent

        While Not oCurrentDirectory Is Nothing
            Dim arrDirectories As DirectoryInfo() = oCurrentDirectory.GetDirectories()

            For Each oDirectory As DirectoryInfo In arrDirectories
                If oDirectory.Name = "Resources" Then
                    Return oDirectory.FullName
                End If
            Next

            ' Parent is Nothing at the drive root, which ends the loop.
            oCurrentDirectory = oCurrentDirectory.Parent
        End While

        'no resource folder found, return an empty string
        Return String.Empty

    End Function

    Private Sub txtORG_TYP_TextChanged(sender As Object, e As EventArgs) Handles txtORG_TYP.TextChanged

        ' Setting Text below raises TextChanged again, but by then the text is already upper case,
        ' so this test stops any further pass.
        If (Me.txtORG_TYP.Text.ToUpper() <> Me.txtORG_TYP.Text) Then
            ' Assigning Text moves the caret, so its position is kept here and put back
            ' afterwards, letting typing continue where it was.
            Dim selectionStart As Integer = Me.txtORG_TYP.SelectionStart

            Me.txtORG_TYP.Text = Me.txtORG_TYP.Text.ToUpper()
            Me.txtORG_TYP.SelectionLength = 0
            Me.txtORG_TYP.SelectionStart = selectionStart
        End If
    End Sub

    Public Sub showMainForm()
        Me.Show()
    End Sub

    ''' <summary>
    ''' Returns the config file path once every field has been loaded. It returns an empty string,
    ''' leaving all fields untouched, when no path is found or the file cannot be opened as a
    ''' configuration.
    ''' </summary>
    Public Function fncSetGlobalValuesFromConfig() As String

        Dim filepath As String = fncGetConfigFilePath()

        If (filepath = String.Empty) Then
            Return String.Empty
        End If

        Dim map As ExeConfigurationFileMap = New ExeConfigurationFileMap()

        ' Mapping the file lets any config file path be opened, not only the one that belongs to
        ' this executable.
        map.ExeConfigFilename = filepath
        Dim config As System.Configuration.Configuration

        Try
            config = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None)
        Catch ex As ConfigurationErrorsException
            Return String.Empty
        End Try

        Dim AppSettings As AppSettingsSection = config.AppSettings

        With Me

            ' Each field takes one appSettings key, and the key names differ from the field names
            ' in places, such as DynDatabase1 for mstrDYN_DB_1 and QLSDatabase for mstrQLS_DB.
            mstrFullString = fncExtractValue(AppSettings.Settings, "FullString")

            mstrDBType = fncExtractValue(AppSettings.Settings, "DBType")

            mstrProvider = fncExtractValue(AppSettings.Settings, "Provider")

            mstrServer = fncExtractValue(AppSettings.Settings, "Server")

            mstrDB = fncExtractValue(AppSettings.Settings, "Database")

            mstrUser = fncExtractValue(AppSettings.Settings, "User")

            mstrPassword = fncExtractValue(AppSettings.Settings, "Password")

            mstrWebRef = fncExtractValue(AppSettings.Settings, "WebRef")
            mstrWebUser = fncExtractValue(AppSettings.Settings, "WebUser")
            mstrWebPassword = fncExtractValue(AppSettings.Settings, "WebPassword")

            mstrWebClient = fncExtractValue(AppSettings.Settings, "WebClient")
            mstrCompanyCode = fncExtractValue(AppSettings.Settings, "CompanyCode")

            mstrDrarovikWSUser = fncExtractValue(AppSettings.Settings, "DrarovikWSUser")

            mstrDYNFullString = fncExtractValue(AppSettings.Settings, "DynFullString")

            mstrDYNProvider = fncExtractValue(AppSettings.Settings, "DynProvider")

            mstrDYN_DB_1 = fncExtractValue(AppSettings.Settings, "DynDatabase1")

            mstrDYN_PASSWORD_1 = fncExtractValue(AppSettings.Settings, "DynPassword1")

            mstrDYN_SERVER_1 = fncExtractValue(AppSettings.Settings, "DynServer1")

            mstrDYN_USER_1 = fncExtractValue(AppSettings.Settings, "DynUser1")

            mstrNavUser = fncExtractValue(AppSettings.Settings, "NavUser")

            mstrNavPassword = fncExtractValue(AppSettings.Settings, "NavPassword")

            mstrNavDomain = fncExtractValue(AppSettings.Settings, "NavDomain")

            mstrNavServicesURL = fncExtractValue(AppSettings.Settings, "NavServicesURL")

            mstrNavGenJournalURL = fncExtractValue(AppSettings.Settings, "NavGenJournalURL")
            mstrNavCOAURL = fncExtractValue(AppSettings.Settings, "NavCOAURL")
            mstrNavGLSetupURL = fncExtractValue(AppSettings.Settings, "NavGLSetupURL")
            mstrNavProjectsURL = fncExtractValue(AppSettings.Settings, "NavProjectsURL")

            mstrQLSFullString = fncExtractValue(AppSettings.Settings, "QLSFullString")
            mstrQLSProvider = fncExtractValue(AppSettings.Settings, "QLSProvider")
            mstrQLS_DBType = fncExtractValue(AppSettings.Settings, "QLSDBType")
            mstrQLS_Server = fncExtractValue(AppSettings.Settings, "QLSServer")
            mstrQLS_DB = fncExtractValue(AppSettings.Settings, "QLSDatabase")
            mstrQLS_User = fncExtractValue(AppSettings.Settings, "QLSUser")
            mstrQLS_Password = fncExtractValue(AppSettings.Settings, "QLSPassword")

        End With

        Return filepath
    End Function

    ''' <summary>
    ''' blActive has no declared type, so it arrives as an Object. True shows the full-string box
    ''' and hides the separate fields, and False does the reverse.
    ''' </summary>
    Private Sub SetFullStringMain(ByVal blActive)

        If CBool(blActive) Then
            Me.btnToggleFullStringMain.Text = "Use Connection Fields"
        Else
            Me.btnToggleFullStringMain.Text = "Full Connection String"
        End If

        Me.lblFullString.Visible = CBool(blActive)
        Me.txtFullString.Visible = CBool(blActive)

        Me.lblProvider.Visible = Not blActive
        Me.cboProvider.Visible = Not blActive
        Me.lblServer.Visible = Not blActive
        Me.txtServer.Visible = Not blActive
        Me.lblDB.Visible = Not blActive
        Me.txtDB.Visible = Not blActive
        Me.cboDB_TYPE.Visible = Not blActive
        Me.lblDB_TYPE.Visible = Not blActive
        Me.lblUser.Visible = Not blActive
        Me.txtUser.Visible = Not blActive
        Me.lblMainPassword.Visible = Not blActive
        Me.txtPassword.Visible = Not blActive

        ' The Dyn panel follows the main panel's mode here, while the QLS panel is switched only
        ' through SetFullStringQLS.
        SetFullStringDyn(blActive)

    End Sub

    ''' <summary>
    ''' Performs the same swap as the main panel for the Dyn connection, which has no database-type
    ''' control to hide.
    ''' </summary>
    Private Sub SetFullStringDyn(ByVal blActive)

        If CBool(blActive) Then
            Me.btnToggleFullStringDyn.Text = "Use Connection Fields"
        Else
            Me.btnToggleFullStringDyn.Text = "Full Connection String"
        End If

        Me.lblFullStringDyn.Visible = CBool(blActive)
        Me.txtFullStringDyn.Visible = CBool(blActive)

        Me.lblProviderDyn.Visible = Not blActive
        Me.cboProviderDyn.Visible = Not blActive
        Me.lblDYN_SERVER_1.Visible = Not blActive
        Me.txtDYN_SERVER_1.Visible = Not blActive
        Me.lblDYN_DB_1.Visible = Not blActive
        Me.txtDYN_DB_1.Visible = Not blActive
        Me.lblDYN_USER_1.Visible = Not blActive
        Me.txtDYN_USER_1.Visible = Not blActive
        Me.lblDYN_PASSWORD_1.Visible = Not blActive
        Me.txtDYN_PASSWORD_1.Visible = Not blActive

    End Sub

    ''' <summary>
    ''' Performs the same swap for the QLS connection, including its own database-type combo and
    ''' label.
    ''' </summary>
    Private Sub SetFullStringQLS(ByVal blActive)

        If CBool(blActive) Then
            Me.btnToggleFullStringQLS.Text = "Use Connection Fields"
        Else
            Me.btnToggleFullStringQLS.Text = "Full Connection String"
        End If

        Me.lblFullStringQLS.Visible = CBool(blActive)
        Me.txtFullStringQLS.Visible = CBool(blActive)

        Me.lblProviderQLS.Visible = Not blActive
        Me.cboProviderQLS.Visible = Not blActive
        Me.lblQLS_SERVER.Visible = Not blActive
        Me.txtQLS_SERVER.Visible = Not blActive
        Me.lblQLS_DB.Visible = Not blActive
        Me.txtQLS_DB.Visible = Not blActive
        Me.cboQLS_DB_TYPE.Visible = Not blActive
        Me.lblQLS_DB_TYPE.Visible = Not blActive
        Me.lblQLS_USER.Visible = Not blActive
        Me.txtQLS_USER.Visible = Not blActive
        Me.lblQLS_PASSWORD.Visible = Not blActive
        Me.txtQLS_PASSWORD.Visible = Not blActive

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit Dispose, not from finalization,
        ' while the base form is always told to dispose.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
