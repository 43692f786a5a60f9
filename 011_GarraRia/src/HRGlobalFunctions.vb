' Shared HR helpers that find the current employee, the user session and the company address from
' system parameters and the employee master table. They also map an entity code to a late-bound
' business class and open it, allocate note and address ids, build the program folder paths and
' turn error codes into messages. Several functions fill a blank employee or user argument from
' EMP_ID or USER_ID, so by default they act on the employee id stored against the current user.
' The note helpers open the NOTES class through gfncOpenClass and then release the COM object.
' Option Strict Off is needed because opened classes are called late-bound, as in
' objDetails.OpenObject.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb

Partial Public Module HRGlobalFunctions

    ''' <summary>
    ''' Returns the employer address through the ByRef arguments, read from PAY parameters of the
    ''' given template. Every output is cleared first, so an empty template gives six empty strings.
    ''' strTEMPLATE_ID is ByRef, so the caller's variable comes back upper-cased and right-trimmed.
    ''' </summary>
    Public Sub COMPANY_ADDRESS(ByRef strAdd1 As String, ByRef strAdd2 As String, ByRef strAdd3 As String, ByRef strAdd4 As String, ByRef strAdd5 As String, ByRef strPostCode As String, Optional ByVal strVARIATION_ID As String = "", Optional ByRef strTEMPLATE_ID As String = "")

        strAdd1 = String.Empty
        strAdd2 = String.Empty
        strAdd3 = String.Empty
        strAdd4 = String.Empty
        strAdd5 = String.Empty
        strPostCode = String.Empty

        strVARIATION_ID = Trim(strVARIATION_ID)
        If strVARIATION_ID = String.Empty Then
            strVARIATION_ID = VARIATION_ID()
        End If

        strTEMPLATE_ID = UCase(RTrim(strTEMPLATE_ID))

        If strTEMPLATE_ID <> String.Empty Then

            strAdd1 = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERADD1", "", ""))
            strAdd2 = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERADD2", "", ""))
            strAdd3 = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERADD3", "", ""))
            strAdd4 = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERADD4", "", ""))

            ' The fifth parameter line, ERADD5, is returned as the post code, so strAdd5 always
            ' stays empty.
            strAdd5 = String.Empty
            strPostCode = Trim(gGetParameter(strTEMPLATE_ID, "PAY", "ERADD5", "", ""))

        End If


    End Sub
    ''' <summary>
    ''' Returns the employee's KNOWNAS value, or builds one from forename and surname when it is
    ''' blank. For example, forename "Jane" and surname "Doe" give "Jane Doe", while a surname of
    ''' "Doe" alone gives "Doe" with no leading space.
    ''' </summary>
    Public Function KNOWNAS(Optional ByVal strEMP_ID As String = "") As String

        Dim strAns As String

        strEMP_ID = gfncFormatEMP_ID(strEMP_ID)
        If strEMP_ID = String.Empty Then
            strEMP_ID = EMP_ID()
        End If

        strAns = gfncGetDataItem("PNLEMPMST", strEMP_ID, "KNOWNAS", "")

        If strAns = String.Empty Then

            Dim strSurname As String
            Dim strFirstname As String

            strSurname = Trim(gfncGetDataItem("PNLEMPMST", strEMP_ID, "SURNAME", ""))
            strFirstname = Trim(gfncGetDataItem("PNLEMPMST", strEMP_ID, "FORENAME", ""))

            'ADD A SPACE IF NECESSARY
            If strFirstname <> String.Empty And strSurname <> String.Empty Then
                strFirstname = strFirstname & " "
            End If

            strAns = strFirstname & strSurname

        End If

        Return strAns

    End Function

    ''' <summary>
    ''' Cache for gfncABW: the first call reads the config file and later calls return mblnABW
    ''' without touching the disk.
    ''' </summary>
    Private mblnABWTested As Boolean
    Private mblnABW As Boolean

    ''' <summary>
    ''' True when the config file beside the program sets ABW_ENVIRONMENT to YES, in any case. A
    ''' missing file is cached as False, so the file is not looked for again in this process.
    ''' </summary>
    Public Function gfncABW() As Boolean


        If mblnABWTested = False Then

            Dim strConfigFileName As String
            strConfigFileName = fncConfigFile()
            If gfncFileExists(strConfigFileName) = False Then
                mblnABW = False
                mblnABWTested = True
                gfncABW = False
                Exit Function
            Else
                mblnABW = UCase(gfncExtractValue(gfncGetFileContents(strConfigFileName), "ABW_ENVIRONMENT")) = "YES"
                mblnABWTested = True
                gfncABW = mblnABW
            End If

            Exit Function

        Else

            gfncABW = mblnABW

        End If

    End Function

    ''' <summary>
    ''' Builds the path of the config file that gfncABW reads: the parent of the application base
    ''' directory, then a System subfolder, then a fixed file name.
    ''' </summary>
    Private Function fncConfigFile() As String

        Dim strDir As String
        Dim strFile As String
        Dim strReturn As String

        strDir = Directory.GetParent(AppDomain.CurrentDomain.BaseDirectory).FullName
        strDir = strDir & "\System"
        strFile = "SelvoZa.exe.config"

        strReturn = strDir & "\" & strFile

        fncConfigFile = strReturn

    End Function


    ''' <summary>
    ''' Returns "ABW" when the UK/PNL parameter ABW_LINK, trimmed and upper-cased, starts with Y.
    ''' Otherwise it returns "GP". For example, "yes " becomes "Y" and gives "ABW", and a blank or
    ''' missing value gives "GP".
    ''' </summary>
    Public Function ENVIRONMENT() As String

        Dim strAns As String
        Dim strParameterValue As String

        strParameterValue = gGetParameter("UK", "PNL", "ABW_LINK", "", "")

        If strParameterValue <> String.Empty Then

            strParameterValue = UCase(Trim(strParameterValue))
            strParameterValue = Mid(strParameterValue, 1, 1)

            If strParameterValue = "Y" Then
                strAns = "ABW"
            End If

        End If

        If strAns = String.Empty Then
            strAns = "GP"
        End If

        Return strAns

    End Function

    ''' <summary>
    ''' Builds a one-line label for an employee, showing only the parts the user may see. Each shown
    ''' part adds the column to objColumnList. For example, KNOWNAS "Sam", status description
    ''' "Active" and an empty alert give "Sam (000123) - Active". If no employee can be found the
    ''' result is empty. If no column is allowed or no row matches, the result is just "(000123)".
    ''' </summary>
    Public Function EMPLOYEE_SUMMARY(Optional ByVal strEMP_ID As String = "") As String

        Dim strSummary As String = String.Empty
        Dim strStatus As String = String.Empty
        Dim strAlert As String = String.Empty
        Dim strAns As String = String.Empty

        strEMP_ID = gfncFormatEMP_ID(strEMP_ID)
        If strEMP_ID = String.Empty Then
            strEMP_ID = EMP_ID()
        End If

        If strEMP_ID <> String.Empty Then

            Dim objColumnList As New List(Of String)

            If gfncAccessToField("PNLEMPMST.KNOWNAS", "") Then
                objColumnList.Add("KNOWNAS")
            End If

            strSummary = "(" & strEMP_ID & ")"

            If gfncAccessToField("PNLEMPMST.STATUS_ID", "") Then
                objColumnList.Add("STATUS_ID")
            End If

            If gfncAccessToField("PNLEMPMST.ALERT_ID", "") Then
                objColumnList.Add("ALERT_ID")
            End If

            If objColumnList.Count >= 1 Then

                ' The query always selects all three columns. objColumnList only decides which of
                ' them are added to the text. The status description is joined from PNLSTATUS
                ' within the same variation.
                Dim cmdSearch As New OleDbCommand("select KNOWNAS,PNLSTATUS.DESCRIPTION,ALERT_ID from pnlempmst left join pnlstatus on pnlstatus.variation_id = pnlempmst.variation_id and pnlstatus.code_id = pnlempmst.status_id where pnlempmst.variation_id = ? and emp_id = ?")
                cmdSearch.Parameters.AddWithValue("@VARIATION_ID", VARIATION_ID())
                cmdSearch.Parameters.AddWithValue("@EMP_ID", strEMP_ID)

                Dim dt As DataTable = DBOperations.Select(cmdSearch)

                If dt.Rows.Count >= 1 Then

                    If objColumnList.Contains("KNOWNAS") Then
                        ' Prefixing String.Empty turns the field value into text before it is
                        ' joined.
                        strSummary = String.Empty & dt.Rows(0).Item("KNOWNAS") & " " & strSummary
                    End If

                    If objColumnList.Contains("STATUS_ID") Then
                        strStatus = String.Empty & dt.Rows(0).Item("DESCRIPTION")
                        If strStatus <> String.Empty Then
                            strSummary = strSummary & " - " & strStatus
                        End If
                    End If

                    If objColumnList.Contains("ALERT_ID") Then
                        strAlert = String.Empty & dt.Rows(0).Item("ALERT_ID")
                        If strAlert <> String.Empty Then
                            strSummary = strSummary & " - " & strAlert
                        End If
                    End If

                End If

            End If


            strAns = strSummary

        End If

        Return strAns

    End Function


    Public Function gfncFolderExists(ByVal strPath As String) As Boolean
        gfncFolderExists = Directory.Exists(strPath)
    End Function


    ''' <summary>
    ''' Resolves strEntity to a class name, creates it late-bound and calls OpenObject with the
    ''' shared environment. It returns True only when OpenObject does. On a False result objDetails
    ''' is reset to Nothing. Any exception is written to a temp log and the function returns False.
    ''' strEntity is ByRef and comes back trimmed and upper-cased.
    ''' </summary>
    Public Function gfncOpenClass(ByRef strEntity As String, ByRef objDetails As Object) As Boolean

        Dim strClassName As String


        gfncOpenClass = False
        objDetails = Nothing
        strEntity = UCase(Trim(strEntity))

        If strEntity <> String.Empty Then

            strClassName = gfncClassReference(strEntity)

            If strClassName <> String.Empty Then

                Try

                    objDetails = CreateObject(strClassName)
                    gfncOpenClass = objDetails.OpenObject(mobjEnvironment)
                    If gfncOpenClass = False Then
                        objDetails = Nothing
                    End If

                Catch objException As Exception

                    Try
                        'should not produce an exception but leave this in for debugging because we need to trap exceptions
                        gsubOutputToDisk(IO.Path.GetTempPath() & "\class_incidents.txt", "Failed to load class " & strClassName & vbCrLf, False)
                    Catch ex As Exception
                        'If gsubOutputToDisk throws an exception, abort the log, it doesn't matter if we can't debug the issue
                    End Try

                End Try

            End If

        End If

    End Function


    ''' <summary>
    ''' Maps an entity id to a qualified class name in the form prefix + business area + action
    ''' initial + "O" + "." + class name. It tries the update class first and then the business
    ''' class. The business area defaults to the first three characters of the entity. For example,
    ''' entity "PAYXYZ" whose class is "Calculate" gives area "PAY", action "Calculation" and the
    ''' result "GPPAYCO.Calculate". An unresolved entity gives an empty string.
    ''' </summary>
    Public Function gfncClassReference(ByVal strENTITY_ID As String) As String

        Dim strClassName As String
        Dim strBusName As String
        Dim strAction As String

        strBusName = String.Empty

        strENTITY_ID = UCase(Trim(strENTITY_ID))

        If strENTITY_ID = String.Empty Then

            gfncClassReference = String.Empty

        Else

            Dim strENTITY_ID1 As String

            strAction = "Update"
            strENTITY_ID1 = strENTITY_ID
            strClassName = gfncGetClassName(strENTITY_ID, "U")

            If strClassName = String.Empty Then
                strAction = "Business"
                strENTITY_ID = strENTITY_ID1
                strClassName = gfncGetBusClassName(strBusName, strENTITY_ID)
            End If

            If strClassName <> String.Empty Then

                Dim strClassName1 As String
                strClassName1 = UCase(strClassName)

                Dim strSwitch As String

                strSwitch = "GP"
                If strSwitch = "ABW" Then
                    strSwitch = "GP"
                End If

                If strBusName = String.Empty Then
                    strBusName = Left(strENTITY_ID, 3)
                End If

                ' HRRECORD always belongs to the ADM area, whatever the entity prefix.
                If strClassName1 = "HRRECORD" Then
                    strBusName = "ADM"
                End If

                If strBusName = "PAY" Then
                    If strClassName1 = "ENDOFPERIOD" OrElse strClassName1 = "ENDOFYEAR" OrElse strClassName1 = "GROSSTONET" OrElse strClassName1 = "FINANCIAL" OrElse strClassName1 = "TAXCODECHANGES" OrElse strClassName1 = "NI" OrElse strClassName1 = "PENSIONS" OrElse strClassName1 = "CALCULATE" OrElse strClassName1 = "PROCESS" Then
                        strAction = "Calculation"
                    End If
                End If

                If strClassName1 = "HRADOBE" OrElse strClassName1 = "HRGOVGATEWAY" OrElse strClassName1 = "HREMAIL" OrElse strClassName1 = "HRQAS" Then
                    strAction = "Integration"
                End If

                ' Only the first letter of the action is kept, so Update gives "UO", Business
                ' "BO", Calculation "CO" and Integration "IO".
                strAction = Left(strAction, 1) & "O"

                strClassName = strSwitch & strBusName & strAction & "." & strClassName

                gfncClassReference = strClassName

            Else

                gfncClassReference = String.Empty

            End If

        End If

    End Function
    ''' <summary>
    ''' The ADM flags DORONAMD and DORONNEW count as set only when their trimmed value is YES in any
    ''' case.
    ''' </summary>
    Public Function gfncDormantOnAmend() As Boolean
        gfncDormantOnAmend = UCase(Trim(gGetParameter(String.Empty, "ADM", "DORONAMD", "", ""))) = "YES"
    End Function

    Public Function gfncDormantOnNew() As Boolean
        gfncDormantOnNew = UCase(Trim(gGetParameter(String.Empty, "ADM", "DORONNEW", "", ""))) = "YES"
    End Function


    ''' <summary>
    ''' Given an empty id, draws ADM NOTE_ID sequence values until one is not already a SEQ_ID in
    ''' ADMNOTE, then creates an empty note under it through the NOTES class. A non-empty id is
    ''' returned unchanged and no note is created.
    ''' </summary>
    Public Function gfncNotes(ByVal strNoteId As String) As String

        If strNoteId = String.Empty Then

            Do While strNoteId = String.Empty

                strNoteId = strNextSeq("ADM", "NOTE_ID")

                If strDataExists("select SEQ_ID from ADMNOTE where SEQ_ID = '" & Replace(strNoteId, "'", "''") & "'", "") = "Y" Then
                    strNoteId = String.Empty
                End If

            Loop

            Dim objClass As New Object
            If gfncOpenClass("NOTES", objClass) Then
                Dim blnUpdated As Boolean
                blnUpdated = objClass.UpdateNoteText(strNoteId, String.Empty)
            End If

            If objClass IsNot Nothing Then
                ' The object is released whenever it is a COM object, whether or not the class
                ' opened.
                If System.Runtime.InteropServices.Marshal.IsComObject(objClass) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objClass)
            End If

        End If

        Return strNoteId

    End Function


    ''' <summary>
    ''' Given an empty id, allocates an ADM ADRES_ID value that is not yet in ADMADRES. It writes
    ''' that value back into the caller's variable and also returns it. Given a non-empty id, it
    ''' returns an empty string and leaves the caller's value as it was.
    ''' </summary>
    Public Function gfncAddress(ByRef strAddressId As String) As String

        If strAddressId = String.Empty Then

            Do While strAddressId = String.Empty

                strAddressId = strNextSeq("ADM", "ADRES_ID")

                If strDataExists("select SEQ_ID from ADMADRES where SEQ_ID = '" & Replace(strAddressId, "'", "''") & "'", "") = "Y" Then
                    strAddressId = String.Empty
                End If

            Loop

        Else
            gfncAddress = String.Empty
            Exit Function
        End If

        gfncAddress = strAddressId

    End Function


    ''' <summary>
    ''' Returns the note text from the NOTES class. A blank id, or a class that fails to open, gives
    ''' an empty string.
    ''' </summary>
    Public Function gfncNoteText(ByVal strNoteId As String) As String

        gfncNoteText = String.Empty
        strNoteId = UCase(Trim(strNoteId))

        If strNoteId <> String.Empty Then

            Dim objClass As New Object
            If gfncOpenClass("NOTES", objClass) Then
                gfncNoteText = objClass.GetNoteText(strNoteId)
                If System.Runtime.InteropServices.Marshal.IsComObject(objClass) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objClass)
            End If

        End If

    End Function

    ''' <summary>
    ''' Writes right-trimmed text to a note and returns True whenever the NOTES class opened,
    ''' whatever UpdateNoteText reports. An empty id first gets a new note from gfncNotes. That id
    ''' stays local because strNoteId is ByVal.
    ''' </summary>
    Public Function gfncUpdateNoteText(ByVal strNoteId As String, ByVal strNoteText As String) As Boolean

        Dim objClass As New Object

        If strNoteId = String.Empty Then
            strNoteId = gfncNotes(String.Empty)
        End If

        If gfncOpenClass("NOTES", objClass) Then
            strNoteText = RTrim(strNoteText)
            objClass.UpdateNoteText(strNoteId, strNoteText)
            If System.Runtime.InteropServices.Marshal.IsComObject(objClass) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objClass)
            gfncUpdateNoteText = True
        Else
            gfncUpdateNoteText = False
        End If

    End Function

    ''' <summary>
    ''' These path helpers chain down to PROGRAMS_DIR, and each result ends with a backslash, so
    ''' names can be appended straight on. If PROGRAMS_DIR finds nothing it returns "\" alone, and
    ''' SYSTEM_DIR then becomes "\System\".
    ''' </summary>
    Public Function DATA_VAULT_PATH() As String
        DATA_VAULT_PATH = RESOURCES_DIR() & "DataVault.xml"
    End Function
    Public Function RESOURCES_DIR() As String
        RESOURCES_DIR = SYSTEM_DIR() & "Resources\"
    End Function
    Public Function SYSTEM_DIR() As String
        SYSTEM_DIR = PROGRAMS_DIR() & "System\"
    End Function

    Public Function COMMON_DIR() As String
        COMMON_DIR = PROGRAMS_DIR() & "common\"
    End Function

    ''' <summary>
    ''' Finds the install folder by looking for the product folder name in the parent of the current
    ''' working directory, case-insensitively. If that fails, it checks for the folder under Program
    ''' Files. The result always ends with a backslash.
    ''' </summary>
    Public Function PROGRAMS_DIR() As String

        Dim strDir As String = String.Empty
        Dim strPath As String
        Dim lngPos As Integer

        strPath = Trim(Directory.GetParent(Directory.GetCurrentDirectory).FullName)
        lngPos = InStr(1, UCase(strPath), "DRAROVIK", CompareMethod.Text) '+3 !
        If lngPos > 0 Then lngPos = lngPos + 3
        If lngPos > 0 Then strDir = Left(strPath, lngPos)

        'Try Windows Program Files Directory
        If strDir = String.Empty Then
            strPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ProgramFiles) & "\Drarovik"
            If gfncFolderExists(strPath) = True Then
                strDir = strPath
            End If
        End If

        PROGRAMS_DIR = strDir & "\"

    End Function


    ''' <summary>
    ''' Returns the folder that the ADM GRIDLOC parameter names, making sure it ends with a
    ''' separator. A value ending in ":" or "\" is kept as given, so "D:\Grids" becomes "D:\Grids\"
    ''' and "D:" stays "D:". The folder must exist.
    ''' </summary>
    Public Function STORE_IN_DIR() As String

        Dim strDir As String
        Dim strGridLoc As String


        strDir = gGetParameter(String.Empty, "ADM", "GRIDLOC", "", "")

        strGridLoc = Trim(strDir)
        If strGridLoc <> String.Empty Then
            If Right(strGridLoc, 1) <> ":" And Right(strGridLoc, 1) <> "\" Then
                strGridLoc = strGridLoc & "\"
            End If
            If gfncFolderExists(strGridLoc) = False Then
                strGridLoc = String.Empty
            End If
        End If

        ' A blank or missing GRIDLOC folder falls back to c:\temp\Drarovik\, which is created when
        ' absent.
        If strGridLoc = String.Empty Then

            If gfncFolderExists("c:\temp") = False Then
                Directory.CreateDirectory("c:\temp")
            End If

            If gfncFolderExists("c:\temp\Drarovik") = False Then
                Directory.CreateDirectory("c:\temp\Drarovik")
            End If

            strGridLoc = "c:\temp\Drarovik\"

        End If

        STORE_IN_DIR = strGridLoc

    End Function


    ''' <summary>
    ''' Returns the session id cached in the environment's global variables. On first use it takes
    ''' the highest E_MAIL_ADD value in ADMUSER, adds one, pads the result to ten digits and stores
    ''' it on the user's row and in the cache. For example, "0000000041" gives "0000000042", and a
    ''' non-numeric or missing value gives "0000000001".
    ''' </summary>
    Public Function SESSION_ID(Optional ByVal strUSER_ID As String = "") As String

        Dim strAns As String

        strUSER_ID = UCase(Trim(strUSER_ID))
        If strUSER_ID = String.Empty Then
            strUSER_ID = USER_ID()
        End If

        strAns = UCase(Trim(mobjEnvironment.HREnvironment.GlobalVariable("SESSION_ID")))

        If strAns = String.Empty Then

            Dim strValue As Long = 0
            Dim strSQL As String
            Dim strData As String

            strSQL = "select E_MAIL_ADD from ADMUSER order by E_MAIL_ADD desc"
            strData = gfncGetDataItemFromSQL(strSQL, "", "")
            If IsNumeric(strData) Then
                strValue = CLng(strData)
            End If

            strValue = strValue + 1
            strData = CStr(strValue)
            ' Padding to ten digits keeps the descending text sort above in step with numeric
            ' order for the values this code writes.
            strData = strData.PadLeft(10, "0")

            gDataUpdate("update ADMUSER set E_MAIL_ADD = '" & strData & "' where USER_ID = '" & Replace(strUSER_ID, "'", "''") & "'", "")
            mobjEnvironment.HREnvironment.GlobalVariable("SESSION_ID") = strData

            strAns = strData

        End If

        Return strAns

    End Function

    ''' <summary>
    ''' Reads the employee id stored as a VAR parameter for the current user and formats it. It
    ''' returns an empty string when none is set or the user has no access to that employee.
    ''' </summary>
    Public Function EMP_ID() As String

        Dim strAns As String

        strAns = gGetParameter(USER_ID(), "VAR", "EMP_ID", String.Empty, "")
        strAns = gfncFormatEMP_ID(strAns)

        If Trim(strAns) = String.Empty Then
            strAns = String.Empty
        ElseIf gfncAccessToEmployee(strAns, USER_ID) = False Then
            strAns = String.Empty
        End If

        Return strAns

    End Function


    ''' <summary>
    ''' Turns a known code from "001" to "015" into its message. Unknown text is used as the message
    ''' itself. With bolDisplay the message is shown in a box. Otherwise it replaces the caller's
    ''' strError. For example, "003" with bolDisplay False leaves strError as " Please enter a
    ''' date.", with its leading space. An empty strError does nothing.
    ''' </summary>
    Public Sub gsubError(ByRef strError As String, Optional ByVal bolDisplay As Boolean = True)

        Dim strMessage As String = String.Empty

        If strError <> String.Empty Then

            If strError = "001" Then
                strMessage = " The required record could not be located."
            ElseIf strError = "002" Then
                strMessage = " This record already exists."
            ElseIf strError = "003" Then
                strMessage = " Please enter a date."
            ElseIf strError = "004" Then
                strMessage = " This item of data must have an entry."
            ElseIf strError = "005" Then
                strMessage = "The Payroll to which the selected HR Record is attached is currently LOCKED.."
            ElseIf strError = "006" Then
                strMessage = "The selected payroll template is currently LOCKED."
            ElseIf strError = "007" Then
                strMessage = "One or more payroll templates are currently LOCKED."
            ElseIf strError = "008" Then
                strMessage = "The selected HR Record is NOT attached to a payroll template."
            ElseIf strError = "009" Then
                strMessage = "The required software object could not be located."
            ElseIf strError = "010" Then
                strMessage = "The selected HR Record is NOT marked as LEFT."
            ElseIf strError = "011" Then
                strMessage = "Please provide a unique code to identify the proposed entry."
            ElseIf strError = "012" Then
                strMessage = "Please provide a summary description."
            ElseIf strError = "013" Then
                strMessage = "The selected HR Record has LEFT."
            ElseIf strError = "014" Then
                strMessage = "The selected HR Record is SUSPENDED."
            ElseIf strError = "015" Then
                strMessage = "The date provided is not in a recognisable format."
            End If

            If strMessage = String.Empty Then
                strMessage = strError
            End If

            If strMessage <> String.Empty Then
                If bolDisplay = True Then
                    ' The dialog title depends on whether the executing assembly's folder path
                    ' contains the product folder name. The check is case-sensitive.
                    Dim strAssemblyPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
                    If strAssemblyPath.Contains("Drarovik") Then
                        MsgBox(strMessage, MsgBoxStyle.Information, "Drarovik HR")
                    Else
                        MsgBox(strMessage, MsgBoxStyle.Information, "SelvaVik")
                    End If
                Else
                    strError = strMessage
                End If
            End If

        End If

    End Sub


End Module
