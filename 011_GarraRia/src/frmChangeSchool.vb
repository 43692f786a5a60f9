''' <summary>
''' Lets the user pick a configuration file from a list, reads it, and gives the caller the
''' resulting connection string, database type, user and a SchoolChanged flag. The caller sets
''' SelectedConfig through GetArguments before the form loads. Load then gathers the available
''' configurations, resolves and verifies SelectedConfig, and fills the combo box. Picking an item,
''' typing in the search box or pressing OK all lead to ApplySelectedConfig, which rereads appConfig
''' and rebuilds the public fields. The blLoadingConfigCombo flag keeps combo refills from starting
''' that path on their own.
''' </summary>
Public Class frmChangeSchool

    Public ConnectionString As String
    Public User As String
    Public DBType As String
    Public SelectedConfig As String
    Public SchoolChanged As Boolean

    Private mUser As String = USER_ID()
    Private appConfig As Dictionary(Of String, String)

    Private arrConfigs As New ArrayList
    Private arrConfigsUnfiltered As New ArrayList
    Private cboConfigFilter As String = ""
    Private blLoadingConfigCombo As Boolean
    Public Sub GetArguments(config As String)
        SelectedConfig = config
    End Sub

    Private Sub frmChangeSchool_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        SchoolChanged = False
        _searchDebouncer = New Debouncer(TimeSpan.FromSeconds(0.75), AddressOf Search)

        subIdentifyConfigs(arrConfigs)
        ' Both names refer to the same list here. Only Search later points arrConfigs at a new
        ' list, so arrConfigsUnfiltered keeps the complete set for every new filter.
        arrConfigsUnfiltered = arrConfigs

        Dim blLegacy As Boolean = False

        ' A file that exists but has no DefaultConfig key counts as legacy and is used exactly as
        ' read from SelectedConfig. A missing file, or one with the key, goes through the path
        ' lookup below.
        If gfncFileExists(SelectedConfig) Then
            ReadAppConfig(SelectedConfig, appConfig)
            If appConfig.ContainsKey("DefaultConfig") Then
                If gfncBoolean(appConfig("DefaultConfig")) Then
                    blLegacy = False
                End If
            Else
                blLegacy = True
            End If
        End If

        If Not blLegacy Then
            appPath = gfncGetConfigPath(SelectedConfig)
            Dim strAppPath As String = appPath
            ' An empty configured path means the file is searched for under the common application
            ' data folder instead.
            Select Case strAppPath
                Case String.Empty
                    LocateAppConfigFile(gfncGetCommonAppDataPath() & "\" & SelectedConfig, appConfig)
                Case Else
                    strAppPath = strAppPath & "\" & SelectedConfig
                    ReadAppConfig(strAppPath, appConfig)
            End Select
        End If

        ' If the file fails verification, its DrarovikPointer entry is followed once, and
        ' SelectedConfig then names that target. Exit Sub after Close skips filling the combo.
        If Not VerifyAppConfig(appConfig) Then
            If Not appConfig Is Nothing AndAlso appConfig.ContainsKey("DrarovikPointer") Then
                Dim strPointer As String = appConfig("DrarovikPointer")
                ReadAppConfig(strPointer, appConfig)
                SelectedConfig = strPointer
                If Not VerifyAppConfig(appConfig) Then
                    MsgBox("No valid configuration file found.", MsgBoxStyle.Critical, "Configuration File")
                    Me.Close()
                    Exit Sub
                End If
            Else
                MsgBox("No valid configuration file found.", MsgBoxStyle.Critical, "Configuration File")
                Me.Close()
                Exit Sub
            End If
        End If

        subPopulateConfigCBO(False)
    End Sub

    Private Sub subPopulateConfigCBO(blSearchFiltering As Boolean)
        blLoadingConfigCombo = True

        Dim intPosition As Integer = 0

        With cboConfig
            ' The data source must be cleared before Items.Clear, because WinForms will not let
            ' Items be changed while a data source is bound.
            .DisplayMember = String.Empty
            .ValueMember = String.Empty
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"

            .DataSource = arrConfigs


            If Not blSearchFiltering Then
                ' Picks the last item whose text equals SelectedConfig. With no match, the first
                ' item (index 0) is selected.
                For i As Integer = 0 To cboConfig.Items.Count - 1
                    If cboConfig.Items(i).ToString() = SelectedConfig Then
                        intPosition = i
                    End If
                Next
                If cboConfig.Items.Count > 0 Then
                    cboConfig.SelectedIndex = intPosition
                End If
            End If
        End With

        blLoadingConfigCombo = False

    End Sub

    Private Sub Search()
        ' Search changes controls, so a call that arrives off the UI thread is run again through
        ' Invoke.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(AddressOf Search))
            Exit Sub
        End If
        Dim arrConfigsFiltered As New ArrayList
        ' Both the filter and each item are upper-cased, so matching ignores case: typing "north"
        ' becomes "NORTH", which matches an item shown as "Northside".
        cboConfigFilter = txtSearchConfig.Text.ToUpper

        If cboConfigFilter = "" Then
            arrConfigsFiltered = arrConfigsUnfiltered
        Else
            For i As Integer = 0 To arrConfigsUnfiltered.Count - 1
                Dim item = arrConfigsUnfiltered(i).ToString()
                If item.ToUpper().Contains(cboConfigFilter) Then
                    arrConfigsFiltered.Add(New EvriMex(item, item))
                End If
            Next
        End If

        ' The refill below leaves the selection to the binding and runs under
        ' blLoadingConfigCombo, so the first match is applied here directly.
        If arrConfigsFiltered.Count > 0 AndAlso SelectedConfig <> arrConfigsFiltered(0).ToString Then
            ApplySelectedConfig(arrConfigsFiltered(0).ToString)
            SchoolChanged = True
        End If
        arrConfigs = arrConfigsFiltered
        subPopulateConfigCBO(True)

    End Sub

    Private Sub ApplySelectedConfig(strSelectedConfig As String)
        SelectedConfig = strSelectedConfig

        ' With Nothing, appConfig keeps whatever was read last, and the fields are rebuilt from
        ' it.
        If Not strSelectedConfig Is Nothing Then

            appPath = gfncGetConfigPath(strSelectedConfig)
            Dim strAppPath As String = appPath
            Select Case strAppPath
                Case String.Empty
                    LocateAppConfigFile(gfncGetCommonAppDataPath() & "\" & strSelectedConfig, appConfig)
                Case Else
                    strAppPath = strAppPath & "\" & strSelectedConfig
                    ReadAppConfig(strAppPath, appConfig)
            End Select

        End If

        Dim strFullString As String, strConnectionString As String, strProvider As String

        ' Looking up a missing key in a Dictionary throws, so an absent Provider falls back to
        ' "sqloledb" and an absent FullString to an empty string.
        Try
            strProvider = appConfig("Provider")
        Catch ex As Exception
            strProvider = "sqloledb"
        End Try

        Try
            strFullString = appConfig("FullString")
        Catch ex As Exception
            strFullString = ""
        End Try

        ' A non-empty FullString is used as it stands. Otherwise the string is built from the
        ' separate entries.
        If strFullString.Length > 0 Then
            strConnectionString = strFullString
        Else
            strConnectionString = BuildConnectionString(appConfig("DBType"),
                                                       appConfig("Server"),
                                                       appConfig("Database"),
                                                       appConfig("User"),
                                                       appConfig("Password"),
                                                       strProvider)

        End If

        ConnectionString = strConnectionString

        ' These lookups have no fallback, so a file without DBType or User raises
        ' KeyNotFoundException from here.
        DBType = appConfig("DBType")
        User = appConfig("User")
    End Sub


    Private Sub cboConfig_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboConfig.SelectedIndexChanged
        Dim strSelectedConfig As String = ""
        If cboConfig.SelectedItem IsNot Nothing Then
            ' SelectedItem.Key is late-bound. An empty key keeps the current SelectedConfig.
            strSelectedConfig = cboConfig.SelectedItem.Key.ToString
            If strSelectedConfig = String.Empty Then
                strSelectedConfig = SelectedConfig
            End If

            ' Skipped while subPopulateConfigCBO is rebinding, so only a user's pick applies a
            ' configuration.
            If Not blLoadingConfigCombo Then
                ApplySelectedConfig(strSelectedConfig)
                SchoolChanged = True
            End If

        End If
    End Sub

    Private Sub txtSearchConfig_LostFocus(sender As Object, e As EventArgs) Handles txtSearchConfig.LostFocus
        ' Rebinds the currently filtered list and reselects SelectedConfig in it, without applying
        ' anything again.
        subPopulateConfigCBO(False)
    End Sub

    Private Sub txtSearchConfig_TextChanged(sender As Object, e As EventArgs) Handles txtSearchConfig.TextChanged
        ' Each keystroke goes to the debouncer created in Load, which calls Search after its 0.75
        ' second delay.
        _searchDebouncer.Invoke()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' ConnectionString, DBType and User may still hold values applied earlier. Only this flag
        ' tells the caller to ignore them.
        SchoolChanged = False
        Me.Close()
    End Sub

    Private _searchDebouncer As Debouncer

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Rereads the chosen file so the public fields match the final selection, even if nothing
        ' was picked while the form was open.
        ApplySelectedConfig(SelectedConfig)
        SchoolChanged = True
        Me.Close()
    End Sub

End Class
