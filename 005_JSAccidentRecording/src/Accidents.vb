' Records accidents and their witnesses by moving values between a keyed argument string and
' database rows. Transaction works on the PNLEMPACD accident row and Witness on the PNLEMPACW
' witness row. Each one reads its arguments from strData and opens the row through
' gfncPrepEmployeeEntity. It then copies arguments into fields, reads fields and linked addresses
' back for mode "E", or saves or deletes. On the way out both rebuild strData from their
' variables, so the same ByRef string carries the request in and the result back. Person details
' come from the employee master, a QLS student source or the ADDRESS class, chosen by WHO_ID and
' the ACCRECSTU parameter.
Imports GarraRia

''' <summary>
''' Implements IUpdateObject, so callers reach the accident row through Transaction. Witness is a
''' separate public entry point with the same strData-in, strData-out contract, and the private
''' helpers support both.
''' </summary>
Public Class Accidents
    Implements IUpdateObject

    ''' <summary>
    ''' Returns True unless the connection fails, the demo record limit is hit, or
    ''' gfncPrepEmployeeEntity refuses the row. In every mode except "D", strData is replaced by the
    ''' values the method ends with. For mode "E" those values are read back from the row and its
    ''' linked addresses. For the other modes they are the parsed input after any address keys were
    ''' assigned.
    ''' </summary>
    Public Function Transaction(ByRef strData As String) As Boolean Implements IUpdateObject.Transaction

        ' Opened by gfncPrepEmployeeEntity and closed at Transaction_exit. The demo-limit exit
        ' jumps past that close, but it happens before gfncPrepEmployeeEntity has run.
        Dim objaccidents_RecordSet As New ADODB.Recordset
        Dim strCommand As String
        Dim strEntity As String
        ' Late-bound object reused for both the "ADDRESS" and "PNLEMPMST" classes through
        ' gfncOpenClass. Some paths set it to Nothing before it is opened again as the other
        ' class.
        Dim oAddress As Object = Nothing

        'String variables arising from function parameters
        Dim strMode As String
        Dim strErrors As String
        Dim strVariationId As String
        Dim strEmpId As String
        Dim strNoteId As String
        Dim strSeqId As String
        Dim strWhoId As String
        Dim strStudentId As String
        Dim strAddId As String
        Dim strReferenceId As String
        Dim strIncDate As String
        Dim strIncTime As String
        Dim strProcessId As String
        Dim strIncTypeId As String
        Dim strLocId As String
        Dim strDeptId As String
        Dim strSubstanceId As String
        Dim strInjuryId As String
        Dim strCauseId As String
        Dim strContCauseId As String
        Dim strEanTeleDate As String
        Dim strEanTeleTime As String
        Dim strF2508Sent As String
        Dim strSeverityId As String
        Dim strReportedBy As String
        Dim strReportedDate As String
        Dim strReportedEmpId As String
        Dim strHospReferredYN As String
        Dim strHospReferredDate As String
        Dim strHospAttYN As String
        Dim strHospAttDate As String
        Dim strHospTreatedYN As String
        Dim strHospTreateddDate As String
        Dim strAbsentYN As String
        Dim strAbsentDays As String
        Dim strReturnToWork As String
        Dim strInsClaimId As String
        Dim strReviewDate As String
        Dim strNote As String
        Dim strAccName As String
        Dim strAccAccId As String
        Dim strVisitorId As String
        Dim strVisitorText As String
        Dim strIncCatId As String
        Dim strBodyParts As String

        'Reporter variables
        Dim strRepAddId As String = ""
        ' Reporter address fields are written through ADDRESS only when REPORTED_EMP_ID is empty
        ' and REPORTED_BY is not. In mode "E" they are refilled from the employee master or from
        ' the address that REPORTED_BY points to.
        Dim strRepAdd1 As String
        Dim strRepAdd2 As String
        Dim strRepAdd3 As String
        Dim strRepAdd4 As String
        Dim strRepAdd5 As String
        Dim strRepPostCode As String
        Dim strRepTelNo As String
        Dim strRepAltTelNo As String
        Dim strRepEmail As String

        'Personal data variables
        Dim strPdName As String
        ' Details of the injured person. On input they are passed to ADDRESS. In mode "E" they are
        ' overwritten from the employee master, the QLS student tables or ADDRESS, depending on
        ' WHO_ID.
        Dim strPdAdd1 As String
        Dim strPdAdd2 As String
        Dim strPdAdd3 As String
        Dim strPdAdd4 As String
        Dim strPdAdd5 As String
        Dim strPdPostCode As String
        Dim strPdPhoneHome As String
        Dim strPdPhoneOffice As String
        Dim strPdDateBirth As String
        Dim strPdEmail As String

        ' Holds the demo-limit message. It is passed by reference to gfncPrepEmployeeEntity, so
        ' that call can also leave text in it.
        Dim strError As String = ""

        ' strAltAddId and strDisDoctorAddId are address keys stored in ALT_ADD_ID and
        ' DIS_DOC_ADD_ID. Their name and address lines are not columns of this row; they travel
        ' only through ADDRESS and strData.
        Dim strEmpType As String
        Dim strAltAddId As String
        Dim strAltbusadd1 As String
        Dim strAltbusadd2 As String
        Dim strAltbusadd3 As String
        Dim strAltbusadd4 As String
        Dim strAltbusadd5 As String
        Dim strAltbusPostCode As String
        Dim strAltBusType As String
        Dim strSexId As String
        Dim strDisId As String
        Dim strDisDateDiagnosed As String
        Dim strDisDoctorAddId As String
        Dim strDocName As String
        Dim strDocAdd1 As String
        Dim strDocAdd2 As String
        Dim strDocAdd3 As String
        Dim strDocAdd4 As String
        Dim strDocAdd5 As String
        Dim strDocPostCode As String
        Dim strDisNoteId As String

        ' True when the ACCRECSTU parameter starts with Y. For WHO_ID "S" this makes the student
        ' ID the address key, and address details are then read from the QLS stmadres table
        ' instead of ADDRESS.
        Dim blnAllowQLSAddresses As Boolean
        Dim strParameter As String

        ' Starts as success; each failure path below sets it to False before leaving.
        Transaction = True
        ' Entity name passed to gfncPrepEmployeeEntity and gsubUpdatePrimaryEntity, and also used
        ' to look up the existing ADD_ID by SEQ_ID.
        strEntity = "PNLEMPACD"

        ' On a failed connection nothing is parsed and strData is returned unchanged, with False.
        If Not gfncConnection(strData) Then
            Transaction = False
            Return Transaction
        End If

        blnAllowQLSAddresses = False
        ' Only the first character counts, after trimming and upper-casing. A value of " yes"
        ' becomes "YES", then "Y", and enables QLS addresses. "N" or an empty parameter leaves the
        ' flag False.
        strParameter = gGetParameter("", "PNL", "ACCRECSTU", "", "")
        strParameter = UCase(Trim(strParameter))
        If Len(strParameter) > 0 Then
            strParameter = Mid(strParameter, 1, 1)
            If strParameter = "Y" Then
                blnAllowQLSAddresses = True
            End If
        End If

        ' MODE and ERRORS are fully trimmed and upper-cased, so " a " becomes "A". Most keys and
        ' codes below are only right-trimmed and upper-cased, which keeps leading spaces.
        strMode = UCase$(Trim$(gfncGetArgument(strData, "MODE")))
        strErrors = UCase$(Trim$(gfncGetArgument(strData, "ERRORS")))
        strVariationId = UCase$(RTrim$(gfncGetArgument(strData, "VARIATION_ID")))
        strSeqId = UCase$(RTrim$(gfncGetArgument(strData, "SEQ_ID")))
        strWhoId = UCase$(RTrim$(gfncGetArgument(strData, "WHO_ID")))
        strEmpId = UCase$(RTrim$(gfncGetArgument(strData, "EMP_ID")))
        strStudentId = UCase$(RTrim$(gfncGetArgument(strData, "STUDENT_ID")))
        strAddId = UCase$(RTrim$(gfncGetArgument(strData, "ADD_ID")))
        ' REFERENCE_ID, times, YN flags, day counts and REPORTED_BY keep the caller's letter case.
        ' Codes and dates are upper-cased.
        strReferenceId = RTrim$(gfncGetArgument(strData, "REFERENCE_ID"))
        strIncDate = UCase$(RTrim$(gfncGetArgument(strData, "INC_DATE")))
        strIncTime = RTrim$(gfncGetArgument(strData, "INC_TIME"))
        strProcessId = UCase$(RTrim$(gfncGetArgument(strData, "PROCESS_ID")))
        strIncTypeId = UCase$(RTrim$(gfncGetArgument(strData, "INC_TYPE_ID")))
        strLocId = UCase$(RTrim$(gfncGetArgument(strData, "LOC_ID")))
        strDeptId = UCase$(RTrim$(gfncGetArgument(strData, "DEPT_ID")))
        strSubstanceId = UCase$(RTrim$(gfncGetArgument(strData, "SUBSTANCE_ID")))
        strInjuryId = UCase$(RTrim$(gfncGetArgument(strData, "INJURY_ID")))
        strCauseId = UCase$(RTrim$(gfncGetArgument(strData, "CAUSE_ID")))
        strContCauseId = UCase$(RTrim$(gfncGetArgument(strData, "CONT_CAUSE_ID")))
        strEanTeleDate = UCase$(RTrim$(gfncGetArgument(strData, "EAN_TELE_DATE")))
        strEanTeleTime = RTrim$(gfncGetArgument(strData, "EAN_TELE_TIME"))
        strF2508Sent = RTrim$(gfncGetArgument(strData, "F2508_SENT"))
        strSeverityId = UCase$(RTrim$(gfncGetArgument(strData, "SEVERITY_ID")))
        ' REPORTED_BY may be a typed name. It is later replaced by an address key when the
        ' reporter is not an employee, so it is not upper-cased here.
        strReportedBy = RTrim$(gfncGetArgument(strData, "REPORTED_BY"))
        strReportedDate = UCase$(RTrim$(gfncGetArgument(strData, "REPORTED_DATE")))
        strReportedEmpId = UCase$(RTrim$(gfncGetArgument(strData, "REPORTED_EMP_ID")))
        ' Reporter address and contact fields are upper-cased, unlike the personal address fields
        ' read further down, which keep their case.
        strRepAdd1 = UCase$(RTrim$(gfncGetArgument(strData, "REP_ADD_1")))
        strRepAdd2 = UCase$(RTrim$(gfncGetArgument(strData, "REP_ADD_2")))
        strRepAdd3 = UCase$(RTrim$(gfncGetArgument(strData, "REP_ADD_3")))
        strRepAdd4 = UCase$(RTrim$(gfncGetArgument(strData, "REP_ADD_4")))
        strRepAdd5 = UCase$(RTrim$(gfncGetArgument(strData, "REP_ADD_5")))
        strRepPostCode = UCase$(RTrim$(gfncGetArgument(strData, "REP_PCODE")))
        strRepTelNo = UCase$(RTrim$(gfncGetArgument(strData, "REP_TEL_NO")))
        strRepAltTelNo = UCase$(RTrim$(gfncGetArgument(strData, "REP_ALT_TEL_NO")))
        strRepEmail = UCase$(RTrim$(gfncGetArgument(strData, "REP_EMAIL")))
        strHospReferredYN = RTrim$(gfncGetArgument(strData, "HOSP_REFERRED_YN"))
        strHospReferredDate = UCase$(RTrim$(gfncGetArgument(strData, "HOSP_REFERRED_DATE")))
        strHospAttYN = RTrim$(gfncGetArgument(strData, "HOSP_ATT_YN"))
        strHospAttDate = UCase$(RTrim$(gfncGetArgument(strData, "HOSP_ATT_DATE")))
        strHospTreatedYN = RTrim$(gfncGetArgument(strData, "HOSP_TREATED_YN"))
        strHospTreateddDate = UCase$(RTrim$(gfncGetArgument(strData, "HOSP_TREATED_DATE")))
        strAbsentYN = RTrim$(gfncGetArgument(strData, "ABSENT_YN"))
        strAbsentDays = RTrim$(gfncGetArgument(strData, "ABSENT_DAYS"))
        strReturnToWork = RTrim$(gfncGetArgument(strData, "RETURN_TO_WORK"))
        strInsClaimId = UCase$(RTrim$(gfncGetArgument(strData, "INS_CLAIM_ID")))
        strReviewDate = UCase$(RTrim$(gfncGetArgument(strData, "REVIEW_DATE")))
        ' The NOTE_ID argument goes into strNote, while ACC_NOTE_ID is read separately into
        ' strNoteId. Only strNoteId is written to the row on save; both are returned.
        strNote = UCase$(RTrim$(gfncGetArgument(strData, "NOTE_ID")))
        strAccName = RTrim$(gfncGetArgument(strData, "ACC_NAME"))
        strAccAccId = UCase$(RTrim$(gfncGetArgument(strData, "ACC_ACC_ID")))
        strVisitorId = UCase$(RTrim$(gfncGetArgument(strData, "VISITOR_ID")))
        strVisitorText = RTrim$(gfncGetArgument(strData, "VISITOR_TEXT"))
        strIncCatId = UCase$(RTrim$(gfncGetArgument(strData, "INC_CAT_ID")))
        ' Body part codes arrive as one string joined by "-!-", which subCreateBodyParts splits
        ' into one row per code.
        strBodyParts = UCase$(RTrim$(gfncGetArgument(strData, "BODY_PARTS")))

        ' Personal and doctor details are right-trimmed only. They are passed to ADDRESS or stored
        ' exactly as the caller sent them.
        strPdName = RTrim$(gfncGetArgument(strData, "NAME"))
        strPdAdd1 = RTrim$(gfncGetArgument(strData, "ADD_1"))
        strPdAdd2 = RTrim$(gfncGetArgument(strData, "ADD_2"))
        strPdAdd3 = RTrim$(gfncGetArgument(strData, "ADD_3"))
        strPdAdd4 = RTrim$(gfncGetArgument(strData, "ADD_4"))
        strPdAdd5 = RTrim$(gfncGetArgument(strData, "ADD_5"))
        strPdPostCode = RTrim$(gfncGetArgument(strData, "POST_CODE"))
        strPdPhoneHome = RTrim$(gfncGetArgument(strData, "PHONE_HOME"))
        strPdPhoneOffice = RTrim$(gfncGetArgument(strData, "PHONE_OFFICE"))
        strPdDateBirth = RTrim$(gfncGetArgument(strData, "DATE_BIRTH"))
        strPdEmail = RTrim$(gfncGetArgument(strData, "EMAIL"))
        strNoteId = RTrim$(gfncGetArgument(strData, "ACC_NOTE_ID"))
        strEmpType = RTrim$(gfncGetArgument(strData, "EMP_TYPE"))
        strAltAddId = RTrim$(gfncGetArgument(strData, "WORK_ADD_ID"))
        strAltbusadd1 = RTrim$(gfncGetArgument(strData, "WORK_ADD_1"))
        strAltbusadd2 = RTrim$(gfncGetArgument(strData, "WORK_ADD_2"))
        strAltbusadd3 = RTrim$(gfncGetArgument(strData, "WORK_ADD_3"))
        strAltbusadd4 = RTrim$(gfncGetArgument(strData, "WORK_ADD_4"))
        strAltbusadd5 = RTrim$(gfncGetArgument(strData, "WORK_ADD_5"))
        strAltbusPostCode = RTrim$(gfncGetArgument(strData, "WORK_PCODE"))
        strAltBusType = RTrim$(gfncGetArgument(strData, "ALT_BUS_TYPE"))
        strSexId = RTrim$(gfncGetArgument(strData, "SEX_ID"))
        strDisId = RTrim$(gfncGetArgument(strData, "DIS_ID"))
        strDisDateDiagnosed = RTrim$(gfncGetArgument(strData, "DIS_DATE_DIAG"))
        strDisDoctorAddId = RTrim$(gfncGetArgument(strData, "DOC_ADD_ID"))
        strDocName = RTrim$(gfncGetArgument(strData, "DOC_NAME"))
        strDocAdd1 = RTrim$(gfncGetArgument(strData, "DOC_ADD_1"))
        strDocAdd2 = RTrim$(gfncGetArgument(strData, "DOC_ADD_2"))
        strDocAdd3 = RTrim$(gfncGetArgument(strData, "DOC_ADD_3"))
        strDocAdd4 = RTrim$(gfncGetArgument(strData, "DOC_ADD_4"))
        strDocAdd5 = RTrim$(gfncGetArgument(strData, "DOC_ADD_5"))
        strDocPostCode = RTrim$(gfncGetArgument(strData, "DOC_PCODE"))
        strDisNoteId = RTrim$(gfncGetArgument(strData, "DIS_NOTE_ID"))

        ' Runs before any mode test. Every later step uses strVariationId, strEmpId, strSeqId,
        ' strMode and strErrors as they stand after this call.
        Call gsubPrepVariables(strVariationId, strEmpId, strSeqId, strMode, strErrors)
        ' Cleared here so that only the demo-limit check or gfncPrepEmployeeEntity can set a
        ' message from this point on.
        strError = ""

        ' For modes "D" and "A", the ADD_ID stored on the existing row with this SEQ_ID replaces
        ' the one sent in. Updating an address then reuses the existing key.
        If strMode = "D" Or strMode = "A" Then
            strAddId = gfncGetDataItem(strEntity, strSeqId, "ADD_ID", "SEQ_ID")
        End If

        ' The record-count limit applies only to modes "I" and "A", and only when gfncAccRec
        ' returns False.
        If strMode = "I" Or strMode = "A" Then
            If Not (gfncAccRec()) Then
                ' Counts rows for the value returned by VARIATION_ID(), not for strVariationId.
                ' Single quotes are doubled so the literal stays closed; a value of A'B is sent as
                ' 'A''B'.
                strCommand = "SELECT count(VARIATION_ID) as VARIATION_ID FROM PNLEMPACD WHERE VARIATION_ID = " & "'" & Replace(VARIATION_ID(), "'", "''") & "'"
                ' With 4 existing rows the save goes ahead and makes the fifth. With 5 or more,
                ' the limit message is set.
                If gfncGetDataItemFromSQL(strCommand, "", "") >= 5 Then
                    strError = "Demo Release. Maximum of 5 records has been reached!"
                End If
            End If

            ' The ERROR argument is appended even when empty. It only reaches the caller on the
            ' limit exit, because Transaction_exit rebuilds strData from scratch.
            Call gsubAddArgument(strData, "ERROR", strError)

            ' A limit message stops the save only when strVariationId equals VARIATION_ID(), or
            ' when the FULL_VALIDATION argument starts with Y. Otherwise processing continues
            ' despite the message.
            If strError <> "" AndAlso (strVariationId = VARIATION_ID() Or Left(UCase(Trim(gfncGetArgument(strData, "FULL_VALIDATION", "S"))), 1) = "Y") Then
                ' The message is raised through gsubError only when the caller sent ERRORS=Y.
                ' Either way the method returns False.
                If strErrors = "Y" Then
                    Call gsubError(strError, True)
                End If
                Transaction = False
                ' Jumps past closing the recordset and rebuilding strData. The caller gets back
                ' its own input plus the ERROR argument.
                GoTo Transaction_exit_end
            End If
        End If

        Dim blnProcessPersData As Boolean

        ' Personal data handling in gfncPrepEmployeeEntity is requested only for WHO_ID "E".
        blnProcessPersData = False
        If strWhoId = "E" Then
            blnProcessPersData = True
        End If

        ' Is this the entity we should be making any changes to.
        If Not gfncPrepEmployeeEntity(strEntity, strVariationId, strEmpId, strSeqId, strMode, objaccidents_RecordSet, strError, blnProcessPersData) Then
            Transaction = False
            GoTo Transaction_exit
        End If

        ' Modes "A" and "I" copy every argument into the open row. The write itself happens later
        ' in gsubUpdatePrimaryEntity.
        If strMode = "A" Or strMode = "I" Then
            Call gsubSetValue(objaccidents_RecordSet.Fields("VARIATION_ID"), strVariationId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("SEQ_ID"), strSeqId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("WHO_ID"), strWhoId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("EMP_ID"), strEmpId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("STUDENT_ID"), strStudentId, "")

            ' Where the injured person's address comes from depends on WHO_ID. For "E" it is the
            ' employee's home address. For "S" with QLS enabled it is the student ID. Otherwise it
            ' is whatever the caller typed, saved through ADDRESS.
            If strWhoId = "E" Then

                ' For employees, any typed address is ignored. ADD_ID points at the employee's
                ' HOME_ADD_ID and the name comes from KNOWNAS.
                strAddId = gfncGetDataItem("PNLEMPMST", strEmpId, "HOME_ADD_ID", "EMP_ID")
                strPdName = KNOWNAS(strEmpId)

            ElseIf (strWhoId = "S") And (blnAllowQLSAddresses) Then
                ' The student ID itself is stored as ADD_ID. Mode "E" then uses it to find the
                ' student in stmadres.
                strAddId = strStudentId
            Else
                ' strAddId is either the ADD_ID argument or, for mode "A", the key already on the
                ' row. It is handed to UpdateAddress along with the typed details before being
                ' stored below.
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.UpdateAddress(strAddId, strPdName, strPdAdd1, strPdAdd2, strPdAdd3, strPdAdd4, strPdAdd5, strPdPostCode, "", strPdPhoneOffice, strPdPhoneHome, "", strPdEmail)
                End If
            End If

            ' A reporter who is not an employee but has a name is saved as an address record. The
            ' address key then takes the place of the name.
            If strReportedEmpId = "" And strReportedBy <> "" Then
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.UpdateAddress(strRepAddId, strReportedBy, strRepAdd1, strRepAdd2, strRepAdd3, strRepAdd4, strRepAdd5, strRepPostCode, "", strRepAltTelNo, strRepTelNo, "", strRepEmail)
                    ' REPORTED_BY ends up holding strRepAddId after UpdateAddress has run. Mode
                    ' "E" treats REPORTED_BY as an address key and turns it back into a name.
                    strReportedBy = strRepAddId
                    strReportedEmpId = ""
                End If
            End If

            ' Date of birth comes from the input whatever WHO_ID is. For employees, mode "E"
            ' reports it from the employee master instead of from this column.
            Call gsubSetValue(objaccidents_RecordSet.Fields("DATE_BIRTH"), strPdDateBirth, "")

            Call gsubSetValue(objaccidents_RecordSet.Fields("ADD_ID"), strAddId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("REFERENCE_ID"), strReferenceId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INC_DATE"), strIncDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INC_TIME"), strIncTime, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("PROCESS_ID"), strProcessId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INC_TYPE_ID"), strIncTypeId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("LOC_ID"), strLocId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("DEPT_ID"), strDeptId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("SUBSTANCE_ID"), strSubstanceId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INJURY_ID"), strInjuryId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("CAUSE_ID"), strCauseId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("CONT_CAUSE_ID"), strContCauseId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("EAN_TELE_DATE"), strEanTeleDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("EAN_TELE_TIME"), strEanTeleTime, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("F2508_SENT"), strF2508Sent, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("SEVERITY_ID"), strSeverityId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("REPORTED_BY"), strReportedBy, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("REPORTED_DATE"), strReportedDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("REPORTED_EMP_ID"), strReportedEmpId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_REFERRED_YN"), strHospReferredYN, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_REFERRED_DATE"), strHospReferredDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_ATT_YN"), strHospAttYN, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_ATT_DATE"), strHospAttDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_TREATED_YN"), strHospTreatedYN, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("HOSP_TREATED_DATE"), strHospTreateddDate, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ABSENT_YN"), strAbsentYN, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ABSENT_DAYS"), strAbsentDays, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("RETURN_TO_WORK"), strReturnToWork, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INS_CLAIM_ID"), strInsClaimId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("REVIEW_DATE"), strReviewDate, "")
            ' ACC_NAME is filled from strPdName, not from the ACC_NAME argument. For employees
            ' that means the KNOWNAS value set above.
            Call gsubSetValue(objaccidents_RecordSet.Fields("ACC_NAME"), strPdName, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ACC_ACC_ID"), strAccAccId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("VISITOR_ID"), strVisitorId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("VISITOR_TEXT"), strVisitorText, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("INC_CAT_ID"), strIncCatId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ACC_NOTE_ID"), strNoteId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("emp_type"), strEmpType, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ALT_BUS_TYPE"), strAltBusType, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("SEX_ID"), strSexId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("DIS_ID"), strDisId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("DIS_DATE_DIAG"), strDisDateDiagnosed, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("DIS_NOTE_ID"), strDisNoteId, "")

            ' The work address is saved through ADDRESS under strAltAddId with no name or phone
            ' details.
            If gfncOpenClass("ADDRESS", oAddress) Then
                oAddress.UpdateAddress(strAltAddId, "", strAltbusadd1, strAltbusadd2, strAltbusadd3, strAltbusadd4, strAltbusadd5, strAltbusPostCode, "", "", "", "", "")
            End If

            ' The doctor's name and address are saved under strDisDoctorAddId in the same way.
            If gfncOpenClass("ADDRESS", oAddress) Then
                oAddress.UpdateAddress(strDisDoctorAddId, strDocName, strDocAdd1, strDocAdd2, strDocAdd3, strDocAdd4, strDocAdd5, strDocPostCode, "", "", "", "", "")
            End If

            ' These keys are stored after both UpdateAddress calls. Whatever those calls leave in
            ' the variables is what reaches the row.
            Call gsubSetValue(objaccidents_RecordSet.Fields("DIS_DOC_ADD_ID"), strDisDoctorAddId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ALT_ADD_ID"), strAltAddId, "")
        End If

        ' Mode "E" only reads: row fields, then linked person, reporter, work and doctor
        ' addresses, are copied into the variables returned in strData. Nothing is saved in this
        ' mode.
        If strMode = "E" Then
            With objaccidents_RecordSet
                ' The third argument of gsubGetValue is a format. Date fields use "dd/MM/yyyy",
                ' time fields "HH:MM", and plain fields "".
                gsubGetValue(.Fields("VARIATION_ID"), strVariationId, "")
                gsubGetValue(.Fields("SEQ_ID"), strSeqId, "S")
                gsubGetValue(.Fields("WHO_ID"), strWhoId, "")
                gsubGetValue(.Fields("EMP_ID"), strEmpId, "")
                gsubGetValue(.Fields("STUDENT_ID"), strStudentId, "")
                gsubGetValue(.Fields("ADD_ID"), strAddId, "S")
                gsubGetValue(.Fields("REFERENCE_ID"), strReferenceId, "")
                gsubGetValue(.Fields("INC_DATE"), strIncDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("INC_TIME"), strIncTime, "HH:MM")
                gsubGetValue(.Fields("PROCESS_ID"), strProcessId, "")
                gsubGetValue(.Fields("INC_TYPE_ID"), strIncTypeId, "")
                gsubGetValue(.Fields("LOC_ID"), strLocId, "")
                gsubGetValue(.Fields("DEPT_ID"), strDeptId, "")
                gsubGetValue(.Fields("SUBSTANCE_ID"), strSubstanceId, "")
                gsubGetValue(.Fields("INJURY_ID"), strInjuryId, "")
                gsubGetValue(.Fields("CAUSE_ID"), strCauseId, "")
                gsubGetValue(.Fields("CONT_CAUSE_ID"), strContCauseId, "")
                gsubGetValue(.Fields("EAN_TELE_DATE"), strEanTeleDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("EAN_TELE_TIME"), strEanTeleTime, "HH:MM")
                gsubGetValue(.Fields("F2508_SENT"), strF2508Sent, "")
                gsubGetValue(.Fields("SEVERITY_ID"), strSeverityId, "")
                gsubGetValue(.Fields("REPORTED_BY"), strReportedBy, "")
                gsubGetValue(.Fields("REPORTED_DATE"), strReportedDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("REPORTED_EMP_ID"), strReportedEmpId, "")
                gsubGetValue(.Fields("HOSP_REFERRED_YN"), strHospReferredYN, "")
                gsubGetValue(.Fields("HOSP_REFERRED_DATE"), strHospReferredDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("HOSP_ATT_YN"), strHospAttYN, "")
                gsubGetValue(.Fields("HOSP_ATT_DATE"), strHospAttDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("HOSP_TREATED_YN"), strHospTreatedYN, "")
                gsubGetValue(.Fields("HOSP_TREATED_DATE"), strHospTreateddDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("ABSENT_YN"), strAbsentYN, "")
                gsubGetValue(.Fields("ABSENT_DAYS"), strAbsentDays, "")
                gsubGetValue(.Fields("RETURN_TO_WORK"), strReturnToWork, "")
                gsubGetValue(.Fields("INS_CLAIM_ID"), strInsClaimId, "")
                gsubGetValue(.Fields("REVIEW_DATE"), strReviewDate, "dd/MM/yyyy")
                gsubGetValue(.Fields("NOTE_ID"), strNote, "")
                ' Filled from the row, but the NAME returned to the caller comes from strPdName,
                ' which the person lookups below supply.
                gsubGetValue(.Fields("ACC_NAME"), strAccName, "")
                gsubGetValue(.Fields("ACC_ACC_ID"), strAccAccId, "")
                gsubGetValue(.Fields("VISITOR_ID"), strVisitorId, "")
                gsubGetValue(.Fields("VISITOR_TEXT"), strVisitorText, "")
                gsubGetValue(.Fields("INC_CAT_ID"), strIncCatId, "")

                ' For employees, the name, home address, phones and date of birth come from the
                ' employee master rather than from this row.
                If strWhoId = "E" Then
                    If gfncOpenClass("PNLEMPMST", oAddress) Then
                        strPdName = oAddress.GetDataItem(strEmpId, "KNOWNAS")
                        strPdAdd1 = oAddress.GetDataItem(strEmpId, "HOME_ADD_1")
                        strPdAdd2 = oAddress.GetDataItem(strEmpId, "HOME_ADD_2")
                        strPdAdd3 = oAddress.GetDataItem(strEmpId, "HOME_ADD_3")
                        strPdAdd4 = oAddress.GetDataItem(strEmpId, "HOME_ADD_4")
                        strPdAdd5 = oAddress.GetDataItem(strEmpId, "HOME_ADD_5")
                        strPdPostCode = oAddress.GetDataItem(strEmpId, "HOME_POST_CODE")
                        strPdPhoneHome = oAddress.GetDataItem(strEmpId, "HOME_PHONE_HOME")
                        strPdPhoneOffice = oAddress.GetDataItem(strEmpId, "HOME_PHONE_OFFICE")
                        strPdDateBirth = oAddress.GetDataItem(strEmpId, "DATE_BIRTH", "dd/MM/yyyy")
                        ' Email is read through gfncGetDataItem on PNLEMPMST instead of the opened
                        ' object's GetDataItem.
                        strPdEmail = gfncGetDataItem("PNLEMPMST", strEmpId, "EMAIL_ADD", "")
                        ' Released so later gfncOpenClass calls can reopen the variable as
                        ' "ADDRESS".
                        oAddress = Nothing
                    End If
                Else
                    ' For anyone other than an employee, date of birth comes from the accident
                    ' row.
                    gsubGetValue(.Fields("DATE_BIRTH"), strPdDateBirth, "dd/MM/yyyy")
                End If

                ' For students with QLS enabled, name, address, home phone and birth date come
                ' from the QLS stmadres and stmbiogr tables.
                If strWhoId = "S" And blnAllowQLSAddresses Then
                    Dim rsGetQLS As New ADODB.Recordset
                    ' An empty student ID skips the QLS lookups, and the personal fields keep
                    ' their parsed values.
                    If strStudentId <> "" Then
                        strCommand = "SELECT add_1,add_2,add_3,add_4,post_code,tele_no FROM stmadres WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                        If gfncEnquiryRecordSet(strCommand, rsGetQLS, "QLS") Then
                            ' Builds the name as forename, space, surname, using + for SQLOLEDB
                            ' and || for other database types.
                            If DATABASE_TYPE("") = "SQLOLEDB" Then
                                strCommand = "SELECT forename + ' ' + surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                            Else
                                strCommand = "SELECT forename || ' ' || surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                            End If
                            strPdName = gfncGetDataItemFromSQL(strCommand, "QLS", "")
                            strPdAdd1 = gfncGetValue(rsGetQLS.Fields("add_1"), "")
                            strPdAdd2 = gfncGetValue(rsGetQLS.Fields("add_2"), "")
                            strPdAdd3 = gfncGetValue(rsGetQLS.Fields("add_3"), "")
                            strPdAdd4 = gfncGetValue(rsGetQLS.Fields("add_4"), "")
                            strPdAdd5 = ""
                            strPdPostCode = gfncGetValue(rsGetQLS.Fields("post_code"), "")
                            strPdPhoneHome = gfncGetValue(rsGetQLS.Fields("tele_no"), "")
                            strPdPhoneOffice = ""
                            strPdEmail = ""
                            strCommand = "SELECT birth_dt FROM stmbiogr WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                            ' Birth date is formatted with the same "dd/MM/yyyy" pattern as the
                            ' row's dates.
                            strPdDateBirth = gfncGetDataItemFromSQL(strCommand, "QLS", "dd/MM/yyyy")
                            gsubCloseRecordSet(rsGetQLS)
                        End If
                    End If
                End If

                ' An employee reporter's name and contact details are looked up from the employee
                ' master under REPORTED_EMP_ID.
                If strReportedEmpId <> "" Then
                    Dim oEmployee As Object = Nothing
                    If gfncOpenClass("PNLEMPMST", oEmployee) Then
                        strReportedBy = oEmployee.GetDataItem(strReportedEmpId, "KNOWNAS")
                        strRepAdd1 = oEmployee.GetDataItem(strReportedEmpId, "HOME_ADD_1")
                        strRepAdd2 = oEmployee.GetDataItem(strReportedEmpId, "HOME_ADD_2")
                        strRepAdd3 = oEmployee.GetDataItem(strReportedEmpId, "HOME_ADD_3")
                        strRepAdd4 = oEmployee.GetDataItem(strReportedEmpId, "HOME_ADD_4")
                        strRepAdd5 = oEmployee.GetDataItem(strReportedEmpId, "HOME_ADD_5")
                        strRepPostCode = oEmployee.GetDataItem(strReportedEmpId, "HOME_POST_CODE")
                        strRepTelNo = oEmployee.GetDataItem(strReportedEmpId, "HOME_PHONE_HOME")
                        strRepAltTelNo = oEmployee.GetDataItem(strReportedEmpId, "HOME_PHONE_OFFICE")
                        strRepEmail = gfncGetDataItem("PNLEMPMST", strReportedEmpId, "EMAIL_ADD", "")
                    End If
                    oEmployee = Nothing
                ElseIf strReportedBy <> "" Then
                    If gfncOpenClass("ADDRESS", oAddress) Then
                        strRepAddId = strReportedBy
                        oAddress.GetAddress(strRepAddId, strReportedBy, strRepAdd1, strRepAdd2, strRepAdd3, strRepAdd4, strRepAdd5, strRepPostCode, "", strRepAltTelNo, strRepTelNo, "", strRepEmail)
                    End If
                    oAddress = Nothing
                End If

                ' A second student read. When fncQLS finds STMBIOGR data and QLS is enabled,
                ' address lines and home phone are read again from stmadres.
                If strWhoId = "S" Then
                    If fncQLS() And blnAllowQLSAddresses Then
                        Dim rsStudentAddress As New ADODB.Recordset
                        strCommand = "SELECT add_1, add_2, add_3, add_4, post_code, tele_no FROM stmadres WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                        If gfncEnquiryRecordSet(strCommand, rsStudentAddress, "QLS") Then
                            gsubGetValue(rsStudentAddress.Fields("add_1"), strPdAdd1, "")
                            gsubGetValue(rsStudentAddress.Fields("add_2"), strPdAdd2, "")
                            gsubGetValue(rsStudentAddress.Fields("add_3"), strPdAdd3, "")
                            gsubGetValue(rsStudentAddress.Fields("add_4"), strPdAdd4, "")
                            gsubGetValue(rsStudentAddress.Fields("post_code"), strPdPostCode, "")
                            gsubGetValue(rsStudentAddress.Fields("tele_no"), strPdPhoneHome, "")
                            gsubCloseRecordSet(rsStudentAddress)
                        End If
                    Else
                        ' Without QLS, the student's details come from ADDRESS under the ADD_ID
                        ' stored on the row.
                        If gfncOpenClass("ADDRESS", oAddress) Then
                            oAddress.GetAddress(strAddId, strPdName, strPdAdd1, strPdAdd2, strPdAdd3, strPdAdd4, strPdAdd5, strPdPostCode, "", strPdPhoneOffice, strPdPhoneHome, "", strPdEmail)
                        End If
                        oAddress = Nothing
                    End If
                End If

                ' Visitors always take their details from ADDRESS, using the row's ADD_ID.
                If strWhoId = "V" Then
                    If gfncOpenClass("ADDRESS", oAddress) Then
                        oAddress.GetAddress(strAddId, strPdName, strPdAdd1, strPdAdd2, strPdAdd3, strPdAdd4, strPdAdd5, strPdPostCode, "", strPdPhoneOffice, strPdPhoneHome, "", strPdEmail)
                    End If
                    oAddress = Nothing
                End If

                ' These fields are read after the person and reporter lookups. Their order
                ' relative to those steps does not change the values.
                gsubGetValue(.Fields("ACC_NOTE_ID"), strNoteId, "")
                gsubGetValue(.Fields("emp_type"), strEmpType, "")
                gsubGetValue(.Fields("ALT_BUS_TYPE"), strAltBusType, "")
                gsubGetValue(.Fields("SEX_ID"), strSexId, "")
                gsubGetValue(.Fields("DIS_ID"), strDisId, "")
                gsubGetValue(.Fields("DIS_DATE_DIAG"), strDisDateDiagnosed, "dd/MM/yyyy")
                gsubGetValue(.Fields("DIS_NOTE_ID"), strDisNoteId, "")

                ' The two address keys must be read before the GetAddress calls below, because
                ' those calls look them up.
                gsubGetValue(.Fields("DIS_DOC_ADD_ID"), strDisDoctorAddId, "S")
                gsubGetValue(.Fields("ALT_ADD_ID"), strAltAddId, "S")

                ' Fills the work address lines from ADDRESS. The name argument is a blank literal.
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.GetAddress(strAltAddId, "", strAltbusadd1, strAltbusadd2, strAltbusadd3, strAltbusadd4, strAltbusadd5, strAltbusPostCode, "", "", "", "", "")
                End If

                ' Fills the doctor's name and address from ADDRESS.
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.GetAddress(strDisDoctorAddId, strDocName, strDocAdd1, strDocAdd2, strDocAdd3, strDocAdd4, strDocAdd5, strDocPostCode, "", "", "", "", "")
                End If
            End With
        Else
            ' Every mode other than "E" hands the row to gsubUpdatePrimaryEntity together with the
            ' mode.
            Call gsubUpdatePrimaryEntity(strEntity, strMode, objaccidents_RecordSet)
            'delete sub accident body part
            If strMode = "D" Then
                ' Deleting an accident also clears its child rows in PNLEMPABP, PNLEMPACT,
                ' PNLEMPAAT and PNLEMPACW. Those rows are linked through acc_seq_id equal to this
                ' SEQ_ID.
                strCommand = ("DELETE FROM PNLEMPABP WHERE acc_seq_id = " & "'" & Replace(strSeqId, "'", "''") & "'")
                gDataUpdate(strCommand, "")
                strCommand = ("DELETE FROM PNLEMPACT WHERE acc_seq_id = " & "'" & Replace(strSeqId, "'", "''") & "'")
                gDataUpdate(strCommand, "")
                strCommand = ("DELETE FROM PNLEMPAAT WHERE acc_seq_id = " & "'" & Replace(strSeqId, "'", "''") & "'")
                gDataUpdate(strCommand, "")
                strCommand = ("DELETE FROM PNLEMPACW WHERE acc_seq_id = " & "'" & Replace(strSeqId, "'", "''") & "'")
                gDataUpdate(strCommand, "")
            End If

            'insert or Update body part if not empty
            If strBodyParts <> "" Then
                ' "NR" is passed as the EMP_ID for every body part row.
                Call subCreateBodyParts(strBodyParts, strSeqId, "NR")
            End If

        End If

' Reached normally or after gfncPrepEmployeeEntity fails. Both paths close the recordset and
' rebuild strData.
Transaction_exit:

        Call gsubCloseRecordSet(objaccidents_RecordSet)

        ' strData is cleared so the reply holds only the keys added below. For mode "D" the caller
        ' gets an empty string.
        strData = ""

        If strMode <> "D" Then
            Call gsubAddArgument(strData, "VARIATION_ID", strVariationId)
            Call gsubAddArgument(strData, "SEQ_ID", strSeqId)
            Call gsubAddArgument(strData, "WHO_ID", strWhoId)
            Call gsubAddArgument(strData, "EMP_ID", strEmpId)
            Call gsubAddArgument(strData, "STUDENT_ID", strStudentId)
            Call gsubAddArgument(strData, "ADD_ID", strAddId)
            Call gsubAddArgument(strData, "REFERENCE_ID", strReferenceId)
            Call gsubAddArgument(strData, "INC_DATE", strIncDate)
            Call gsubAddArgument(strData, "INC_TIME", strIncTime)
            Call gsubAddArgument(strData, "PROCESS_ID", strProcessId)
            Call gsubAddArgument(strData, "INC_TYPE_ID", strIncTypeId)
            Call gsubAddArgument(strData, "LOC_ID", strLocId)
            Call gsubAddArgument(strData, "DEPT_ID", strDeptId)
            Call gsubAddArgument(strData, "SUBSTANCE_ID", strSubstanceId)
            Call gsubAddArgument(strData, "INJURY_ID", strInjuryId)
            Call gsubAddArgument(strData, "CAUSE_ID", strCauseId)
            Call gsubAddArgument(strData, "CONT_CAUSE_ID", strContCauseId)
            Call gsubAddArgument(strData, "EAN_TELE_DATE", strEanTeleDate)
            Call gsubAddArgument(strData, "EAN_TELE_TIME", strEanTeleTime)
            Call gsubAddArgument(strData, "F2508_SENT", strF2508Sent)
            Call gsubAddArgument(strData, "SEVERITY_ID", strSeverityId)
            Call gsubAddArgument(strData, "REPORTED_BY", strReportedBy)
            Call gsubAddArgument(strData, "REPORTED_DATE", strReportedDate)
            Call gsubAddArgument(strData, "REPORTED_EMP_ID", strReportedEmpId)
            Call gsubAddArgument(strData, "HOSP_REFERRED_YN", strHospReferredYN)
            Call gsubAddArgument(strData, "HOSP_REFERRED_DATE", strHospReferredDate)
            Call gsubAddArgument(strData, "HOSP_ATT_YN", strHospAttYN)
            Call gsubAddArgument(strData, "HOSP_ATT_DATE", strHospAttDate)
            Call gsubAddArgument(strData, "HOSP_TREATED_YN", strHospTreatedYN)
            Call gsubAddArgument(strData, "HOSP_TREATED_DATE", strHospTreateddDate)
            Call gsubAddArgument(strData, "ABSENT_YN", strAbsentYN)
            Call gsubAddArgument(strData, "ABSENT_DAYS", strAbsentDays)
            Call gsubAddArgument(strData, "RETURN_TO_WORK", strReturnToWork)
            Call gsubAddArgument(strData, "INS_CLAIM_ID", strInsClaimId)
            Call gsubAddArgument(strData, "REVIEW_DATE", strReviewDate)
            Call gsubAddArgument(strData, "NOTE_ID", strNote)
            Call gsubAddArgument(strData, "VISITOR_ID", strVisitorId)
            Call gsubAddArgument(strData, "VISITOR_TEXT", strVisitorText)
            Call gsubAddArgument(strData, "INC_CAT_ID", strIncCatId)

            ' Reporter details are returned as they stand after mode "E" lookups. For other modes
            ' they are the parsed input.
            Call gsubAddArgument(strData, "REP_ADD_1", strRepAdd1)
            Call gsubAddArgument(strData, "REP_ADD_2", strRepAdd2)
            Call gsubAddArgument(strData, "REP_ADD_3", strRepAdd3)
            Call gsubAddArgument(strData, "REP_ADD_4", strRepAdd4)
            Call gsubAddArgument(strData, "REP_ADD_5", strRepAdd5)
            Call gsubAddArgument(strData, "REP_PCODE", strRepPostCode)
            Call gsubAddArgument(strData, "REP_TEL_NO", strRepTelNo)
            Call gsubAddArgument(strData, "REP_ALT_TEL_NO", strRepAltTelNo)
            Call gsubAddArgument(strData, "REP_EMAIL", strRepEmail)

            ' Personal details returned under the same keys they were read from, so the caller can
            ' send the reply back unchanged.
            Call gsubAddArgument(strData, "NAME", strPdName)
            Call gsubAddArgument(strData, "ADD_1", strPdAdd1)
            Call gsubAddArgument(strData, "ADD_2", strPdAdd2)
            Call gsubAddArgument(strData, "ADD_3", strPdAdd3)
            Call gsubAddArgument(strData, "ADD_4", strPdAdd4)
            Call gsubAddArgument(strData, "ADD_5", strPdAdd5)
            Call gsubAddArgument(strData, "POST_CODE", strPdPostCode)
            Call gsubAddArgument(strData, "DATE_BIRTH", strPdDateBirth)
            Call gsubAddArgument(strData, "PHONE_HOME", strPdPhoneHome)
            Call gsubAddArgument(strData, "PHONE_OFFICE", strPdPhoneOffice)
            Call gsubAddArgument(strData, "EMAIL", strPdEmail)
            Call gsubAddArgument(strData, "ACC_NOTE_ID", strNoteId)

            ' Work and doctor address keys are returned together with their lines, so a later save
            ' reuses the same address records.
            Call gsubAddArgument(strData, "EMP_TYPE", strEmpType)
            Call gsubAddArgument(strData, "WORK_ADD_ID", strAltAddId)
            Call gsubAddArgument(strData, "WORK_ADD_1", strAltbusadd1)
            Call gsubAddArgument(strData, "WORK_ADD_2", strAltbusadd2)
            Call gsubAddArgument(strData, "WORK_ADD_3", strAltbusadd3)
            Call gsubAddArgument(strData, "WORK_ADD_4", strAltbusadd4)
            Call gsubAddArgument(strData, "WORK_ADD_5", strAltbusadd5)
            Call gsubAddArgument(strData, "WORK_PCODE", strAltbusPostCode)
            Call gsubAddArgument(strData, "EMP_TYPE", strEmpType)
            Call gsubAddArgument(strData, "ALT_BUS_TYPE", strAltBusType)
            Call gsubAddArgument(strData, "SEX_ID", strSexId)
            Call gsubAddArgument(strData, "DIS_ID", strDisId)
            Call gsubAddArgument(strData, "DIS_DATE_DIAG", strDisDateDiagnosed)

            Call gsubAddArgument(strData, "DOC_ADD_ID", strDisDoctorAddId)
            Call gsubAddArgument(strData, "DOC_NAME", strDocName)
            Call gsubAddArgument(strData, "DOC_ADD_1", strDocAdd1)
            Call gsubAddArgument(strData, "DOC_ADD_2", strDocAdd2)
            Call gsubAddArgument(strData, "DOC_ADD_3", strDocAdd3)
            Call gsubAddArgument(strData, "DOC_ADD_4", strDocAdd4)
            Call gsubAddArgument(strData, "DOC_ADD_5", strDocAdd5)
            Call gsubAddArgument(strData, "DOC_PCODE", strDocPostCode)
            Call gsubAddArgument(strData, "DIS_NOTE_ID", strDisNoteId)
        End If

' Reached only from the demo-limit exit. No cleanup runs, and strData keeps the caller's arguments
' plus ERROR.
Transaction_exit_end:

    End Function
    '010005 ROUTINE ADDED
    Private Function fncStudentName(strStudentId As String) As String
        Dim strCommand As String
        Dim strTITLE As String
        Dim strFORENAME As String
        Dim strSURNAME As String

        ' Each part is fetched with its own query, with quotes doubled in the student ID.
        strCommand = "SELECT TITLE FROM STMBIOGR WHERE STUDENT_ID = '" & Replace(strStudentId, "'", "''") & "'"
        strTITLE = gfncGetDataItemFromSQL(strCommand, "QLS", "")
        strCommand = "SELECT FORENAME FROM STMBIOGR WHERE STUDENT_ID = '" & Replace(strStudentId, "'", "''") & "'"
        strFORENAME = gfncGetDataItemFromSQL(strCommand, "QLS", "")
        strCommand = "SELECT SURNAME FROM STMBIOGR WHERE STUDENT_ID = '" & Replace(strStudentId, "'", "''") & "'"
        strSURNAME = gfncGetDataItemFromSQL(strCommand, "QLS", "")
        ' Parts are trimmed and joined with single spaces. A row holding "MR ", "FORENAME",
        ' "SURNAME" gives "MR FORENAME SURNAME", and an empty title leaves a leading space.
        fncStudentName = Trim(strTITLE) & " " & Trim(strFORENAME) & " " & Trim(strSURNAME)
    End Function
    '010005 ROUTINE ADDED
    Private Function fncQLS() As Boolean
        If strDataExists("select * from STMBIOGR", "QLS") = "Y" Then
            fncQLS = True
        Else
            fncQLS = False
        End If
    End Function

    ''' <summary>
    ''' Replaces all body part rows for one accident. Existing rows for ACC_SEQ_ID are deleted
    ''' first, then one row is added per code.
    ''' </summary>
    Private Sub subCreateBodyParts(ByVal strBodyParts As String, ByVal strSEQ_ID As String, ByVal strEMP_ID As String)
        Dim BodyPartsRecordSet As ADODB.Recordset
        Dim arrayBodyParts As Object
        Dim strBodyPart As Object
        Dim strDelimiter As String
        ' Must match the separator the caller uses to join codes in BODY_PARTS.
        strDelimiter = "-!-"

        ' "HEAD-!-ARM" splits into two codes. A trailing "-!-" would add an empty final element,
        ' which also becomes a row.
        arrayBodyParts = Split(strBodyParts, strDelimiter)
        ' Without this delete, saving the same list twice would leave duplicate rows for the
        ' accident.
        gDataUpdate("DELETE FROM PNLEMPABP WHERE ACC_SEQ_ID = " & "'" & Replace(strSEQ_ID, "'", "''") & "'", "")
        ' Opened on the whole table only to append rows with AddNew.
        BodyPartsRecordSet = rsDataMnt("SELECT * FROM PNLEMPABP", "")
        For Each strBodyPart In arrayBodyParts
            BodyPartsRecordSet.AddNew()
            ' VARIATION_ID() and SEQ_ID() are called once per row. Each body part gets whatever
            ' SEQ_ID() returns on that iteration.
            gsubSetValue(BodyPartsRecordSet.Fields("VARIATION_ID"), VARIATION_ID(), "")
            gsubSetValue(BodyPartsRecordSet.Fields("EMP_ID"), strEMP_ID, "")
            gsubSetValue(BodyPartsRecordSet.Fields("ACC_SEQ_ID"), strSEQ_ID, "")
            gsubSetValue(BodyPartsRecordSet.Fields("SEQ_ID"), SEQ_ID(), "")
            ' "!" is written to U_VERSION here, as Witness also does for its rows.
            gsubSetValue(BodyPartsRecordSet.Fields("U_VERSION"), "!", "")
            gsubSetValue(BodyPartsRecordSet.Fields("BODY_PART_ID"), strBodyPart, "")
            ' Each row is saved before the next AddNew.
            BodyPartsRecordSet.Update()
        Next
        ' Closed once every code has been written.
        gsubCloseRecordSet(BodyPartsRecordSet)
    End Sub 'subCreateBodyParts

    ''' <summary>
    ''' Saves, reads or deletes one witness row in PNLEMPACW for an accident. It follows the same
    ''' strData-in, strData-out pattern as Transaction, without the demo limit, reporter, work or
    ''' doctor handling.
    ''' </summary>
    Public Function Witness(ByRef strData As String) As Boolean

        ' Opened by gfncPrepEmployeeEntity and closed at Witness_exit on both the success and the
        ' failure paths.
        Dim objaccidents_RecordSet As New ADODB.Recordset
        Dim oAddress As Object = Nothing
        Dim strCommand As String
        Dim strEntity As String
        Dim blnAllowQLSAddresses As Boolean
        Dim strParameter As String

        'String variables arising from function parameters
        Dim strMode As String
        Dim strVariationId As String
        Dim strEmpId As String
        Dim strWhoId As String
        Dim strStudentId As String
        Dim strSeqId As String
        Dim strNoteId As String
        Dim strAccSeqId As String
        Dim strAddId As String = ""
        Dim strName As String
        Dim strAdd1 As String
        Dim strAdd2 As String
        Dim strAdd3 As String
        Dim strAdd4 As String
        Dim strAdd5 As String
        Dim strPostCode As String
        Dim strPhoneHome As String
        Dim strPhoneOffice As String
        Dim strEmail As String

        Dim blnProcessPersData As Boolean

        ' Starts as failure and becomes True only after the mode's work completes.
        Witness = False

        ' A failed connection returns False with strData unchanged.
        If Not gfncConnection(strData) Then Return Witness


        ' Witness rows live in PNLEMPACW. Transaction also clears this table by acc_seq_id when an
        ' accident is deleted.
        strEntity = "PNLEMPACW"

        ' Same ACCRECSTU rule as Transaction: only a leading Y, after trimming and upper-casing,
        ' enables QLS addresses.
        blnAllowQLSAddresses = False
        strParameter = gGetParameter("", "PNL", "ACCRECSTU", "", "")
        strParameter = UCase(Trim(strParameter))
        If Len(strParameter) > 0 Then
            strParameter = Mid(strParameter, 1, 1)
            If strParameter = "Y" Then
                blnAllowQLSAddresses = True
            End If
        End If

        ' Keys and codes are upper-cased. Name and address fields keep the caller's case.
        strMode = UCase$(Trim$(gfncGetArgument(strData, "MODE")))
        strVariationId = UCase$(RTrim$(gfncGetArgument(strData, "VARIATION_ID")))
        ' ACC_SEQ_ID ties the witness to the accident's SEQ_ID. It is not upper-cased, unlike
        ' SEQ_ID.
        strAccSeqId = RTrim$(gfncGetArgument(strData, "ACC_SEQ_ID"))
        strSeqId = UCase$(RTrim$(gfncGetArgument(strData, "SEQ_ID")))
        strWhoId = UCase$(RTrim$(gfncGetArgument(strData, "WHO_ID")))
        strEmpId = UCase$(RTrim$(gfncGetArgument(strData, "EMP_ID")))
        strStudentId = UCase$(RTrim$(gfncGetArgument(strData, "STUDENT_ID")))
        strNoteId = RTrim$(gfncGetArgument(strData, "NOTE_ID"))
        strName = RTrim$(gfncGetArgument(strData, "NAME"))
        strAdd1 = RTrim$(gfncGetArgument(strData, "ADD_1"))
        strAdd2 = RTrim$(gfncGetArgument(strData, "ADD_2"))
        strAdd3 = RTrim$(gfncGetArgument(strData, "ADD_3"))
        strAdd4 = RTrim$(gfncGetArgument(strData, "ADD_4"))
        strAdd5 = RTrim$(gfncGetArgument(strData, "ADD_5"))
        strPostCode = RTrim$(gfncGetArgument(strData, "POST_CODE"))
        strPhoneHome = RTrim$(gfncGetArgument(strData, "PHONE_HOME"))
        strPhoneOffice = RTrim$(gfncGetArgument(strData, "PHONE_OFFICE"))
        ' Witness email uses the key E_MAIL, while Transaction uses EMAIL.
        strEmail = RTrim$(gfncGetArgument(strData, "E_MAIL"))

        ' An empty string is passed where Transaction passes its ERRORS value.
        Call gsubPrepVariables(strVariationId, strEmpId, strSeqId, strMode, "")
        blnProcessPersData = False
        If strWhoId = "E" Then
            blnProcessPersData = True
        End If

        ' If this returns False, the jump to Witness_exit skips Witness = True, still closes the
        ' recordset, and returns the parsed arguments.
        If Not gfncPrepEmployeeEntity(strEntity, strVariationId, strEmpId, strSeqId, strMode, objaccidents_RecordSet, "", blnProcessPersData) Then
            Witness = False
            GoTo Witness_exit
        End If

        ' Modes "A" and "I" fill the row's fields. Unlike Transaction, the row is saved by the
        ' Update call further down rather than through gsubUpdatePrimaryEntity.
        If strMode = "A" Or strMode = "I" Then
            Call gsubSetValue(objaccidents_RecordSet.Fields("VARIATION_ID"), strVariationId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("ACC_SEQ_ID"), strAccSeqId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("SEQ_ID"), strSeqId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("U_VERSION"), "!", "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("WHO_ID"), strWhoId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("EMP_ID"), strEmpId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("STUDENT_ID"), strStudentId, "")

            ' Same address choice as Transaction: employee home address and KNOWNAS for "E",
            ' student ID for "S" with QLS, otherwise the typed details saved through ADDRESS.
            If strWhoId = "E" Then
                strAddId = gfncGetDataItem("PNLEMPMST", strEmpId, "HOME_ADD_ID", "EMP_ID")
                strName = KNOWNAS(strEmpId)
            ElseIf strWhoId = "S" And blnAllowQLSAddresses Then
                strAddId = strStudentId
            Else
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.UpdateAddress(strAddId, strName, strAdd1, strAdd2, strAdd3, strAdd4, strAdd5, strPostCode, "", strPhoneOffice, strPhoneHome, "", strEmail)
                End If
            End If

            ' strAddId starts empty, so for the ADDRESS path the key stored here is whatever
            ' UpdateAddress leaves in it.
            Call gsubSetValue(objaccidents_RecordSet.Fields("ADD_ID"), strAddId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("NOTE_ID"), strNoteId, "")
            Call gsubSetValue(objaccidents_RecordSet.Fields("Name"), strName, "")
        End If

        ' Mode "E" reads the row, then replaces the name and contact details from the person's
        ' source.
        If strMode = "E" Then
            gsubGetValue(objaccidents_RecordSet.Fields("VARIATION_ID"), strVariationId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("SEQ_ID"), strSeqId, "S")
            gsubGetValue(objaccidents_RecordSet.Fields("WHO_ID"), strWhoId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("EMP_ID"), strEmpId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("STUDENT_ID"), strStudentId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("ADD_ID"), strAddId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("NOTE_ID"), strNoteId, "")
            gsubGetValue(objaccidents_RecordSet.Fields("Name"), strName, "")

            ' Employee details come from the master record. The home phone is read from
            ' HOME_TEL_NO, the office phone is blanked and email is read through the same object.
            If strWhoId = "E" Then
                If gfncOpenClass("PNLEMPMST", oAddress) Then
                    strName = oAddress.GetDataItem(strEmpId, "KNOWNAS")
                    strAdd1 = oAddress.GetDataItem(strEmpId, "HOME_ADD_1")
                    strAdd2 = oAddress.GetDataItem(strEmpId, "HOME_ADD_2")
                    strAdd3 = oAddress.GetDataItem(strEmpId, "HOME_ADD_3")
                    strAdd4 = oAddress.GetDataItem(strEmpId, "HOME_ADD_4")
                    strAdd5 = oAddress.GetDataItem(strEmpId, "HOME_ADD_5")
                    strPostCode = oAddress.GetDataItem(strEmpId, "HOME_POST_CODE")
                    strPhoneHome = oAddress.GetDataItem(strEmpId, "HOME_TEL_NO")
                    strPhoneOffice = ""
                    strEmail = oAddress.GetDataItem(strEmpId, "EMAIL_ADD")
                    oAddress = Nothing
                End If
            End If

            If strWhoId = "S" And blnAllowQLSAddresses Then
                '010005 Modified student name extraction
                Dim rsGetQLS As New ADODB.Recordset
                If strStudentId <> "" Then
                    strCommand = "SELECT add_1,add_2,add_3,add_4,post_code FROM stmadres WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                    If gfncEnquiryRecordSet(strCommand, rsGetQLS, "QLS") Then
                        If DATABASE_TYPE("") = "SQLOLEDB" Then
                            strCommand = "SELECT forename + ' ' + surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                        Else
                            strCommand = "SELECT forename || ' ' || surname FROM stmbiogr WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                        End If
                        strName = gfncGetDataItemFromSQL(strCommand, "QLS", "")
                        strAdd1 = gfncGetValue(rsGetQLS.Fields("add_1"), "")
                        strAdd2 = gfncGetValue(rsGetQLS.Fields("add_2"), "")
                        strAdd3 = gfncGetValue(rsGetQLS.Fields("add_3"), "")
                        strAdd4 = gfncGetValue(rsGetQLS.Fields("add_4"), "")
                        strAdd5 = ""
                        strPostCode = gfncGetValue(rsGetQLS.Fields("post_code"), "")
                        gsubCloseRecordSet(rsGetQLS)
                    End If
                End If
            End If

            ' A second student read. With QLS enabled it fills address lines again and adds
            ' tele_no and alt_tele_no as the phones, without the fncQLS check that Transaction
            ' makes.
            If strWhoId = "S" Then
                If blnAllowQLSAddresses Then
                    Dim rsStudentAddress As New ADODB.Recordset
                    strCommand = "SELECT add_1, add_2, add_3, add_4, post_code, tele_no, alt_tele_no FROM stmadres WHERE student_id = '" & Replace(strStudentId, "'", "''") & "'"
                    If gfncEnquiryRecordSet(strCommand, rsStudentAddress, "QLS") Then
                        gsubGetValue(rsStudentAddress.Fields("add_1"), strAdd1, "")
                        gsubGetValue(rsStudentAddress.Fields("add_2"), strAdd2, "")
                        gsubGetValue(rsStudentAddress.Fields("add_3"), strAdd3, "")
                        gsubGetValue(rsStudentAddress.Fields("add_4"), strAdd4, "")
                        gsubGetValue(rsStudentAddress.Fields("post_code"), strPostCode, "")
                        gsubGetValue(rsStudentAddress.Fields("tele_no"), strPhoneHome, "")
                        gsubGetValue(rsStudentAddress.Fields("alt_tele_no"), strPhoneOffice, "")
                        gsubCloseRecordSet(rsStudentAddress)
                    End If
                Else
                    ' Without QLS, student details come from ADDRESS under the stored ADD_ID.
                    If gfncOpenClass("ADDRESS", oAddress) Then
                        oAddress.GetAddress(strAddId, strName, strAdd1, strAdd2, strAdd3, strAdd4, strAdd5, strPostCode, "", strPhoneOffice, strPhoneHome, "", strEmail)
                    End If
                    oAddress = Nothing
                End If
            End If

            ' Visitors always take their details from ADDRESS.
            If strWhoId = "V" Then
                If gfncOpenClass("ADDRESS", oAddress) Then
                    oAddress.GetAddress(strAddId, strName, strAdd1, strAdd2, strAdd3, strAdd4, strAdd5, strPostCode, "", strPhoneOffice, strPhoneHome, "", strEmail)
                End If
                oAddress = Nothing
            End If

        ElseIf strMode = "D" Then
            ' Mode "D" deletes the current row directly. No child rows are touched.
            objaccidents_RecordSet.Delete(ADODB.AffectEnum.adAffectCurrent)
        Else
            ' Any other mode saves the fields set above with a direct Update.
            objaccidents_RecordSet.Update()
        End If

        ' Witness is set to True only once the mode's work above has run. The jump to
        ' Witness_exit after a failed gfncPrepEmployeeEntity skips this, so the caller sees False.
        Witness = True

' Reached after success or after a failed gfncPrepEmployeeEntity. The return value already tells
' the two apart.
Witness_exit:

        Call gsubCloseRecordSet(objaccidents_RecordSet)

        ' strData is rebuilt from scratch. For mode "D" the caller receives an empty string.
        strData = ""


        If strMode <> "D" Then
            Call gsubAddArgument(strData, "VARIATION_ID", strVariationId)
            Call gsubAddArgument(strData, "SEQ_ID", strSeqId)
            Call gsubAddArgument(strData, "WHO_ID", strWhoId)
            Call gsubAddArgument(strData, "EMP_ID", strEmpId)
            Call gsubAddArgument(strData, "STUDENT_ID", strStudentId)
            Call gsubAddArgument(strData, "NAME", strName)
            Call gsubAddArgument(strData, "ADD_1", strAdd1)
            Call gsubAddArgument(strData, "ADD_2", strAdd2)
            Call gsubAddArgument(strData, "ADD_3", strAdd3)
            Call gsubAddArgument(strData, "ADD_4", strAdd4)
            Call gsubAddArgument(strData, "ADD_5", strAdd5)
            Call gsubAddArgument(strData, "POST_CODE", strPostCode)
            Call gsubAddArgument(strData, "PHONE_HOME", strPhoneHome)
            Call gsubAddArgument(strData, "PHONE_OFFICE", strPhoneOffice)
            Call gsubAddArgument(strData, "E_MAIL", strEmail)
            ' ADD_ID and NOTE_ID are returned so the caller can send them back with a later save.
            Call gsubAddArgument(strData, "ADD_ID", strAddId)
            Call gsubAddArgument(strData, "NOTE_ID", strNoteId)
            Call gsubAddArgument(strData, "NAME", strName)

        End If

    End Function

End Class
