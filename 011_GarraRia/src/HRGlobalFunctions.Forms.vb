Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Module HRGlobalFunctions

#Region "Form state"

    ''' <summary>The values of a form's data controls by control path, to tell later whether they changed.</summary>
    Public Function gfncGetFormState(ByVal frm As Control, Optional ByVal strMode As String = "") As Dictionary(Of String, String)
        Dim dicValues As New Dictionary(Of String, String)
        If frm IsNot Nothing Then subFormState(frm, frm.Name, dicValues)
        Return dicValues
    End Function

    Private Sub subFormState(ByVal ctlParent As Control, ByVal strPath As String, ByVal dicValues As Dictionary(Of String, String))
        For Each ctl As Control In ctlParent.Controls
            Dim strKey As String = strPath & "." & ctl.Name
            If TypeOf ctl Is DrarovikXref OrElse TypeOf ctl Is TextBoxBase Then
                dicValues(strKey) = ctl.Text
            ElseIf TypeOf ctl Is ComboBox Then
                dicValues(strKey) = String.Empty & If(DirectCast(ctl, ComboBox).SelectedValue, ctl.Text).ToString
            ElseIf TypeOf ctl Is CheckBox Then
                dicValues(strKey) = DirectCast(ctl, CheckBox).Checked.ToString
            ElseIf TypeOf ctl Is RadioButton Then
                dicValues(strKey) = DirectCast(ctl, RadioButton).Checked.ToString
            ElseIf TypeOf ctl Is DateTimePicker Then
                dicValues(strKey) = DirectCast(ctl, DateTimePicker).Value.ToString("s")
            ElseIf ctl.HasChildren Then
                subFormState(ctl, strKey, dicValues)
            End If
        Next
    End Sub

    Public Function gfncFormStateHasChanged(ByVal frm As Control, ByVal dicValues As Dictionary(Of String, String)) As Boolean
        If dicValues Is Nothing Then Return False
        Dim dicNow As Dictionary(Of String, String) = gfncGetFormState(frm)
        Return dicNow.Count <> dicValues.Count OrElse dicNow.Any(Function(kv) Not dicValues.ContainsKey(kv.Key) OrElse dicValues(kv.Key) <> kv.Value)
    End Function

    ''' <summary>
    ''' Whether a maintenance form may close: 0 closes; 1 keeps it open because the user chose to
    ''' stay after changing data. Enquiry ("E") and delete ("D") forms always close.
    ''' </summary>
    Public Function gfncClosingForm(ByVal frm As Control, ByVal dicValues As Dictionary(Of String, String), ByVal strMode As String, Optional ByVal bolSilent As Boolean = False) As Integer
        If UCase(Trim(strMode)) = "E" OrElse UCase(Trim(strMode)) = "D" Then Return 0
        If Not gfncFormStateHasChanged(frm, dicValues) Then Return 0
        If bolSilent Then Return 1
        Return If(gfncContinue("0002", True), 0, 1)
    End Function

    ''' <summary>Formats a time typed into a box (see gfncFormatTime); a blank box stays blank.</summary>
    Public Sub gsubFormatTime(ByVal ctlTime As Object)
        If Trim(ctlTime.Text) <> String.Empty Then ctlTime.Text = gfncFormatTime(ctlTime.Text)
    End Sub

#End Region

    ''' <summary>A date-time field as text in the current culture; "" when Null.</summary>
    Public Function gfncGetDateTimeValue(ByVal fld As Field) As String
        If fld.Value Is Nothing OrElse IsDBNull(fld.Value) OrElse Not IsDate(fld.Value) Then Return String.Empty
        Return CDate(fld.Value).ToString
    End Function

    ''' <summary>
    ''' Sets employees' mobile passwords from "EMP_ID,password" lines: each password is hashed
    ''' with a new salt into PNLEMPMSTX (MOBILE_PASSWORD, MOBILE_SALT). Blank or short lines are skipped.
    ''' </summary>
    Public Sub gsubUpdateMobilePasswords(ByVal arrLines() As String)
        For Each strLine As String In arrLines
            Dim arrParts() As String = Split(Trim(strLine), ",")
            If arrParts.Length < 2 OrElse Trim(arrParts(0)) = String.Empty Then Continue For
            Dim strSalt As String = HRCryptoFunctions.GenerateSalt()
            gfncExecute("update PNLEMPMSTX set MOBILE_PASSWORD = ?, MOBILE_SALT = ? where VARIATION_ID = ? and EMP_ID = ?", "", HRCryptoFunctions.EncodePassword(Trim(arrParts(1)), strSalt), strSalt, VARIATION_ID(), gfncFormatEMP_ID(arrParts(0)))
        Next
    End Sub

    ''' <summary>The version of this library (GarraRia.dll), e.g. "1.0.0.0".</summary>
    Public Function GetAssemblyVersion() As String
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Function

    ''' <summary>The caption the environment holds for a form item (InitialiseCaptions); "" when none.</summary>
    Public Function FORM_CAPTION(ByVal strLanguage As String, ByVal strModule As String, ByVal strItem As String) As String
        If mobjEnvironment Is Nothing Then Return String.Empty
        Dim dicCaptions As IDictionary(Of String, String) = mobjEnvironment.HREnvironment.Captions
        Return If(dicCaptions.ContainsKey(Trim(strItem)), dicCaptions(Trim(strItem)), String.Empty)
    End Function

    ''' <summary>
    ''' Where an employee's photo is, from the PNL PHOTOLOC setting: a "&lt;DOC_STORE&gt;" setting
    ''' names a stored document (setting text without the marker, then the employee id); otherwise
    ''' the setting is a folder or web address holding "&lt;employee id&gt;.jpg".
    ''' </summary>
    Public Function gfncPhotoLocation(ByVal strEmpId As String, ByVal strPhotoLoc As String, Optional ByVal bolDocStore As Boolean = False) As String
        strEmpId = Trim(strEmpId)
        If bolDocStore Then Return Trim(Replace(strPhotoLoc, "<DOC_STORE>", String.Empty, 1, -1, CompareMethod.Text)) & strEmpId
        strPhotoLoc = Trim(strPhotoLoc)
        If isURL(strPhotoLoc) Then Return strPhotoLoc.TrimEnd("/"c) & "/" & strEmpId & ".jpg"
        Return IO.Path.Combine(strPhotoLoc, strEmpId & ".jpg")
    End Function

    ''' <summary>
    ''' The address of a candidate's self-service application form: the PNL SSAPPFORM address with
    ''' the candidate's SEQ_ID in place of {SEQ_ID}, or appended when the address has no such mark.
    ''' </summary>
    Public Function gsubApplicationUrlBuilder(ByVal objSeqId As Object) As String
        Dim strUrl As String = Trim(gGetParameter("", "PNL", "SSAPPFORM"))
        Dim strSeqId As String = Uri.EscapeDataString(Trim(String.Empty & If(objSeqId, String.Empty).ToString))
        If InStr(strUrl, "{SEQ_ID}", CompareMethod.Text) > 0 Then Return Replace(strUrl, "{SEQ_ID}", strSeqId, 1, -1, CompareMethod.Text)
        Return strUrl & strSeqId
    End Function

    ''' <summary>The caption of a form's action button: "&amp;OK", "&amp;Cancel" or "&amp;Delete".</summary>
    Public Function BUTTON_CAPTION(ByVal enmButton As HRGlobalVariables.ButtonType) As String
        Select Case enmButton
            Case HRGlobalVariables.ButtonType.Delete : Return "&Delete"
            Case HRGlobalVariables.ButtonType.Cancel : Return "&Cancel"
        End Select
        Return "&OK"
    End Function

    ''' <summary>
    ''' Writes an entry through the program's log (log4net, whose configuration decides where it
    ''' is stored): strLevel DEBUG, INFO, WARN, ERROR or FATAL, strType the source.
    ''' </summary>
    Public Sub gsubLogToDB(ByVal strLevel As String, ByVal strType As String, ByVal strMessage As String)
        Dim objEntry As New LogEntry
        Dim enmLevel As LogLevel = LogLevel.INFO
        [Enum].TryParse(UCase(Trim(strLevel)), enmLevel)
        objEntry.level = enmLevel
        objEntry.type = strType
        objEntry.message = strMessage
        objEntry.user = USER_ID()
        Call New Logger("GarraRia").Log(objEntry)
    End Sub

    ''' <summary>
    ''' Prepares an environment handed over by a caller (OpenObject): its captions and the user's
    ''' custom-SQL setting are read for the session.
    ''' </summary>
    Public Sub gsubInitialiseEnvironmentObject()
        If mobjEnvironment Is Nothing Then Exit Sub
        mobjEnvironment.HREnvironment.InitialiseCaptions()
        CurrentUserSettings.CustomSQLCreator = gfncBoolean(gfncGetDataItemFromSQL("SELECT CUSTOM_SQL FROM ADMUSER WHERE USER_ID = '" & Replace(USER_ID(), "'", "''") & "'"))
    End Sub

    ''' <summary>
    ''' Sends an XML request ("&lt;Arguments&gt;&lt;REQUEST&gt;...") to the GPADMBO.XMLInterface
    ''' business object in the environment; the answer comes back in strXml.
    ''' </summary>
    Public Sub gsubXMLRequest(ByRef strXml As String)
        Dim objXmlInterface As Object = CreateObject("GPADMBO.XMLInterface")
        objXmlInterface.OpenObject(mobjEnvironment)
        objXmlInterface.XMLRequest(strXml)
    End Sub

    ''' <summary>
    ''' Starts the workflows that a change of an HR record field triggers (field, operator and the
    ''' values), for the selected employee; the answer's NAVIGATE_ACTION and ENTITY_NUM come back.
    ''' </summary>
    Public Sub gsubStartWorkFlow(ByVal strFieldName As String, ByVal strOperator As String, ByVal strValue As String, ByVal strValue2 As String, ByRef rsData As ADODB.Recordset, ByRef strNavigateAction As String, ByRef strEntityNum As String)
        Dim strXml As String = "<Arguments>"
        gsubAddArgument(strXml, "REQUEST", "START_WORK_FLOWS")
        gsubAddArgument(strXml, "ENTITY_ID", "PNLEMPMST")
        gsubAddArgument(strXml, "VARIATION_ID", VARIATION_ID())
        gsubAddArgument(strXml, "EMP_ID", EMP_ID())
        gsubAddArgument(strXml, "FIELD_NAME", strFieldName)
        gsubAddArgument(strXml, "OPERATOR", strOperator)
        gsubAddArgument(strXml, "VALUE", strValue)
        gsubAddArgument(strXml, "VALUE2", strValue2)
        gsubAddArgument(strXml, "AUDIT_DATE", gfncDateToDB(Date.Today))
        gsubAddArgument(strXml, "AUDIT_TIME", Date.Now.ToString("HH:mm:ss"))
        strXml &= "</Arguments>"
        gsubXMLRequest(strXml)
        strNavigateAction = gfncGetArgument(strXml, "NAVIGATE_ACTION")
        strEntityNum = gfncGetArgument(strXml, "ENTITY_NUM")
    End Sub

    ''' <summary>
    ''' Opens the report file of a saved query (&lt;root&gt;\Reports\&lt;file&gt;) with the report
    ''' viewer the system has for it. False, with a message, when the file is not there.
    ''' </summary>
    Public Function gfncQueryReport(ByVal strQueryId As String, ByVal strReportFile As String) As Boolean
        Dim strPath As String = IO.Path.Combine(gfncGetAppRootPath(), "Reports", Trim(strReportFile))
        If Not IO.File.Exists(strPath) Then
            gsubError("Could not open report : " & strPath & ".")
            Return False
        End If
        Process.Start(strPath)
        Return True
    End Function

    ''' <summary>
    ''' The start-of-day run after login: once a day per company (ADM SODDATE holds the last day
    ''' run) the business object is asked to process the day (REQUEST START_OF_DAY). Runs on its
    ''' own thread, so failures are only logged.
    ''' </summary>
    Public Sub gsubStartOfDay()
        Try
            Dim strToday As String = gfncDateToDB(Date.Today)
            If gGetParameter("UK", "ADM", "SODDATE") = strToday Then Exit Sub
            gSetParameter("UK", "ADM", "SODDATE", strToday)
            Dim strXml As String = "<Arguments><REQUEST>START_OF_DAY</REQUEST><VARIATION_ID>" & VARIATION_ID() & "</VARIATION_ID><USER_ID>" & USER_ID() & "</USER_ID><DATE>" & strToday & "</DATE></Arguments>"
            gsubXMLRequest(strXml)
        Catch ex As Exception
            gsubDebug("gsubStartOfDay: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A typed date turned into the database form (yyyy-MM-dd): day first, with "/", "-", "."
    ''' or no separators ("05/03/2024", "5-3-24", "05032024"). Blank or unreadable text is left as typed.
    ''' </summary>
    Public Sub gsubDateMask(ByRef strDate As String)
        Dim dtmDate As Date
        Dim arrFormats() As String = {"d/M/yyyy", "d/M/yy", "d-M-yyyy", "d-M-yy", "d.M.yyyy", "d.M.yy", "ddMMyyyy", "ddMMyy", "yyyy-MM-dd"}
        If Date.TryParseExact(Trim(String.Empty & strDate), arrFormats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtmDate) Then
            strDate = Format(dtmDate, DATE_FORMAT)
        End If
    End Sub

    ''' <summary>Takes the environment an update or business object is opened with as the process's own.</summary>
    Public Sub gsubMoveToGlobals(ByVal objEnvironment As Object)
        mobjEnvironment = objEnvironment
    End Sub

    ''' <summary>Prepares the environment taken over by gsubMoveToGlobals (see gsubInitialiseEnvironmentObject).</summary>
    Public Sub gsubInitialize()
        gsubInitialiseEnvironmentObject()
    End Sub

    ''' <summary>
    ''' Writes the Crystal Reports field definition (TTX) of a recordset: one line per field with
    ''' its name, type (String, Number, Date or Boolean) and, for text, its length. Without a file
    ''' name it goes to report.ttx in the temp folder.
    ''' </summary>
    Public Sub gsubCreateCrystalTTXFromRecordset(ByVal rsData As ADODB.Recordset, Optional ByVal strFileName As String = "")
        If Trim(strFileName) = String.Empty Then strFileName = IO.Path.Combine(IO.Path.GetTempPath(), "report.ttx")
        Dim objText As New Text.StringBuilder
        For Each fld As ADODB.Field In rsData.Fields
            Select Case fld.Type
                Case ADODB.DataTypeEnum.adSmallInt, ADODB.DataTypeEnum.adInteger, ADODB.DataTypeEnum.adBigInt, ADODB.DataTypeEnum.adSingle, ADODB.DataTypeEnum.adDouble, ADODB.DataTypeEnum.adDecimal, ADODB.DataTypeEnum.adNumeric, ADODB.DataTypeEnum.adUnsignedTinyInt
                    objText.AppendLine(fld.Name & vbTab & "Number")
                Case ADODB.DataTypeEnum.adDBDate, ADODB.DataTypeEnum.adDBTimeStamp
                    objText.AppendLine(fld.Name & vbTab & "Date")
                Case ADODB.DataTypeEnum.adBoolean
                    objText.AppendLine(fld.Name & vbTab & "Boolean")
                Case Else
                    objText.AppendLine(fld.Name & vbTab & "String" & vbTab & Math.Max(1, fld.DefinedSize))
            End Select
        Next
        IO.File.WriteAllText(strFileName, objText.ToString)
    End Sub

    ''' <summary>
    ''' Resolves a report parameter that names a variable: EMP_ID, TEMPLATE_ID, VARIATION_ID,
    ''' DATE_FROM, DATE_TO, FILTER_TYPE (bare or in angle brackets) give the values passed in, and
    ''' a system date variable (gfncSystemDateVariables, e.g. MONTH_START) gives its date. Any
    ''' other value is left as it is.
    ''' </summary>
    Public Sub gsubFilterVariables(ByRef strFilterType As String, ByRef strEmpId As String, ByRef strTemplate As String, ByRef strDateFrom As String, ByRef strDateTo As String, ByRef strParameter As String, ByVal strVariationId As String)
        Dim strName As String = UCase(Trim(String.Empty & strParameter))
        If strName.StartsWith("<") AndAlso strName.EndsWith(">") Then strName = Mid(strName, 2, Len(strName) - 2)
        Select Case strName
            Case "EMP_ID" : strParameter = strEmpId
            Case "TEMPLATE_ID" : strParameter = strTemplate
            Case "VARIATION_ID" : strParameter = strVariationId
            Case "DATE_FROM" : strParameter = strDateFrom
            Case "DATE_TO" : strParameter = strDateTo
            Case "FILTER_TYPE" : strParameter = strFilterType
            Case Else
                If gfncSystemDateVariables().ContainsKey(strName) Then strParameter = gfncParseDate(strName)
        End Select
    End Sub

    ''' <summary>
    ''' Prints a report through its business class (gfncOpenClass): the class's ExtractData fills
    ''' the report data for the keys (element 1 onwards) with the given method, then the report
    ''' file &lt;root&gt;\Reports\&lt;report&gt;.RPT is opened. False when the class or data fails.
    ''' </summary>
    Public Function gfncPrintReport(ByVal strReportId As String, ByVal strMethod As String, ByVal varKeys As Object, ByVal varDescriptions As Object) As Boolean
        Dim objReport As Object = Nothing
        If Not gfncOpenClass(strReportId, objReport) Then
            gsubError("009")
            Return False
        End If
        Dim rsData As New ADODB.Recordset
        If Not objReport.ExtractData(mobjEnvironment, strMethod, varKeys, rsData) Then Return False
        Return gfncQueryReport(strReportId, Trim(strReportId) & ".RPT")
    End Function

End Module
