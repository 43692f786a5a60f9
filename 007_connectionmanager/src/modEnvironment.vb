Option Strict Off
Option Explicit On
Module modEnvironment

    ''' <summary>
    ''' Resolves the main connection string into mstrConnectionString and proves it by opening and
    ''' closing an ADO connection. It then fills the shared COM environment object and registers the
    ''' optional secondary connections. mstrFullString must not be Nothing, because its Length is
    ''' read before the error handler is set.
    ''' </summary>
    Public Function gfncEnvironment() As Boolean
        Dim objConnection As ADODB.Connection
        Dim strIconBasePath As String

        If mstrFullString.Length > 0 Then
            mstrConnectionString = mstrFullString
        Else
            mstrConnectionString = gfncBuildConnection(mstrDBType, mstrDB, mstrServer, mstrUser, mstrPassword)
        End If

        objConnection = New ADODB.Connection
        On Error GoTo DataError_Handler
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' A failed open jumps to DataError_Handler, so the COM environment is never created for an
        ' unreachable database.
        objConnection.Open(mstrConnectionString)
        objConnection.Close()
        ' This True is provisional: any later error, such as failing to create the COM object,
        ' still reaches the handler and returns False.
        gfncEnvironment = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Created through late binding by ProgID, so the members used below are resolved at run
        ' time.
        GarraRia.GlobalEnvironment.mobjEnvironment = CreateObject("JSEnvironment.objEnvironment")
        strIconBasePath = String.Concat(GarraRia.DotNetFunctions.gfncGetAppSystemResourcesPath(), "module-icon")
        Dim strExtensions As String() = {".bmp", ".gif", ".jpg", ".jpeg", ".png"}
        Dim strIcon As String = String.Empty
        Dim strIconPath As String
        ' Tries the extensions in order and stops at the first file that exists, so a .bmp wins
        ' over a .png with the same base name.
        For Each strExtension As String In strExtensions
            strIconPath = String.Concat(strIconBasePath, strExtension)
            If System.IO.File.Exists(strIconPath) Then
                Exit For
            End If
        Next

        If mstrCompanyCode = String.Empty Then
            If mstrWebClient <> String.Empty Then

            End If
        End If
        ' CompanyCode is blanked here, and the login user serves as both UserCode and WORKGROUP.
        ' SystemDate is today's date with no time part.
        With GarraRia.GlobalEnvironment.mobjEnvironment
            .HREnvironment.CompanyCode = String.Empty
            .HREnvironment.UserCode = mstrUser
            .ConnectionString(mstrConnectionString, True)
            .HREnvironment.WORKGROUP = mstrUser
            .SystemDate = System.DateTime.Today
            .ValidEnvironment = True
            .DatabaseType(mstrDBType)
            .ENVIRONMENT = "GP"
        End With

        ''''' Dynamics SL connection tests
        If mstrDYN_DB_1 <> String.Empty And mstrDYN_SERVER_1 <> String.Empty And mstrDYN_USER_1 <> String.Empty Then
            Dim strDYNConnectionString As String

            If mstrDYNFullString.Length > 0 Then
                strDYNConnectionString = mstrDYNFullString
            Else
                ' DBType.SQL_7 goes into the String parameter as its number text "0", which
                ' selects the user/password form of the connection string.
                strDYNConnectionString = gfncBuildConnection(connection_manager.modApp.DBType.SQL_7, mstrDYN_DB_1, mstrDYN_SERVER_1, mstrDYN_USER_1, mstrDYN_PASSWORD_1)
            End If

            ' A failed test only skips registration; it does not make gfncEnvironment return
            ' False.
            If fncTestDynamicsConnection(strDYNConnectionString) Then
                GarraRia.GlobalEnvironment.mobjEnvironment.ConnectionDYNAMICS(strDYNConnectionString, True)
            End If
        End If

        ''''' QLS FULL connection tests

        If mstrQLS_DBType <> String.Empty And mstrQLS_DB <> String.Empty And mstrQLS_Server <> String.Empty And mstrQLS_User <> String.Empty Then
            Dim strQLS As String
            If mstrQLSFullString.Length > 0 Then
                strQLS = mstrQLSFullString
            Else
                strQLS = gfncBuildConnection(mstrQLS_DBType, mstrQLS_DB, mstrQLS_Server, mstrQLS_User, mstrQLS_Password)
            End If


            ' Reuses the same open test, so an unreachable server here is likewise skipped without
            ' an error.
            If fncTestDynamicsConnection(strQLS) Then
                GarraRia.GlobalEnvironment.mobjEnvironment.ConnectionQLS(strQLS, True)
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Return True

' Reached through On Error GoTo. It clears the error and restores the cursor, as the success path
' also does.
DataError_Handler:
        gfncEnvironment = False
        Err.Clear()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function
    End Function

    Sub gsubCloseEnvironment()
        ' FinalReleaseComObject drops the whole wrapper reference count at once, so the object
        ' must not be used afterwards even though the field still refers to it.
        If (GarraRia.GlobalEnvironment.mobjEnvironment Is Nothing) = False Then
            If Runtime.InteropServices.Marshal.IsComObject(GarraRia.GlobalEnvironment.mobjEnvironment) Then Runtime.InteropServices.Marshal _
                .FinalReleaseComObject(GarraRia.GlobalEnvironment.mobjEnvironment)
        End If
    End Sub

    Private Function fncTestDynamicsConnection(ByVal strDynamicsConnection As String) As Boolean
        Dim dbDynamics As ADODB.Connection
        dbDynamics = New ADODB.Connection

        dbDynamics.ConnectionString = strDynamicsConnection
        Try
            dbDynamics.ConnectionString = strDynamicsConnection
            ' Any exception from Open, such as a malformed string or an unreachable server, gives
            ' False instead of propagating.
            dbDynamics.Open()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
