Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Handles one vacancy row in PNLVACANT through the shared IUpdateObject contract. All input and
''' output travel in a single keyed argument string.
''' </summary>
<System.Runtime.InteropServices.ProgId("GPPNLUO.Vacancy")>
Public Class Vacancy

    Implements GarraRia.IUpdateObject

    ''' <summary>Opens the class on the desktop's environment (gfncOpenClass): True when it reaches the database.</summary>
    Public Function OpenObject(ByVal objEnvironment As Object) As Boolean
        ' The environment object is not forwarded, so the result is whatever gfncOpenObject
        ' returns and never depends on objEnvironment.
        Return GarraRia.HRClassFunctions.gfncOpenObject()
    End Function

    ''' <summary>
    ''' strData is both request and reply. MODE selects the action: "I" and "A" validate and write
    ''' the record, "E" reads it, and "D" and any other mode go straight to gsubUpdatePrimaryEntity.
    ''' Returns False on a connection failure, a validation failure or a failed entity preparation.
    ''' </summary>
    Public Function Transaction(ByRef strData As String) As Boolean Implements GarraRia.IUpdateObject.Transaction

        ' Created empty here and then handed to gfncPrepDefinitionEntity, which the field writes
        ' and reads below rely on. It reaches gsubCloseRecordSet only on paths that get past the
        ' connection and validation exits.
        Dim objUpdate As New ADODB.Recordset
        ' Upper-cased and right-trimmed after parsing, so "a " behaves as "A". This one value
        ' decides the defaults and validation, which way fields are copied (record to variables or
        ' variables to record) and whether the reply is rebuilt.
        Dim strMODE As String
        Dim strENTITY As String
        Dim strERRORS As String
        ' Holds at most one validation message. Each later check in the ElseIf chain may overwrite
        ' it, and it is echoed into strData as ERROR whether or not it is empty.
        Dim strERRORMESSAGE As String
        Dim strVARIATION_ID As String
        Dim strCODE_ID As String
        Dim strDESCRIPTION As String
        Dim strNOTE_ID As String
        Dim strREFERENCE_ID As String
        ' Carries the ORIGINAL_POST_REF argument and column, which the variable name does not
        ' match.
        Dim strOLD_PREF As String
        ' Carries RE_ADVERTISEMENT in the text form that gsubStringBoolean handles. It is
        ' converted to or from the database form only at the point of writing or reading.
        Dim strADVERT As String
        Dim strJOB_ID As String
        Dim strLOC_ID As String
        Dim strDEPT_ID As String
        Dim strGRADE_ID As String
        Dim strADMIN_ID As String
        Dim strRECRUIT_ID As String
        Dim strCURRENT_ID As String
        Dim strADVERTISEMENT_METHOD As String
        Dim strDATE_ADV As String
        Dim strAPPDATE As String, strEMPLOY_ID As String, strEMP_TYPE As String
        Dim strFILL_DATE As String, strCON_TYPE_ID As String, strHOURS As String
        Dim strINT_DATE As String, strSOC_ID As String
        Dim strAPPOINT_DATE As String, strCLOSING_DATE As String, strJOB_GROUP_ID As String
        Dim strPAY_CAT_ID As String, strPOST_REF_ID As String
        Dim strCON_START_DATE As String, strCON_END_DATE As String
        Dim strSCALE_POINT As String, strWTE_ID As String
        Dim strWEEKS_PER_YEAR As String, strWTE_FACTOR As String
        Dim strANALYSIS_ID As String
        Dim strINTERVIEW_ID As String, strINTLOC_ID As String
        Dim strmanagement As String
        Dim strSalMin As String
        Dim strSalMax As String
        Dim strNoticeType As String
        Dim strNoticePeriod As String
        Dim strHolidayGrade As String
        Dim strManager As String
        Dim strStartDate As String
        Dim strTermsID As String
        Dim strUseDefTerms As String
        Dim strPostedDate As String
        Dim strApplicDate As String
        Dim strCRBAppTypeID As String
        Dim strNumberOfCandidates As String
        Dim strFILE As String

        ' Starts True and is only cleared on the failure paths below. gsubUpdatePrimaryEntity is
        ' called as a Sub, so its outcome never changes this result.
        Transaction = True
        ' One table name drives the duplicate check, the entity preparation and the update, so all
        ' three always act on the same table.
        strFILE = "PNLVACANT"
        'Establish a connection.
        If Not GarraRia.HRClassFunctions.gfncConnection(strData) Then GoTo HandleError

        'Gets the transsaction type
        strMODE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "MODE")
        ' ERRORS is compared below exactly as received, with no trim or upper-casing. Only "Y"
        ' raises a visible error; "y" or "Y " do not.
        strERRORS = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "ERRORS")

        'Get all of the new field values so we can work out what addition field we need.
        strVARIATION_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "VARIATION_ID")
        ' Every argument is read here as raw text. The next step trims and upper-cases most codes,
        ' so the checks, the record and the reply all see the normalised form rather than what the
        ' caller sent.
        strCODE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CODE_ID")
        strDESCRIPTION = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "DESCRIPTION")
        ' REFERENCE_ID is never trimmed or upper-cased. A supplied reference therefore keeps its
        ' case, while one defaulted from CODE_ID is already upper-case.
        strREFERENCE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "REFERENCE_ID")
        ' No trim or case change is applied anywhere below, so ORIGINAL_POST_REF is stored and
        ' echoed exactly as sent.
        strOLD_PREF = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "ORIGINAL_POST_REF")
        ' Trailing blanks are removed at read time, so gsubStringBoolean never receives them.
        strADVERT = RTrim(GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "RE_ADVERTISEMENT"))
        strJOB_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "JOB_ID")
        strLOC_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "LOC_ID")
        strDEPT_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "DEPT_ID")
        strGRADE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "GRADE_ID")
        strADMIN_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "ADMIN_ID")
        strRECRUIT_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "RECRUIT_ID")
        strCURRENT_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CURRENT_ID")
        ' ADVERTISEMENT_METHOD is treated as a code: right-trimmed and upper-cased below, then
        ' written and echoed in that form.
        strADVERTISEMENT_METHOD = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "ADVERTISEMENT_METHOD")
        strAPPDATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "APPDATE")
        strFILL_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "FILL_DATE")
        strINT_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "INT_DATE")
        strCLOSING_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CLOSING_DATE")
        strAPPOINT_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "APPOINT_DATE")
        strDATE_ADV = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "DATE_ADV")
        strEMPLOY_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "EMPLOY_ID")
        strEMP_TYPE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "EMP_TYPE")
        strCON_TYPE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CON_TYPE_ID")
        ' HOURS is later put through the same Trim and UCase as the codes, although on read it
        ' comes back as a formatted number.
        strHOURS = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "HOURS")
        strSOC_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "SOC_ID")
        strJOB_GROUP_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "JOB_GROUP_ID")
        strNOTE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "NOTE_ID")
        strPAY_CAT_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "PAY_CAT_ID")
        strPOST_REF_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "POST_REF_ID")
        ' Contract dates, like every date here, are written as the text received. A format is
        ' applied only when a record is read.
        strCON_START_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CON_START_DATE")
        strCON_END_DATE = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CON_END_DATE")
        strSCALE_POINT = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "SCALE_POINT")
        strWTE_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "WTE_ID")
        strWEEKS_PER_YEAR = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "WEEKS_PER_YEAR")
        ' WTE_FACTOR is passed through unchanged on both the write and the read, with no number
        ' format either way.
        strWTE_FACTOR = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "WTE_FACTOR")
        strANALYSIS_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "ANALYSIS_ID")
        strINTERVIEW_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "INTERVIEW_ID")
        strINTLOC_ID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "INTLOC_ID")
        ' From SAL_MIN onward, only HOL_GRD_ID, MAN_ID, TERMS_ID and CRB_APP_TYPE_ID are trimmed
        ' and upper-cased. The rest are written and echoed exactly as received.
        strSalMin = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "SAL_MIN")
        strSalMax = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "SAL_MAX")
        strNoticeType = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "NOTICE_TYPE")
        strNoticePeriod = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "NOTICE_PERIOD")
        ' Several keys from here on land in variables with different names, such as HOL_GRD_ID in
        ' strHolidayGrade and MAN_ID in strManager. The key names are what the write, read and
        ' reply use.
        strHolidayGrade = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "HOL_GRD_ID")
        strManager = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "MAN_ID")
        strStartDate = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "START_DATE")
        strTermsID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "TERMS_ID")
        ' USE_DEF_TERMS stays raw text. Unlike RE_ADVERTISEMENT, it never goes through
        ' gsubStringBoolean or gfncStringBooleanToDB.
        strUseDefTerms = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "USE_DEF_TERMS")
        strPostedDate = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "POSTED_DATE")
        strApplicDate = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "APPLIC_DATE")
        strCRBAppTypeID = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "CRB_APP_TYPE_ID")
        strNumberOfCandidates = GarraRia.HRGlobalFunctions.gfncGetArgument(strData, "NO_OF_CANDIDATES")

        'Convert the primary key to upper case to ensure that it is compatible with
        'the collatation of the database
        strCODE_ID = UCase(RTrim(strCODE_ID))
        ' Codes in this first group use RTrim, so leading blanks survive: " ab  " becomes " AB".
        strJOB_ID = UCase(RTrim(strJOB_ID))
        strLOC_ID = UCase(RTrim(strLOC_ID))
        strDEPT_ID = UCase(RTrim(strDEPT_ID))
        strGRADE_ID = UCase(RTrim(strGRADE_ID))
        strADMIN_ID = UCase(RTrim(strADMIN_ID))
        strRECRUIT_ID = UCase(RTrim(strRECRUIT_ID))
        strCURRENT_ID = UCase(RTrim(strCURRENT_ID))
        strADVERTISEMENT_METHOD = UCase(RTrim(strADVERTISEMENT_METHOD))
        ' From here the codes use Trim, which also drops leading blanks: " ft " becomes "FT".
        strEMPLOY_ID = UCase(Trim(strEMPLOY_ID))
        strEMP_TYPE = UCase(Trim(strEMP_TYPE))
        strCON_TYPE_ID = UCase(Trim(strCON_TYPE_ID))
        ' For a numeric string this only strips blanks; " 37.5 " becomes "37.5", since UCase
        ' leaves digits and points alone.
        strHOURS = UCase(Trim(strHOURS))
        strSOC_ID = UCase(Trim(strSOC_ID))
        strJOB_GROUP_ID = UCase(Trim(strJOB_GROUP_ID))
        ' NOTE_ID and DESCRIPTION keep their case and lose only trailing blanks, so "Senior Nurse
        ' " is stored as "Senior Nurse".
        strNOTE_ID = RTrim(strNOTE_ID)
        strDESCRIPTION = RTrim(strDESCRIPTION)
        strINTERVIEW_ID = UCase(Trim(strINTERVIEW_ID))
        strINTLOC_ID = UCase(Trim(strINTLOC_ID))
        ' The four codes read last in the argument list get the same Trim and UCase as the second
        ' group.
        strHolidayGrade = UCase(Trim(strHolidayGrade))
        strManager = UCase(Trim(strManager))
        strTermsID = UCase(Trim(strTermsID))
        strCRBAppTypeID = UCase(Trim(strCRBAppTypeID))
        ' RE_ADVERTISEMENT is normalised here before being converted to its database form when the
        ' record is written.
        GarraRia.HRDataFunctions.gsubStringBoolean(strADVERT, True)

        ' The variation is normalised before the blank test, so an all-space VARIATION_ID such as
        ' "   " becomes empty and takes the global default.
        strVARIATION_ID = UCase(RTrim(strVARIATION_ID))
        ' The global default is used as it stands, without the upper-casing applied to a supplied
        ' value.
        If strVARIATION_ID = vbNullString Then strVARIATION_ID = GarraRia.HRGlobalVariables.VARIATION_ID
        ' Any mode other than I, A, E or D still reaches entity preparation and
        ' gsubUpdatePrimaryEntity, and still gets a rebuilt reply.
        strMODE = UCase(RTrim(strMODE))
        ' Starts empty, so the ERROR added next is always blank for reads and deletes, which skip
        ' validation.
        strERRORMESSAGE = ""
        ' Sets a blank ERROR so a request that passes validation never carries a stale message. On
        ' every mode except "D", strData is rebuilt later and ERROR does not survive into the
        ' reply.
        GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ERROR", strERRORMESSAGE)
        ' Defaults and validation apply only to inserts and amendments. Reads and deletes skip
        ' them entirely.
        If strMODE = "I" Or strMODE = "A" Then
            'Give it some defaults if necessary
            If strDEPT_ID = vbNullString And strJOB_ID <> vbNullString Then strDEPT_ID = GarraRia.HRDataFunctions.gfncGetDataItem("PNLJOB", strJOB_ID, "DEPT_ID", "CODE_ID")
            ' Each default reads one column from the PNLJOB row whose CODE_ID equals the
            ' normalised job code, and only fills a field the caller left blank; a supplied value
            ' is never replaced by the job's. Defaults run before the checks, so a department or
            ' location taken from the job is validated like a supplied one.
            If strLOC_ID = vbNullString And strJOB_ID <> vbNullString Then strLOC_ID = GarraRia.HRDataFunctions.gfncGetDataItem("PNLJOB", strJOB_ID, "LOC_ID", "CODE_ID")
            ' The job's SAL_GRD_ID column supplies GRADE_ID, because the column names differ
            ' between the two tables.
            If strGRADE_ID = vbNullString And strJOB_ID <> vbNullString Then strGRADE_ID = GarraRia.HRDataFunctions.gfncGetDataItem("PNLJOB", strJOB_ID, "SAL_GRD_ID", "CODE_ID")
            ' A description taken from the job lets a request that has JOB_ID but no DESCRIPTION
            ' pass the description check below. The looked-up text is not right-trimmed the way a
            ' supplied one is.
            If strDESCRIPTION = vbNullString And strJOB_ID <> vbNullString Then strDESCRIPTION = GarraRia.HRDataFunctions.gfncGetDataItem("PNLJOB", strJOB_ID, "DESCRIPTION", "CODE_ID")
            If strPAY_CAT_ID = vbNullString Then strPAY_CAT_ID = GarraRia.HRDataFunctions.gfncGetDataItem("PNLJOB", strJOB_ID, "PAY_CAT_ID", "CODE_ID")
            ' The reference falls back to the vacancy code, then to the job code. The job fallback
            ' only takes effect when CODE_ID is empty, and that case is refused just below anyway.
            If strREFERENCE_ID = vbNullString Then strREFERENCE_ID = strCODE_ID
            ' Example: CODE_ID "v12 " with no REFERENCE_ID is normalised to "V12", so REFERENCE_ID
            ' is also stored and echoed as "V12".
            If strREFERENCE_ID = vbNullString Then strREFERENCE_ID = strJOB_ID
            ' "V" becomes the default status only if PNLVACANT's CURRENT_ID lookup returns a
            ' description for it. Where that code is not set up, the field stays blank.
            If strCURRENT_ID = vbNullString Then If GarraRia.HRDataFunctions.gfncDescription("PNLVACANT", "CURRENT_ID", "V", False, "") <> "" Then strCURRENT_ID = "V"
            ' This message can be replaced by a later failing check in the chain below. Either way
            ' the request is refused, but only one message reaches the caller.
            If strCODE_ID = vbNullString Then strERRORMESSAGE = "A valid vacancy reference must be entered"
            'Check that this is a new reference is not already present on the databasr
            If strMODE = "I" And GarraRia.HRDataFunctions.gfncCodeExists(strFILE, strCODE_ID, "", "") Then
                ' The duplicate test applies to inserts only, so an amendment to an existing code
                ' passes. A duplicate insert stops the chain here and skips the description,
                ' department and location checks.
                strERRORMESSAGE = "This vacancy reference already exists"
            'Check that a description has been provided
            ElseIf strDESCRIPTION = "" Then
                ' Reached when the insert is not a duplicate, or on any amendment. Trace: MODE "A"
                ' with a blank CODE_ID and a blank description first sets the reference message,
                ' then this branch replaces it, so the caller sees only this one.
                strERRORMESSAGE = "Please provide an appropriate description."
                ' Only the missing-description failure is written to the log, and the whole
                ' request string is logged with it.
                GarraRia.HRGlobalFunctions.gsubLogToDB("ERROR", "QuaneLia.UpdateObjects.Vacancy", strERRORMESSAGE & " | strData=" & strData)
            'Check that the department is correct
            ElseIf strDEPT_ID <> "" And Not GarraRia.HRDataFunctions.gfncCodeExists("PNLDEPT", strDEPT_ID, "", "") Then
                ' A blank department skips the test and may be stored empty. Only a non-blank code
                ' must exist in PNLDEPT.
                strERRORMESSAGE = "An invalid department code has been entered"
            'Checl that the entered location is correct
            ElseIf strLOC_ID <> "" And Not GarraRia.HRDataFunctions.gfncCodeExists("PNLLOCS", strLOC_ID, "", "") Then
                ' The same rule applies to PNLLOCS: a blank location passes. This test runs only
                ' when every earlier branch in the chain found nothing.
                strERRORMESSAGE = "An invalid location has been entered"
            End If

            ' On failure, strData keeps the caller's original values plus this ERROR. The early
            ' exit below skips rebuilding the reply.
            GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ERROR", strERRORMESSAGE)
            ' The test looks only at the message text, so any message left standing refuses the
            ' request, including the reference message that no later branch replaced.
            If strERRORMESSAGE <> "" Then
                ' gsubError is raised as well as the False return, not instead of it.
                If strERRORS = "Y" Then GarraRia.HRGlobalFunctions.gsubError(strERRORMESSAGE, True)
                ' The caller sees False with ERROR set in strData. No record was prepared or
                ' touched.
                Transaction = False
                ' Leaves before any recordset is prepared, so there is nothing to close on this
                ' path.
                GoTo ExitProc
            End If
        End If

        'Prepare Definition Entities if necessary
        If GarraRia.HRClassFunctions.gfncPrepDefinitionEntity(strFILE, strVARIATION_ID, strCODE_ID, strMODE, objUpdate) Then

            'Update Primary Entity (if it's an Add or a Modify)
            If strMODE = "A" Or strMODE = "I" Then
                'Update code in file
                Call GarraRia.HRDataFunctions.gsubSetValue(objUpdate.Fields("VARIATION_ID"), strVARIATION_ID, "")
                ' Every column from here on is passed to gsubSetValue on each insert and
                ' amendment, whether or not its key was in the request. VARIATION_ID and CODE_ID
                ' are written on amendments as well as inserts.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CODE_ID"), _
                    strCODE_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("Description"), _
                    strDESCRIPTION, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("REFERENCE_ID"), _
                    strREFERENCE_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("ORIGINAL_POST_REF"), _
                    strOLD_PREF, "")
                ' The only value converted on the way in. The read branch applies the matching
                ' gfncDBToStringBoolean, so the text form round-trips.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("RE_ADVERTISEMENT"), _
                    GarraRia.HRDataFunctions.gfncStringBooleanToDB(strADVERT), "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("JOB_ID"), _
                    strJOB_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("LOC_ID"), _
                    strLOC_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("DEPT_ID"), _
                    strDEPT_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("ADMIN_ID"), _
                    strADMIN_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("RECRUIT_ID"), _
                    strRECRUIT_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("APPDATE"), _
                    strAPPDATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("FILL_DATE"), _
                    strFILL_DATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("INT_DATE"), _
                    strINT_DATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("APPOINT_DATE"), _
                    strAPPOINT_DATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CLOSING_DATE"), _
                    strCLOSING_DATE, "")
                ' Holds either the supplied grade or the job's SAL_GRD_ID picked in the defaults
                ' step.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("GRADE_ID"), _
                    strGRADE_ID, "")
                ' Holds "V" only when the status was blank and the PNLVACANT lookup found a
                ' description for "V". Otherwise it holds the supplied status or stays blank.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CURRENT_ID"), _
                    strCURRENT_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("ADVERTISEMENT_METHOD"), _
                    strADVERTISEMENT_METHOD, "")
                ' HOURS is passed as trimmed text. The five-decimal format used when reading it is
                ' not applied here.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("HOURS"), _
                    strHOURS, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("SOC_ID"), _
                    strSOC_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("JOB_GROUP_ID"), _
                    strJOB_GROUP_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("emp_type"), _
                    strEMP_TYPE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("EMPLOY_ID"), _
                    strEMPLOY_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CON_TYPE_ID"), _
                    strCON_TYPE_ID, "")
                ' DATE_ADV, like every date in this block, is written as the text received, with
                ' no dd/MM/yyyy formatting on the way in.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("DATE_ADV"), _
                    strDATE_ADV, "")

                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("NOTE_ID"), _
                    strNOTE_ID, "")
                ' PAY_CAT_ID may hold the value looked up from PNLJOB when the request left it
                ' blank.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("PAY_CAT_ID"), _
                    strPAY_CAT_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("POST_REF_ID"), _
                    strPOST_REF_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CON_START_DATE"), _
                    strCON_START_DATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CON_END_DATE"), _
                    strCON_END_DATE, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("SCALE_POINT"), _
                    strSCALE_POINT, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("WTE_ID"), _
                    strWTE_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("WEEKS_PER_YEAR"), _
                    strWEEKS_PER_YEAR, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("WTE_FACTOR"), _
                    strWTE_FACTOR, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("ANALYSIS_ID"), _
                    strANALYSIS_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("INTERVIEW_ID"), _
                    strINTERVIEW_ID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("INTLOC_ID"), _
                    strINTLOC_ID, "")
                ' The salary range is written as two separate text values. Nothing here compares
                ' SAL_MIN with SAL_MAX.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("SAL_MIN"), _
                    strSalMin, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("SAL_MAX"), _
                    strSalMax, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("NOTICE_TYPE"), _
                    strNoticeType, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("NOTICE_PERIOD"), _
                    strNoticePeriod, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("HOL_GRD_ID"), _
                    strHolidayGrade, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("MAN_ID"), _
                    strManager, "")
                ' START_DATE, POSTED_DATE and APPLIC_DATE are written raw, like the other dates.
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("START_DATE"), _
                    strStartDate, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("TERMS_ID"), _
                    strTermsID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("USE_DEF_TERMS"), _
                    strUseDefTerms, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("POSTED_DATE"), _
                    strPostedDate, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("APPLIC_DATE"), _
                    strApplicDate, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("CRB_APP_TYPE_ID"), _
                    strCRBAppTypeID, "")
                Call GarraRia.HRDataFunctions.gsubSetValue( _
                    objUpdate.Fields("NO_OF_CANDIDATES"), _
                    strNumberOfCandidates, "")

                'Get the Created (and amended) details
                If strMODE = "I" Then
                    ' Audit fields are set directly through .Value rather than gsubSetValue. An
                    ' insert fills only CREATED_* and an amendment only AMENDED_*, so a new record
                    ' carries no amended stamp.
                    objUpdate.Fields("CREATED_BY").Value = GarraRia.HRGlobalVariables.USER_ID
                    ' The date is assigned as text in the shared DATE_FORMAT, not as a date value.
                    objUpdate.Fields("CREATED_DATE").Value = _
                        VB6.Format(Today, GarraRia.HRGlobalVariables.DATE_FORMAT)
                    ' Hours and minutes, e.g. 14:05. Seconds are dropped.
                    objUpdate.Fields("CREATED_TIME").Value = _
                        VB6.Format(TimeOfDay, "HH:MM")
                Else
                    ' Each amendment assigns these again, so only the latest amending user and
                    ' time remain on the record.
                    objUpdate.Fields("AMENDED_BY").Value = GarraRia.HRGlobalVariables.USER_ID
                    objUpdate.Fields("AMENDED_DATE").Value = _
                        VB6.Format(Today, GarraRia.HRGlobalVariables.DATE_FORMAT)
                    ' Uses the same HH:MM form as CREATED_TIME, so two amendments in the same
                    ' minute get identical stamps.
                    objUpdate.Fields("AMENDED_TIME").Value = _
                        VB6.Format(TimeOfDay, "HH:MM")
                End If

            End If

            ' "E" overwrites the input variables with the stored values, so the reply reflects the
            ' database rather than the request.
            If strMODE = "E" Then 'Read record from database

                ' VARIATION_ID is not read back, so the reply carries the requested or defaulted
                ' variation rather than the stored one.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CODE_ID"), strCODE_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("Description"), strDESCRIPTION, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("REFERENCE_ID"), strREFERENCE_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("ORIGINAL_POST_REF"), strOLD_PREF, "")
                ' Converts the stored flag back to the same text form that is accepted on input,
                ' so a value read here can be sent straight back for an amendment.
                strADVERT = GarraRia.HRDataFunctions.gfncDBToStringBoolean(GarraRia.HRDataFunctions.gfncGetValue(objUpdate.Fields("RE_ADVERTISEMENT"), ""))
                ' Defaults and validation do not run for "E", so a column blank in the record
                ' comes back blank even if the job has a value for it.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("JOB_ID"), strJOB_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("LOC_ID"), strLOC_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("DEPT_ID"), strDEPT_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("ADMIN_ID"), strADMIN_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("RECRUIT_ID"), strRECRUIT_ID, "")
                ' Dates read from the record come back as day/month/year text, e.g. 03/11/2024.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("APPDATE"), strAPPDATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("FILL_DATE"), strFILL_DATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("INT_DATE"), strINT_DATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CLOSING_DATE"), strCLOSING_DATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("APPOINT_DATE"), strAPPOINT_DATE, "dd/MM/yyyy")
                ' Code columns are read with an empty format and are not re-trimmed or
                ' upper-cased, so they return as gsubGetValue gives them.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("GRADE_ID"), strGRADE_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CURRENT_ID"), strCURRENT_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("ADVERTISEMENT_METHOD"), strADVERTISEMENT_METHOD, "")
                ' Returned with a thousands separator and five decimals, e.g. 37.5 becomes
                ' "37.50000" and 1234.5 becomes "1,234.50000".
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("HOURS"), strHOURS, "#,##0.00000")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("SOC_ID"), strSOC_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("JOB_GROUP_ID"), strJOB_GROUP_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("emp_type"), strEMP_TYPE, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("EMPLOY_ID"), strEMPLOY_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CON_TYPE_ID"), strCON_TYPE_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("DATE_ADV"), strDATE_ADV, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("NOTE_ID"), strNOTE_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("PAY_CAT_ID"), strPAY_CAT_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("POST_REF_ID"), strPOST_REF_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CON_START_DATE"), strCON_START_DATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CON_END_DATE"), strCON_END_DATE, "dd/MM/yyyy")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("SCALE_POINT"), strSCALE_POINT, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("WTE_ID"), strWTE_ID, "")
                ' Uses the same five-decimal format as HOURS, so 52 becomes "52.00000".
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("WEEKS_PER_YEAR"), strWEEKS_PER_YEAR, "#,##0.00000")
                ' WTE_FACTOR gets no format, unlike HOURS and WEEKS_PER_YEAR.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("WTE_FACTOR"), strWTE_FACTOR, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("ANALYSIS_ID"), strANALYSIS_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("INTERVIEW_ID"), strINTERVIEW_ID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("INTLOC_ID"), strINTLOC_ID, "")
                ' The salary range and notice values are read with no format, so no thousands
                ' separator or decimals are added.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("SAL_MIN"), strSalMin, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("SAL_MAX"), strSalMax, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("NOTICE_TYPE"), strNoticeType, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("NOTICE_PERIOD"), strNoticePeriod, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("HOL_GRD_ID"), strHolidayGrade, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("MAN_ID"), strManager, "")
                ' Unlike the other dates, START_DATE, POSTED_DATE and APPLIC_DATE are read with an
                ' empty format, so they are not forced into dd/MM/yyyy.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("START_DATE"), strStartDate, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("TERMS_ID"), strTermsID, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("USE_DEF_TERMS"), strUseDefTerms, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("POSTED_DATE"), strPostedDate, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("APPLIC_DATE"), strApplicDate, "")
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("CRB_APP_TYPE_ID"), strCRBAppTypeID, "")
                ' The last column read. Every key the reply rebuild adds except VARIATION_ID has
                ' been refreshed from the record by this point.
                GarraRia.HRDataFunctions.gsubGetValue(objUpdate.Fields("NO_OF_CANDIDATES"), strNumberOfCandidates, "")

            Else 'Update record on database


                'Update Primary Entity (if necessary)
                Call GarraRia.HRClassFunctions.gsubUpdatePrimaryEntity(strFILE, strMODE, objUpdate)

            End If
        Else
            ' Entity preparation failed. Nothing was read or written, but the reply below is still
            ' rebuilt from the input.
            Transaction = False
        End If

        'Blank the strData
        If strMODE <> "D" Then
            ' Clearing the string drops MODE, ERRORS and ERROR from the reply. Only the keys added
            ' below are returned.
            strData = ""
            ' After an insert or amendment the reply holds the normalised and defaulted values.
            ' For example, a request with only JOB_ID and CODE_ID gets back DEPT_ID, LOC_ID,
            ' GRADE_ID and DESCRIPTION taken from PNLJOB.
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "VARIATION_ID", strVARIATION_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CODE_ID", strCODE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "DESCRIPTION", strDESCRIPTION)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "REFERENCE_ID", strREFERENCE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ORIGINAL_POST_REF", strOLD_PREF)
            ' Echoes the flag in text form: the normalised input after a write, or the converted
            ' stored value after a read.
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "RE_ADVERTISEMENT", strADVERT)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "JOB_ID", strJOB_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "LOC_ID", strLOC_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "DEPT_ID", strDEPT_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "GRADE_ID", strGRADE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CURRENT_ID", strCURRENT_ID)
            ' The key order in the reply follows neither the request nor the column write order;
            ' NOTE_ID, for instance, comes after CURRENT_ID here.
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "NOTE_ID", strNOTE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ADMIN_ID", strADMIN_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "RECRUIT_ID", strRECRUIT_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ADVERTISEMENT_METHOD", strADVERTISEMENT_METHOD)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "APPDATE", strAPPDATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "INT_DATE", strINT_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "FILL_DATE", strFILL_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "APPOINT_DATE", strAPPOINT_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CLOSING_DATE", strCLOSING_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "HOURS", strHOURS)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "SOC_ID", strSOC_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "JOB_GROUP_ID", strJOB_GROUP_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "DATE_ADV", strDATE_ADV)
            ' Echoed under EMP_TYPE, although the column is addressed as emp_type on both the
            ' write and the read.
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "EMP_TYPE", strEMP_TYPE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "EMPLOY_ID", strEMPLOY_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CON_TYPE_ID", strCON_TYPE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "PAY_CAT_ID", strPAY_CAT_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "POST_REF_ID", strPOST_REF_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CON_START_DATE", strCON_START_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CON_END_DATE", strCON_END_DATE)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "SCALE_POINT", strSCALE_POINT)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "WTE_ID", strWTE_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "WEEKS_PER_YEAR", strWEEKS_PER_YEAR)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "WTE_FACTOR", strWTE_FACTOR)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "ANALYSIS_ID", strANALYSIS_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "INTERVIEW_ID", strINTERVIEW_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "INTLOC_ID", strINTLOC_ID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "SAL_MIN", strSalMin)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "SAL_MAX", strSalMax)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "NOTICE_TYPE", strNoticeType)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "NOTICE_PERIOD", strNoticePeriod)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "HOL_GRD_ID", strHolidayGrade)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "MAN_ID", strManager)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "START_DATE", strStartDate)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "TERMS_ID", strTermsID)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "USE_DEF_TERMS", strUseDefTerms)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "POSTED_DATE", strPostedDate)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "APPLIC_DATE", strApplicDate)
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "CRB_APP_TYPE_ID", strCRBAppTypeID)
            ' The last key. Nothing is added after it, so the reply carries no MODE or ERROR.
            Call GarraRia.HRGlobalFunctions.gsubAddArgument(strData, "NO_OF_CANDIDATES", strNumberOfCandidates)
        End If

        'Close Recordset and return value.
        GarraRia.HRDataFunctions.gsubCloseRecordSet(objUpdate)

' Reached from the validation-failure exit and through HandleError. Both skip the reply rebuild
' and the recordset close above.
ExitProc:
        ' The single way out of the function. Transaction already holds its final value on every
        ' path that arrives here.
        Exit Function

' Only a failed connection jumps here. strData is then left exactly as the caller sent it.
HandleError:
        ' This function has no On Error statement, so an exception from any call propagates to the
        ' caller instead of arriving here.
        Transaction = False
        ' Leaves through the shared exit with Transaction False.
        GoTo ExitProc

    End Function
End Class
