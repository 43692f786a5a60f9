Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports ADODB

Partial Public Module HRGlobalFunctions

  Public Sub gsubMessage(strMessage As String, Optional title As String = "Drarovik HR", Optional eMsgboxStyle As MsgBoxStyle = vbOKOnly)

    Dim mstrMessage As String = String.Empty

    ' An empty message shows nothing.
    If strMessage = String.Empty Then
      Exit Sub

    Else
      ' The codes 001 to 003 map to fixed texts. Any other text is shown exactly as passed.
      If strMessage = "001" Then
        mstrMessage = " Process completed successfully."

      ElseIf strMessage = "002" Then
        mstrMessage = " Please wait..."

      ElseIf strMessage = "003" Then
        mstrMessage = "Your details have been saved and the screen prepared for the next entry "


      End If

      'If the message number was not available then use the message passed in
      If mstrMessage = String.Empty Then mstrMessage = strMessage

      If mstrMessage <> String.Empty Then
        MsgBox(mstrMessage, eMsgboxStyle, title)

      End If

    End If

  End Sub

  Public Function gfncContinue(Optional strMessage As String = "", Optional ByVal bolYESNO As Boolean = False) As Boolean

    strMessage = Trim(strMessage)

    ' Empty or "0001" uses the default question, and "0002" uses the changed-data prompt.
    If strMessage = String.Empty Or strMessage = "0001" Then
      'Are you sure you wish to continue?
      strMessage = "Are you sure you wish to continue?"

    End If

    If strMessage = "0002" Then
      'One or more items of data have been changed. Do you wish to leave the screen?
      strMessage = "One or more items of data have been changed. Do you want to continue."

    End If

    ' Returns True only on OK or Yes.
    gfncContinue = False

    If Not bolYESNO Then
      If MsgBox(strMessage, vbOKCancel, "Option Selection") = MsgBoxResult.Ok Then gfncContinue = True

    Else

      If MsgBox(strMessage, vbYesNo, "Option Selection") = MsgBoxResult.Yes Then gfncContinue = True

    End If

  End Function


  Public Function gfncCreateArray(ByRef strList As String, Optional strSeparator As String = "") As Object

    Dim mvntArray As Object
    Dim mvntItem As Object
    Dim mvntItem1 As Object
    Dim mintCount As Integer
    Dim mintLoLimit As Integer
    Dim mintHiLimit As Integer

    ' Blank input returns an empty string, not an array, so callers must check the type.
    If Trim(strList) = String.Empty Then
      gfncCreateArray = String.Empty
      Exit Function
    End If

    strSeparator = UCase(Trim(strSeparator))

    ' "-!-" is the default item separator. The separator is upper-cased but the list is not.
    If strSeparator = String.Empty Then strSeparator = "-!-"

    'Split the list passed up into its component parts
    mvntItem = Split(strList, strSeparator)
    mintLoLimit = LBound(mvntItem)
    mintHiLimit = UBound(mvntItem)

    ' The result is a two-dimensional array with rows from 0 to the item count minus one. Column 0
    ' holds the key and column 1 holds the value.
    ReDim mvntArray(mintHiLimit, 1)

    For mintCount = mintLoLimit To mintHiLimit

      ' Every item must contain "=", otherwise reading index 1 throws. Text after a second "=" is
      ' dropped. For example, "A=1-!-B=2" gives rows ("A","1") and ("B","2").
      mvntItem1 = Split(mvntItem(mintCount), "=")
      mvntArray(mintCount, 0) = mvntItem1(0)
      mvntArray(mintCount, 1) = mvntItem1(1)

    Next mintCount

    gfncCreateArray = mvntArray

  End Function


  Public Function gfncGetIncomingItemNumber(strDataList As String, intPosition As Short) As String

      'Returns the particular data item from the list
      Dim intCount As Short
      Dim strComponent As String
      Dim intComma2 As Short
      Dim intQuote As Short

      gfncGetIncomingItemNumber = ""
      'Check the parameters
      If strDataList = "" Or intPosition < 1 Then Exit Function

      'intCount aids in finding the relevant string
      For intCount = 1 To intPosition
          If strDataList = "" Then Exit For

          'Find the parameter the user wants
          strComponent = ""

          'Check if the first character is  a comma. If it is then get rid of it
          If Left(strDataList, 1) = "," Then
              ' A leading comma means an empty field, so "a,,b" gives "" at position 2 and "b" at
              ' position 3.
              strDataList = Mid(strDataList, 2)
          Else

              'Now look for a string in quotes
              If Left(strDataList, 1) = """" Then
                  'String between a comma and a quote
                  strDataList = Mid(strDataList, 2)

                  'Find the associated quote
                  intQuote = CShort(InStr(1, strDataList, """", CompareMethod.Text))

                  If intQuote > 0 Then
                      ' With no closing quote, the component stays empty and the rest of the list
                      ' is parsed from just after the opening quote.
                      strComponent = Mid(strDataList, 1, intQuote - 1)
                      strDataList = Mid(strDataList, intQuote + 1)

                      'Now get rid of the comma
                      If Left(strDataList, 1) = "," Then
                          strDataList = Mid(strDataList, 2)
                      Else
                          strDataList = ""
                      End If
                  End If

              Else
                  'A string seperated by a comma
                  intComma2 = CShort(InStr(1, strDataList, ",", CompareMethod.Text))
                  If intComma2 > 0 Then
                      strComponent = Mid(strDataList, 1, intComma2 - 1)
                      strDataList = Mid(strDataList, intComma2 + 1)
                  Else
                      strComponent = strDataList
                      strDataList = ""
                  End If
              End If
          End If

          If intCount = intPosition Then
              'This is the arguement value just found
              gfncGetIncomingItemNumber = strComponent
          End If
      Next intCount

  End Function

  Public Function SelectCompany(strPreSelect As String) As Boolean
    'Chooses which company to work with

    Dim rsTemp As New Recordset
    Dim strSQL As String
    Dim mlngCount As Integer
    Dim mstrSelectedCompany As String
    Dim mDictionary As New Dictionary(Of String, String)
    Dim strConfigfile As String
    Dim mstrDynamicsCompanyID As String

    'Get the number of companies to which this user has access
    strSQL = "SELECT COUNT(VARIATION_ID) AS REC_COUNT " & "FROM ADMUCOMP " & "WHERE USER_ID = '" & Replace(USER_ID(), "'", "''") & "'"

    If gfncEnquiryRecordSet(strSQL, rsTemp, "") Then
      ' The count is left at 0 if the query fails, which leads to the no-access message unless a
      ' company is preselected.
      mlngCount = rsTemp.Fields(0).Value

      gsubCloseRecordSet(rsTemp)
    End If

    'If we already know which company to select, then do this
    If strPreSelect.Length > 0 Then

      strSQL = "SELECT VARIATION_ID FROM ADMUCOMP WHERE USER_ID = '" &
                Replace(USER_ID(), "'", "''") & "' AND VARIATION_ID = '" & Replace(strPreSelect, "'", "''") & "'"

      mstrSelectedCompany = gfncGetDataItemFromSQL(strSQL, "", "")
      If mstrSelectedCompany = String.Empty Then
        gsubError("No company selected", True)
        SelectCompany = False
        Exit Function
      End If

      mobjEnvironment.CompanyCode = mstrSelectedCompany
      ' Need to set it in ConnectionString variable in dll too
      mobjEnvironment.HREnvironment.CompanyCode = mstrSelectedCompany

    ElseIf mlngCount = 0 Then
      'This user has no access to companys
      MsgBox("The selected user has access to no companies." & "Please run the user maintenance to resolve this.", vbCritical, "Available Companies")
      SelectCompany = False
      Exit Function

      'If only one company then don't bother with the prompt just select that one
    ElseIf mlngCount = 1 Then
      'There's only 1 company. Select that one
      strSQL = "SELECT VARIATION_ID " & "FROM ADMUCOMP " & "WHERE USER_ID = '" & Replace(USER_ID(), "'", "''") & "'"

      mstrSelectedCompany = gfncGetDataItemFromSQL(strSQL, "", "")
      mobjEnvironment.CompanyCode = mstrSelectedCompany
      mobjEnvironment.HREnvironment.CompanyCode = mstrSelectedCompany

    Else
      'If more than one company then ask the user which they want
      Dim frmThisForm As New frmCompany
      mstrSelectedCompany = frmThisForm.GetArguments(mobjEnvironment.UserCode)

      ' USER_CANCELLED is the form's sentinel for cancel. An empty result is treated as an error
      ' instead.
      If mstrSelectedCompany = "USER_CANCELLED" Then
        SelectCompany = False
        Exit Function

      ElseIf mstrSelectedCompany <> String.Empty Then
        mobjEnvironment.CompanyCode = mstrSelectedCompany
        mobjEnvironment.HREnvironment.CompanyCode = mstrSelectedCompany

      Else
        gsubError("No company selected", True)
        SelectCompany = False
        Exit Function

      End If


    End If

    'read the value of the config file and make sure everything is set in the HR environment' (Dict as Dictionary(String, String)
    If mstrConfigFile IsNot Nothing Then
      appPath = gfncGetConfigPath(mstrConfigFile)

      strConfigfile = appPath
      If strConfigfile <> String.Empty Then
        strConfigfile = strConfigfile & "\" & mstrConfigFile

        'Read an application config file to get other connection strings
        ReadAppConfig(strConfigfile, mDictionary)


      End If

    End If

    'Save connection string for Dynamics database in registry for future convenience ( and push it to the HREnvironment
    If mobjEnvironment.ConnectionDYNAMICS <> String.Empty Then

      mstrDynamicsCompanyID = String.Empty
      'See if we need to muck about to get this - do we have a map yet?
      If gfncFieldExists("SY01500.INTERID", "DYNAMICS", True) Then
        strSQL = "SELECT MAP_TO_COMPANY_ID FROM ADMCOMP WHERE VARIATION_ID = '" & Replace(mobjEnvironment.CompanyCode, "'", "''") & "'"

        mstrDynamicsCompanyID = gfncGetDataItemFromSQL(strSQL, "", "")
        mstrDynamicsCompanyID = Trim(mstrDynamicsCompanyID)

      End If

      'Work out the dynamics connection now we have the company id
      If mstrDynamicsCompanyID <> String.Empty Then
        strSQL = "SELECT INTERID FROM SY01500 WHERE CMPANYID = '" & Replace(mstrDynamicsCompanyID, "'", "''") & "'"

        Dim dynamicsname As String
        dynamicsname = gfncGetDataItemFromSQL(strSQL, "DYNAMICS", "")
        ' INTERID may not be a database name on this server, so DB_NAME is used to resolve it
        ' before it becomes the Initial Catalog.
        If mobjEnvironment.HREnvironment.fncDatabaseExists(dynamicsname) = False Then
          strSQL = "SELECT DB_NAME('" & Replace(dynamicsname, "'", "''") & "')"
          dynamicsname = gfncGetDataItemFromSQL(strSQL, "", "")
        End If

        dynamicsname = Trim(dynamicsname)
        Dim dynamicsCredential As String
        Dim dynamicsProvider As String
        Dim dynamicsConnection As String
        Dim dynamicsFullstring As String

        dynamicsCredential = ""
        'get credential from dict
        Try
          ' A missing key throws KeyNotFoundException, so the provider falls back to sqloledb.
          dynamicsCredential = mDictionary("DYNProvider")
        Catch ex As Exception
          dynamicsCredential = "sqloledb"
        End Try


        ' Try to get full string if there is one
        dynamicsFullstring = ""
        Try
          dynamicsFullstring = mDictionary("DynFullString").ToString
        Catch ex As Exception
          dynamicsFullstring = String.Empty
        End Try


        ' DynFullString overrides the built string. Without it, the DBType, DynServer1, DynUser1
        ' and DynPassword1 keys must all be present, or no connection is built and the Dynamics
        ' connection already set is kept.
        If dynamicsFullstring.Length > 0 Then
          ' If it's there, use it
          dynamicsConnection = dynamicsFullstring
        Else
          ' Else, build it as before
          Try
            dynamicsConnection = BuildConnectionString(mDictionary("DBType"), mDictionary("DynServer1"), dynamicsname, mDictionary("DynUser1"), mDictionary("DynPassword1"), dynamicsCredential)
          Catch ex As KeyNotFoundException
            dynamicsConnection = String.Empty
          End Try

        End If


        ' The Dynamics connection is stored only if it actually opens. SelectCompany still returns
        ' True when it does not.
        If HRGlobalFunctions.IsValidConnection(dynamicsConnection) Then
          mobjEnvironment.ConnectionTWO(dynamicsConnection, True)


          'Save it as GLOBAl
          mobjEnvironment.HREnvironment.GlobalVariable("DefaultDynamicsConnection") = dynamicsConnection
        End If


      End If

      'read the value of the config file and make sure everything is set in the HR environment' (Dict as Dictionary(String, String)
      With mobjEnvironment.HREnvironment
        ' Only keys present in the config overwrite the HR environment settings. All of this runs
        ' only when ConnectionDYNAMICS is set.
        If mDictionary.ContainsKey("DBType") Then
          .DBType = mDictionary("DBType")
        End If
        If mDictionary.ContainsKey("DynServer1") Then
          .DBDataSource = mDictionary("DynServer1")
        End If
        If mDictionary.ContainsKey("DynUser1") Then
          .DBUser = mDictionary("DynUser1")
        End If
        If mDictionary.ContainsKey("DynPassword1") Then
          .DBPassword = mDictionary("DynPassword1")
        End If
        If mDictionary.ContainsKey("DYNProvider") Then
          .DBProvider = mDictionary("DYNProvider")
        End If

        'Changes for the configless connection IR 20120413
        .InitialiseCompanies()
      End With

    End If

    SelectCompany = True

  End Function

  Public Function BuildConnectionString(strDBType As String, strDataSource As String, strInitialCatalog As String, strUser As String, strPassword As String, strProvider As String) As String
    Dim strConnectionString1 As String = String.Empty

    'Build the relevant connection string.
    Select Case CType(strDBType, DBType)
      Case DBType.SQL_7
        strConnectionString1 = "Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";User Id=" & strUser & ";Password=" & strPassword & ";"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If

      Case DBType.SQL_7_TRUSTED
        strConnectionString1 = "Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";Integrated Security=SSPI;"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If

      Case DBType.SQL_2005
        strConnectionString1 = "Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";User Id=" & strUser & ";Password=" & strPassword & ";"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If

      Case DBType.SQL_2005_TRUSTED
        ' Only this variant sets Persist Security Info=False.
        strConnectionString1 = "Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=" & strInitialCatalog & ";Data Source=" & strDataSource & ";"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If

      Case DBType.SQL_2008
        strConnectionString1 = "Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";User Id=" & strUser & ";Password=" & strPassword & ";"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If

      Case DBType.SQL_2008_TRUSTED
        strConnectionString1 = "Data Source=" & strDataSource & ";Initial Catalog=" & strInitialCatalog & ";Integrated Security=SSPI;"

        If strProvider.Length > 0 Then
          strConnectionString1 = strConnectionString1 & "Provider=" & strProvider & ";"
        End If


      Case DBType.ORACLE
        'Deal with Oracle
        strConnectionString1 = "Provider=msdaora.1;Password=" & strPassword & ";User ID=" & strUser & ";Data Source=" & strDataSource

      Case DBType.ORACLE_TRUSTED
        'Deal with Oracle
        strConnectionString1 = "Provider=msdaora.1;Password=" & strPassword & ";User ID=" & strUser & ";Data Source=" & strDataSource & ";Persist Security Info=True" & ";Network Library=DBMSSOCN"

    End Select

    Return strConnectionString1
  End Function

  Public Function IsValidConnection(connectionString As String) As Boolean
    Dim cnTest As New ADODB.Connection
    Try
      ' Any exception while opening counts as invalid.
      cnTest.Open(connectionString)
      cnTest.Close()
      If Marshal.IsComObject(cnTest) Then Marshal.ReleaseComObject(cnTest)
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function
  Public Function SetEnvironment(strConnectionString As String, strUser As String, strDbType As String) As Boolean

    Dim defaultAppGpImage As String


    'we have to set the connecton string before we can access it :-(

    mobjEnvironment = CreateObject("jsenvironment.objEnvironment")

    Dim strAppSysResourcesPath As String
    Dim imageFile As String
    Dim extensions() As String = {".bmp", ".gif", ".jpg", ".jpeg", ".png"}
    Dim fileToCheck As String

    strAppSysResourcesPath = gfncGetAppSystemResourcesPath()
    defaultAppGpImage = strAppSysResourcesPath & "module-icon"
    imageFile = String.Empty
    ' Extensions are tried in array order and the first existing file wins. If none exist,
    ' AppGPImage is empty.
    For Each extension As String In extensions
      fileToCheck = defaultAppGpImage & extension
      If File.Exists(fileToCheck) Then
        imageFile = fileToCheck
        Exit For
      End If
    Next

    ' Locate data vault for encryption/decryption
    Dim vaultFile As String = strAppSysResourcesPath & "\DataVault.xml"
    ' This check runs before any connection is set, so a missing vault leaves the environment
    ' closed and nothing configured.
    If Not File.Exists(vaultFile) Then
      MsgBox("DataVault can not be found", MsgBoxStyle.Critical, "Data Vault")
      CloseEnvironment()
      Return False
    End If

    'With the clsEnvironmentClass object get the relevant information
    With mobjEnvironment
      ' The company code is cleared here so that SelectCompany sets it later.
      .HREnvironment.CompanyCode = String.Empty
      .HREnvironment.UserCode = strUser

      ' The connection string is set before the database type and other settings, which depend on
      ' it.
      .ConnectionString(strConnectionString, True)

      'As we don't go to the CompanySelection object to get this info we will
      '   have to set it up again here. We should get this information
      'from the object
      .DatabaseType(strDbType)

      'Set the working group name to be the user requesting the details
      .HREnvironment.WORKGROUP = strUser

      .SystemDate = Today
      .ValidEnvironment = True

      .AppGPImage = imageFile
      .HREnvironment.InitialiseDataVault(vaultFile)

      .HREnvironment.GlobalVariable("OperationsMode") = "AP"

    End With

    Return True

  End Function


  Public Sub subIdentifyConfigs(ByRef arrConfigs As ArrayList)

    For Each fileItem As String In My.Computer.FileSystem.GetFiles(gfncGetCommonAppDataPath())

      ' The match is case-sensitive and covers the top folder only. Names are appended without
      ' clearing the caller's list.
      If fileItem.EndsWith(".config") Then
        Dim file1 As String = fileItem

        If fileItem.IndexOfAny({"\"c, "/"c}) >= 0 Then
          ' Only the file name (after either separator) is kept, as both the text and the value.
          file1 = fileItem.Split("\"c, "/"c)(fileItem.Split("\"c, "/"c).Length - 1)
        End If

        arrConfigs.Add(New EvriMex(file1, file1))

      End If

    Next

  End Sub

  Public Function LocateAppConfigFile(configLinkFile As String, appConfig As Dictionary(Of String, String)) As Boolean

    Dim found As Boolean = False
    Dim fileName As String = String.Empty

    Dim openFileDialog As New OpenFileDialog
    openFileDialog.Title = "Specify the path to the application config file"

    ' The dialog repeats until a verified config is chosen or Cancel is pressed. Any other dialog
    ' result loops again.
    While Not found

      Dim result As Windows.Forms.DialogResult = openFileDialog.ShowDialog

      If result = Windows.Forms.DialogResult.OK Then
        fileName = openFileDialog.FileName

        If System.IO.File.Exists(fileName) Then

          ' The same dictionary is filled on each attempt, and VerifyAppConfig decides whether it
          ' is complete.
          ReadAppConfig(fileName, appConfig)
          found = VerifyAppConfig(appConfig)

        Else
          gsubError("Invalid configuration file. Check that the file you specifed is correctly configured.", True)
        End If
      ElseIf result = Windows.Forms.DialogResult.Cancel Then
        ' On Cancel the link file is left untouched.
        Return False
      End If
    End While

    'A fully configured appconfig file has been found.
    Dim sb As New StringBuilder
    With sb
      .AppendLine("<?xml version=""1.0"" encoding=""utf-8"" ?>")
      .AppendLine("<configuration>")
      .AppendLine("<appSettings>")
      ' Only the encrypted path is stored. The link file is overwritten on each successful run.
      .AppendLine("    <add key=""DrarovikPointer"" value=""" & EncryptSettings(fileName) & """ />")
      .AppendLine("</appSettings>")
      .AppendLine("</configuration>")
    End With

    File.WriteAllText(configLinkFile, sb.ToString)

    Return True

  End Function

End Module
