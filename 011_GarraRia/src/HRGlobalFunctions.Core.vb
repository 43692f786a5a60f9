Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports ADODB

Partial Public Module HRGlobalFunctions

    Public Enum AccessType
        SystemAndDefault = 0
        ModuleAccess = 1
    End Enum

#Region "Arguments"

    ''' <summary>
    ''' Sets "&lt;NAME&gt;value&lt;/NAME&gt;" in an argument string: the value of the first tag of
    ''' that name (the one gfncGetArgument reads) is replaced, else the tag is appended.
    ''' </summary>
    Public Sub gsubAddArgument(ByRef strArgList As String, ByVal strFieldName As String, ByVal objValue As Object)
        Dim strValue As String = If(objValue Is Nothing OrElse IsDBNull(objValue), String.Empty, objValue.ToString)
        strFieldName = Trim(strFieldName)
        Dim intStart As Integer = InStr(1, strArgList, "<" & strFieldName & ">", vbTextCompare)
        Dim intEnd As Integer = If(intStart > 0, InStr(intStart, strArgList, "</" & strFieldName & ">", vbTextCompare), 0)
        If intEnd > 0 Then
            strArgList = Left(strArgList, intStart + Len(strFieldName) + 1) & strValue & Mid(strArgList, intEnd)
        Else
            strArgList = strArgList & "<" & strFieldName & ">" & strValue & "</" & strFieldName & ">"
        End If
    End Sub

    Public Function gfncGetArgument(strArgList As String, strFieldName As String, Optional strDataType As String = "S") As String
        ' Finds the first tag named strFieldName, ignoring case, as "<NAME>" or, failing that,
        ' "<NAME " with attributes. The value runs from the tag's ">" to "</NAME>", or to the end
        ' of the list when the tag is unclosed, with trailing spaces removed. For example,
        ' "<EMP_ID>12 </EMP_ID>" gives "12". A missing tag gives "".
        Dim strCurrentCharacter As String
        Dim strResult As String

        gfncGetArgument = ""
        strFieldName = Trim(strFieldName)
        strArgList = Trim(strArgList)
        If strArgList = "" Or strFieldName = "" Then Exit Function

        '****** Check data type
        strDataType = UCase(Trim(strDataType))
        If strDataType <> "D" And strDataType <> "N" And strDataType <> "B" Then strDataType = "S"

        Dim lngPosition As Long
        lngPosition = InStr(1, strArgList, "<" & strFieldName & ">", vbTextCompare)

        If lngPosition < 1 Then
            lngPosition = InStr(1, strArgList, "<" & strFieldName & " ", vbTextCompare)
        End If

        If lngPosition < 1 Then Exit Function

        '****** Strip to the start of the data
        lngPosition = lngPosition + Len(strFieldName) + 1
        strArgList = Mid(strArgList, lngPosition)

        '****** Strip to the end of the data
        lngPosition = InStr(1, strArgList, "</" & strFieldName & ">", vbTextCompare)
        If lngPosition > 0 Then
            lngPosition = lngPosition - 1
            strArgList = Left(strArgList, lngPosition)
        End If

        lngPosition = InStr(1, strArgList, ">", vbTextCompare)
        If lngPosition < 1 Then Exit Function

        strArgList = Mid(strArgList, lngPosition + 1)
        strArgList = RTrim(strArgList)

        '****** String value being returned
        If strDataType <> "S" And strArgList <> "" Then
            strResult = Trim(strArgList)
            strArgList = ""
            If strDataType = "N" Then

                Dim bolDecimal As Boolean, bolNegative As Boolean
                ' Type N keeps digits, a leading minus and only the first decimal point, so
                ' "-1.2.3a" gives "-1.23".
                If Left(strResult, 1) = "-" Then
                    bolNegative = True
                Else
                    bolNegative = False
                End If
                strResult = Replace(strResult, "-", "", 1, , vbTextCompare)
                If bolNegative Then strResult = "-" & strResult

                bolDecimal = False

                While strResult <> ""
                    strCurrentCharacter = Left(strResult, 1)
                    strResult = Mid(strResult, 2)
                    If InStr(1, "1234567890.-", strCurrentCharacter, vbTextCompare) > 0 Then
                        If strCurrentCharacter = "." Then
                            If bolDecimal Then
                                strCurrentCharacter = ""
                            Else
                                bolDecimal = True
                            End If
                        End If
                        If strCurrentCharacter <> "" Then
                            strArgList = strArgList & strCurrentCharacter
                        End If
                    End If
                End While

            End If
        End If

        gfncGetArgument = strArgList
    End Function

#End Region

#Region "Files"

    Public Function gfncFileExists(strFileName As String) As Boolean
        strFileName = Trim(strFileName)
        If strFileName = "" Then Return False
        Return File.Exists(strFileName)
    End Function

    ''' <summary>Returns Nothing for an empty name or a missing file.</summary>
    Public Function gfncGetFileContents(strFileName As String) As String
        If strFileName <> "" AndAlso gfncFileExists(strFileName) Then Return File.ReadAllText(strFileName)
        Return Nothing
    End Function

    ''' <summary>Writes text to a file, appending unless bolOverwrite; the folder is made if missing.</summary>
    Public Sub gsubOutputToDisk(ByVal strFileName As String, ByVal strText As String, Optional ByVal bolOverwrite As Boolean = False)
        Dim strFolder As String = Path.GetDirectoryName(strFileName)
        If strFolder <> String.Empty AndAlso Not Directory.Exists(strFolder) Then Directory.CreateDirectory(strFolder)
        If bolOverwrite Then
            File.WriteAllText(strFileName, strText)
        Else
            File.AppendAllText(strFileName, strText)
        End If
    End Sub

    ''' <summary>Logs a debug message; also to a file when one is named, and shown when asked.</summary>
    Public Sub gsubDebug(ByVal strMessage As String, Optional ByVal strFileName As String = "", Optional ByVal bolDisplay As Boolean = False)
        Debug.WriteLine(strMessage)
        If bolDisplay Then MsgBox(strMessage, MsgBoxStyle.Information, "Debug")
        Try
            If strFileName <> String.Empty Then gsubOutputToDisk(strFileName, strMessage & vbCrLf, False)
        Catch ex As Exception
        End Try
        Try
            Dim objEntry As New LogEntry
            objEntry.message = strMessage
            objEntry.level = LogLevel.DEBUG
            objEntry.user = USER_ID()
            objEntry.type = "GarraRia"
            Call New Logger("GarraRia").Log(objEntry)
        Catch ex As Exception
            ' Logging must never stop the caller.
        End Try
    End Sub

    Public Function isURL(ByVal strPath As String) As Boolean
        Dim objUri As Uri = Nothing
        Return Uri.TryCreate(Trim(strPath), UriKind.Absolute, objUri) AndAlso (objUri.Scheme = Uri.UriSchemeHttp OrElse objUri.Scheme = Uri.UriSchemeHttps)
    End Function

#End Region

#Region "Configuration"

    Private ReadOnly marrPlainSettings() As String = {"WebRef", "NavServicesURL", "NavGenJournalURL", "NavCOAURL", "NavGLSetupURL", "NavProjectsURL", "CompanyCode", "DefaultConfig"}

    ''' <summary>
    ''' Reads the appSettings of a configuration file into the dictionary (existing keys are
    ''' overwritten). Values written by the connection manager are encrypted and are decrypted
    ''' here; the plain ones it writes are read as stored.
    ''' </summary>
    Public Sub ReadAppConfig(ByVal strConfigFile As String, ByRef appConfig As Dictionary(Of String, String))
        If appConfig Is Nothing Then appConfig = New Dictionary(Of String, String)
        If Not gfncFileExists(strConfigFile) Then Exit Sub
        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(strConfigFile)
        For Each xmlNode As XmlElement In xmlDoc.SelectNodes("/configuration/appSettings/add")
            Dim strKey As String = xmlNode.GetAttribute("key")
            Dim strValue As String = xmlNode.GetAttribute("value")
            If Array.IndexOf(marrPlainSettings, strKey) < 0 Then strValue = DecryptSettings(strValue)
            appConfig(strKey) = strValue
        Next
    End Sub

    ''' <summary>A configuration is complete when it names a database type and either a full
    ''' connection string or a server and database.</summary>
    Public Function VerifyAppConfig(ByVal appConfig As Dictionary(Of String, String)) As Boolean
        If appConfig Is Nothing Then Return False
        Dim fncValue = Function(strKey As String) If(appConfig.ContainsKey(strKey), Trim(appConfig(strKey)), String.Empty)
        If fncValue("FullString") <> String.Empty Then Return True
        Return fncValue("DBType") <> String.Empty AndAlso fncValue("Server") <> String.Empty AndAlso fncValue("Database") <> String.Empty
    End Function

    ''' <summary>The value attribute of the &lt;add key="strKey" .../&gt; element in config text.</summary>
    Public Function gfncExtractValue(ByVal strContents As String, ByVal strKey As String) As String
        If String.IsNullOrEmpty(strContents) Then Return String.Empty
        Dim objMatch = Text.RegularExpressions.Regex.Match(strContents, "<add\s+key\s*=\s*""" & Text.RegularExpressions.Regex.Escape(strKey) & """\s+value\s*=\s*""([^""]*)""", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return If(objMatch.Success, objMatch.Groups(1).Value, String.Empty)
    End Function

    ''' <summary>A setting of the program's configuration file; upper-cased when asked.</summary>
    Public Function gfncINI(ByVal strKey As String, Optional ByVal bolUpperCase As Boolean = False) As String
        Dim strValue As String = Trim(gfncExtractValue(gfncGetFileContents(fncConfigFile()), strKey))
        Return If(bolUpperCase, UCase(strValue), strValue)
    End Function

#End Region

#Region "Users and companies"

    Private Function fncUserItem(ByVal strUserId As String, ByVal strField As String) As String
        strUserId = UCase(Trim(strUserId))
        If strUserId = String.Empty Then strUserId = USER_ID()
        Dim rsData As Recordset = Nothing
        Try
            rsData = gfncExecute("select " & strField & " from ADMUSER where USER_ID = ?", "", strUserId)
            If rsData.EOF Then Return String.Empty
            Return Trim(gfncGetValue(rsData.Fields(0)).ToString)
        Catch ex As Exception
            gsubDebug("fncUserItem: " & ex.Message)
            Return String.Empty
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Function

    Public Function USER_NAME(Optional ByRef strUserId As String = "") As String
        Return fncUserItem(strUserId, "NAME")
    End Function

    ''' <summary>The user group (ADMUSER.GROUP_ID) that group access and layouts are kept for.</summary>
    Public Function USERGROUP_ID(Optional ByVal strUserId As String = "") As String
        Return fncUserItem(strUserId, "GROUP_ID")
    End Function

    Public Function WORKGROUP_ID(Optional ByVal strUserId As String = "") As String
        Return USERGROUP_ID(strUserId)
    End Function

    ''' <summary>Users with global access (ADMUSER.GLOBAL_ACCESS) are administrators.</summary>
    Public Function gfncAdministrator(Optional ByVal strUserId As String = "") As Boolean
        Return gfncBoolean(fncUserItem(strUserId, "GLOBAL_ACCESS"))
    End Function

    ''' <summary>The employer name of a payroll template (ERNAME), else the company's description.</summary>
    Public Function COMPANY_NAME(Optional ByVal strTEMPLATE_ID As String = "", Optional ByVal strVARIATION_ID As String = "") As String
        If Trim(strTEMPLATE_ID) <> String.Empty Then
            Dim strName As String = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERNAME"))
            If strName <> String.Empty Then Return strName
        End If
        strVARIATION_ID = Trim(strVARIATION_ID)
        If strVARIATION_ID = String.Empty Then strVARIATION_ID = VARIATION_ID()
        Return Trim(gfncGetDataItemFromSQL("SELECT DESCRIPTION FROM ADMCOMP WHERE VARIATION_ID = '" & Replace(strVARIATION_ID, "'", "''") & "'"))
    End Function

    ''' <summary>User-defined fields are shown unless the ADM UDF parameter says "N".</summary>
    Public Function INCLUDE_UDF() As Boolean
        Return Left(UCase(Trim(gGetParameter("UK", "ADM", "UDF"))), 1) <> "N"
    End Function

    ''' <summary>Workflow is on when the ADM WORKFLOW parameter starts with "Y".</summary>
    Public Function gfncWorkFlow() As Boolean
        Return Left(UCase(Trim(gGetParameter("UK", "ADM", "WORKFLOW"))), 1) = "Y"
    End Function

#End Region

#Region "Formatting"

    ''' <summary>
    ''' An employee id padded with leading zeros to the PNL EMPIDLEN length (default 6); text
    ''' that is not all digits is only trimmed and upper-cased.
    ''' </summary>
    Public Function gfncFormatEMP_ID(ByVal strEMP_ID As String) As String
        strEMP_ID = UCase(Trim(String.Empty & strEMP_ID))
        If strEMP_ID = String.Empty OrElse Not strEMP_ID.All(Function(c) Char.IsDigit(c)) Then Return strEMP_ID
        Dim intLength As Integer = CInt(Val(gGetParameter("UK", "PNL", "EMPIDLEN")))
        If intLength <= 0 Then intLength = 6
        Return strEMP_ID.PadLeft(intLength, "0"c)
    End Function

    ''' <summary>
    ''' True when the employee exists in the company and, when bolCheckAccess, the user may see it.
    ''' </summary>
    Public Function gfncValidateEMP_ID(ByRef strEMP_ID As String, Optional ByVal strVARIATION_ID As String = "", Optional ByVal strUSER_ID As String = "", Optional ByRef strError As String = "", Optional ByVal bolDisplay As Boolean = False, Optional ByVal bolCheckAccess As Boolean = False) As Boolean
        strEMP_ID = gfncFormatEMP_ID(strEMP_ID)
        If strVARIATION_ID = String.Empty Then strVARIATION_ID = VARIATION_ID()
        If strEMP_ID = String.Empty OrElse strDataExists("select EMP_ID from PNLEMPMST where VARIATION_ID = '" & Replace(strVARIATION_ID, "'", "''") & "' and EMP_ID = '" & Replace(strEMP_ID, "'", "''") & "'") <> "Y" Then
            strError = "001"
            gsubError(strError, bolDisplay)
            Return False
        End If
        If bolCheckAccess AndAlso Not gfncAccessToEmployee(strEMP_ID, strUSER_ID) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' A typed time as HH:mm: "9" gives "09:00", "930" gives "09:30", "9.3" gives "09:30";
    ''' text that is no time is returned as typed.
    ''' </summary>
    Public Function gfncFormatTime(ByVal strTime As String) As String
        Dim strDigits As String = Trim(Replace(Replace(String.Empty & strTime, ".", ":"), " ", ""))
        Dim arrParts() As String = Split(strDigits, ":")
        Dim intHours As Integer, intMinutes As Integer
        If arrParts.Length = 1 AndAlso IsNumeric(strDigits) AndAlso strDigits.Length <= 2 Then
            intHours = CInt(strDigits)
        ElseIf arrParts.Length = 1 AndAlso IsNumeric(strDigits) AndAlso strDigits.Length <= 4 Then
            intHours = CInt(Left(strDigits, strDigits.Length - 2))
            intMinutes = CInt(Right(strDigits, 2))
        ElseIf arrParts.Length = 2 AndAlso IsNumeric(arrParts(0)) AndAlso IsNumeric(arrParts(1)) Then
            intHours = CInt(arrParts(0))
            intMinutes = CInt(Left(arrParts(1) & "0", 2))
        Else
            Return strTime
        End If
        If intHours > 23 OrElse intMinutes > 59 Then Return strTime
        Return Format(intHours, "00") & ":" & Format(intMinutes, "00")
    End Function

    ''' <summary>A test that also treats blank text as null: "(F is null or F = '')" for "=",
    ''' "(F is not null and F <> '')" for "&lt;&gt;".</summary>
    Public Function gfncSQLNull(ByVal strField As String, ByVal strOperator As String) As String
        If Trim(strOperator) = "=" Then Return "(" & strField & " is null or " & strField & " = '')"
        Return "(" & strField & " is not null and " & strField & " <> '')"
    End Function

    ''' <summary>A value for SQL text: NULL when empty, else quoted (when bolQuote) with quotes doubled.</summary>
    Public Function NullWhereEmpty(ByVal objValue As Object, Optional ByVal bolQuote As Boolean = False) As String
        Dim strValue As String = If(objValue Is Nothing OrElse IsDBNull(objValue), String.Empty, objValue.ToString)
        If Trim(strValue) = String.Empty Then Return "NULL"
        Return If(bolQuote, "'" & Replace(strValue, "'", "''") & "'", strValue)
    End Function

#End Region

#Region "Locks"

    ''' <summary>
    ''' Takes a lock on a form or record for the user (ADMLOCK); blnCantLock comes back True when
    ''' another user holds it. "B" (browse) takes no lock.
    ''' </summary>
    Public Sub gsubLocking(ByVal strAction As String, ByVal strLockId As String, ByVal strKey As String, ByRef blnCantLock As Boolean)
        blnCantLock = False
        If UCase(Trim(strAction)) = "B" Then Exit Sub
        Dim rsData As Recordset = Nothing
        Try
            rsData = gfncExecute("select USER_ID from ADMLOCK where LOCK_ID = ? and KEY_ID = ?", "", UCase(Trim(strLockId)), UCase(Trim(strKey)))
            If Not rsData.EOF Then
                blnCantLock = UCase(Trim(gfncGetValue(rsData.Fields(0)))) <> USER_ID()
                If blnCantLock Then gsubError("This item is in use by " & USER_NAME(Trim(gfncGetValue(rsData.Fields(0)))) & ".")
                Exit Sub
            End If
            gfncExecute("insert into ADMLOCK (LOCK_ID, KEY_ID, USER_ID) values (?, ?, ?)", "", UCase(Trim(strLockId)), UCase(Trim(strKey)), USER_ID())
        Catch ex As Exception
            gsubDebug("gsubLocking: " & ex.Message)
        Finally
            gsubCloseRecordSet(rsData)
        End Try
    End Sub

    Public Sub gsubUnLock(ByVal strLockId As String)
        Try
            gfncExecute("delete from ADMLOCK where LOCK_ID = ? and USER_ID = ?", "", UCase(Trim(strLockId)), USER_ID())
        Catch ex As Exception
            gsubDebug("gsubUnLock: " & ex.Message)
        End Try
    End Sub

#End Region

#Region "XML"

    ''' <summary>
    ''' The rows of an ADO XML rowset (xml/rs:data/z:row) held in a request's answer, raw or
    ''' escaped: the navigator stands on the first row, ready for MoveToNext. Nothing when the
    ''' answer is an error or has no row; with bolDisplayError the error is shown. A rowset's schema
    ''' without its data part (a grid's column schema) stands on its first column's s:AttributeType.
    ''' </summary>
    Public Function GetADODBXMLData(ByVal strXml As String, Optional ByVal bolDisplayError As Boolean = False) As XPathNavigator
        If String.IsNullOrEmpty(strXml) Then Return Nothing
        Dim strError As String = gfncGetArgument(strXml, "ERROR")
        If strError <> String.Empty Then
            If bolDisplayError Then gsubError(strError)
            Return Nothing
        End If
        If InStr(strXml, "<xml", CompareMethod.Text) = 0 Then strXml = Net.WebUtility.HtmlDecode(strXml)
        Dim objMatch = Text.RegularExpressions.Regex.Match(strXml, "<xml[\s>].*?</xml>", Text.RegularExpressions.RegexOptions.Singleline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not objMatch.Success Then Return Nothing
        Try
            Dim objNav As XPathNavigator = New XPathDocument(New StringReader(objMatch.Value)).CreateNavigator
            If objNav.SelectSingleNode("//*[local-name()='data']") Is Nothing Then Return objNav.SelectSingleNode("//*[local-name()='ElementType']/*[local-name()='AttributeType']")
            Return objNav.SelectSingleNode("//*[local-name()='data']/*[local-name()='row']")
        Catch ex As XmlException
            gsubDebug("GetADODBXMLData: " & ex.Message)
            Return Nothing
        End Try
    End Function

#End Region

#Region "Files and exports"

    Public Enum FileType
        CSV
        TAB
    End Enum

    ''' <summary>Deletes a file; False when it was not there or could not be deleted.</summary>
    Public Function gfncDeleteFile(ByVal strFileName As String) As Boolean
        Try
            If Not File.Exists(strFileName) Then Return False
            File.Delete(strFileName)
            Return True
        Catch ex As Exception
            gsubDebug("gfncDeleteFile: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>True when files can be written in the folder.</summary>
    Public Function gfncAccessToFolder(ByVal strFolder As String) As Boolean
        Try
            Dim strTest As String = Path.Combine(strFolder, Guid.NewGuid.ToString("N") & ".tmp")
            File.WriteAllText(strTest, String.Empty)
            File.Delete(strTest)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Writes a recordset with a heading line; CSV quotes every value, TAB separates by tabs.</summary>
    Public Function gfncRecordSetToFile(ByVal rsData As Recordset, ByVal enmType As FileType, ByVal strFileName As String) As Boolean
        Dim strSeparator As String = If(enmType = FileType.CSV, ",", vbTab)
        Dim fncText = Function(objValue As Object) If(enmType = FileType.CSV, Chr(34) & Replace(String.Empty & objValue.ToString, Chr(34), Chr(34) & Chr(34)) & Chr(34), String.Empty & objValue.ToString)
        Dim objText As New Text.StringBuilder
        Dim lstNames As New List(Of String)
        For Each fld As Field In rsData.Fields
            lstNames.Add(fncText(fld.Name))
        Next
        objText.AppendLine(String.Join(strSeparator, lstNames))
        If rsData.RecordCount > 0 Then rsData.MoveFirst()
        Do While Not rsData.EOF
            Dim lstValues As New List(Of String)
            For Each fld As Field In rsData.Fields
                lstValues.Add(fncText(gfncGetValue(fld)))
            Next
            objText.AppendLine(String.Join(strSeparator, lstValues))
            rsData.MoveNext()
        Loop
        File.WriteAllText(strFileName, objText.ToString)
        Return True
    End Function

    ''' <summary>The first table named after FROM in a SQL statement, upper-cased; "" when none.</summary>
    Public Function gfncExtractEntity(ByVal strSQL As String) As String
        Dim objMatch = Text.RegularExpressions.Regex.Match(String.Empty & strSQL, "\bfrom\s+\[?([A-Za-z0-9_]+)", Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return If(objMatch.Success, UCase(objMatch.Groups(1).Value), String.Empty)
    End Function

    ''' <summary>The Agresso template list as a table: template_id, description, company_code, module, function_id, user_id.</summary>
    Public Function gfncTemplateListToDataSet(ByVal objTemplateList As AgressoWebService.TemplateList) As DataSet
        Dim dtTemplates As New DataTable("Templates")
        dtTemplates.Columns.Add("template_id", GetType(Long))
        For Each strColumn As String In {"description", "company_code", "module", "function_id", "user_id"}
            dtTemplates.Columns.Add(strColumn)
        Next
        If objTemplateList IsNot Nothing AndAlso objTemplateList.TemplateHeaderList IsNot Nothing Then
            For Each objHeader In objTemplateList.TemplateHeaderList
                dtTemplates.Rows.Add(objHeader.TemplateId, objHeader.Name, objHeader.CompanyCode, objHeader.Module, objHeader.FunctionId, objHeader.UserId)
            Next
        End If
        Dim dsTemplates As New DataSet
        dsTemplates.Tables.Add(dtTemplates)
        Return dsTemplates
    End Function

    ''' <summary>Whole years from a date of birth to today; 0 when it is no date.</summary>
    Public Function gfncAge(ByVal objBirthDate As Object) As Integer
        If objBirthDate Is Nothing OrElse Not IsDate(objBirthDate) Then Return 0
        Dim dtmBirth As Date = CDate(objBirthDate)
        Dim intAge As Integer = Today.Year - dtmBirth.Year
        If dtmBirth.AddYears(intAge) > Today Then intAge -= 1
        Return Math.Max(0, intAge)
    End Function

#End Region

End Module
