Imports ADODB
Imports System.String
Imports GarraRia.HRClassFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables

Public Class TestUO

    ''' <summary>
    ''' The globals must be moved before gsubInitialize and gfncOpenObject run, since the setup
    ''' works from them.
    ''' </summary>
    Public Function OpenObject(ByRef argEnvironment As Object) As Boolean
        '**************************************************************
        ' Processing:       This function is the public integration
        '                   layer of the object.  OpenObject is
        '                   initiated by the declaration of the instance
        '                   of the object.  This function should not
        '                   be called directly.
        '                   OpenObject will initiate the private
        '                   PrepEmployeeEntity or PrepEntity based 
        '                   upon the argument passed in to the object at
        '                   the time of instantiation.
        ' Parameters:       EAM_ID,          I/P, Required.
        '
        ' Uses:             gsubMoveToGlobals
        '                   gfncOpenObject
        ' Returns:          Boolean value indicating the success of the
        '                   object instantiation.
        '**************************************************************

        '***3 Move arguments to global area. ***
        Call gsubMoveToGlobals(argEnvironment)

        '***6 Perform the initial environmental setup. ***
        Call gsubInitialize()

        '***7 Perform the initial object setup. ***
        OpenObject = gfncOpenObject()

    End Function


    Public Function Transaction(ByRef strData As String) As Boolean
        '**************************************************************
        ' Processing:       This function is the public integration
        '                   layer of the object.  Transaction should
        '                   be initiated in this layer only.  Direct
        '                   calls to private layer functions should
        '                   not be initiated.
        ' Parameters:       MODE,            I/P, Required.
        '                   ERRORS,          I/P, Optional.
        '                   Default = Yes.
        '                   VARIATION_ID     I/P, Optional.
        '                   FULL_VALIDATION  I/P, Optional.
        ' Uses:             gfncConnection
        '                   gfncGetArguent
        '                   gsubAddArguemnt
        '                   gsubError
        ' Returns:          Boolean reflecting the success of the 
        '                   request.
        '**************************************************************
        Dim mblnSuccessfulOperation As Boolean

        ' Starts as Nothing so the close below and the early exit always see a defined value.
        Dim mobjObject As ADODB.Recordset = Nothing
        Dim mstrVariationID As String = ""

        Dim strError As String

        Dim strObject As String
        Dim strMode As String
        Dim strErrors As String

        mblnSuccessfulOperation = True
        ' Entity name for loading and updating.
        strObject = "PNLEMPGRV"

        ' If the connection fails, strData is returned unchanged and nothing is read or written.
        If Not gfncConnection(strData) Then
            mblnSuccessfulOperation = False
        Else

            ' MODE is normalised so the "I", "A", "E" and "D" checks below ignore case and
            ' surrounding spaces.
            strMode = UCase(Strings.Trim(gfncGetArgument(strData, "MODE")))
            strErrors = UCase(Strings.Trim(gfncGetArgument(strData, "ERRORS")))
            Dim strEmp_id As String = gfncGetArgument(strData, "EMP_ID")
            Dim strSeq_id As String = gfncGetArgument(strData, "SEQ_ID")
            Dim strStatus_id As String = gfncGetArgument(strData, "STATUS_ID")
            Dim strStart_date$ = gfncGetArgument(strData, "START_DATE")
            Dim strEnd_Date$ = gfncGetArgument(strData, "END_DATE")
            Dim strDecision_Date$ = gfncGetArgument(strData, "DECISION_DATE")
            Dim strDescription$ = gfncGetArgument(strData, "DESCRIPTION")
            Dim strReference_ID$ = gfncGetArgument(strData, "REFERENCE_ID")
            Dim strLevel_ID$ = gfncGetArgument(strData, "LEVEL_ID")
            Dim strType_ID$ = gfncGetArgument(strData, "TYPE_ID")
            Dim strOutcome_ID$ = gfncGetArgument(strData, "OUTCOME_ID")
            Dim strMan_ID$ = gfncGetArgument(strData, "MAN_ID")
            Dim strReview_date$ = gfncGetArgument(strData, "REVIEW_DATE")
            Dim strNote_ID$ = gfncGetArgument(strData, "NOTE_ID")

            ' The four dates go through gsubDateMask before any value is written or echoed back.
            gsubDateMask(strStart_date$)
            gsubDateMask(strEnd_Date$)
            gsubDateMask(strDecision_Date$)
            gsubDateMask(strReview_date$)

            Call gsubPrepVariables(mstrVariationID, strEmp_id, strSeq_id, strMode, strErrors)

            strError = ""
            '***1 Update object data ***
            Call gsubAddArgument(strData, "ERROR", strError)

            '***2 Handle Mode "I" and "A" ***
            If strMode = "I" Or strMode = "A" Then
                Call gsubAddArgument(strData, "ERROR", strError)
                ' A non-empty error blocks the insert only when the variation matches
                ' VARIATION_ID() or FULL_VALIDATION starts with "Y" ("YES" and "y" both count).
                ' The default "S" means that, without FULL_VALIDATION, only a variation match
                ' blocks it.
                If strError <> "" AndAlso (mstrVariationID = VARIATION_ID() Or Left(UCase(Strings.Trim(gfncGetArgument(strData, "FULL_VALIDATION", "S"))), 1) = "Y") Then
                    ' ERRORS was upper-cased and trimmed, so "y" also raises the error through
                    ' gsubError. Otherwise the failure shows only in the False result.
                    If strErrors = "Y" Then
                        Call gsubError(strError, True)
                    End If
                    mblnSuccessfulOperation = False

                    ' Jumping here skips the close and the reset of strData, so the caller gets
                    ' back its own request string. No recordset has been opened yet, since
                    ' mobjObject is still Nothing.
                    GoTo TransactionDone
                End If
            End If

            '***3 Load Object  ***
            If gfncPrepEmployeeEntity(strObject, mstrVariationID, strEmp_id, strSeq_id, strMode, mobjObject, strError, True) Then

                '***4 Populate data items ***
                If strMode = "A" Or strMode = "I" Then
                    '***4-1 Insert mode set-up ***
                    Call gsubSetValue(mobjObject.Fields("STATUS_ID"), strStatus_id, "")
                    Call gsubSetValue(mobjObject.Fields("START_DATE"), strStart_date$, "")
                    Call gsubSetValue(mobjObject.Fields("END_DATE"), strEnd_Date$, "")
                    Call gsubSetValue(mobjObject.Fields("DECISION_DATE"), strDecision_Date$, "")
                    Call gsubSetValue(mobjObject.Fields("DESCRIPTION"), strDescription$, "")
                    Call gsubSetValue(mobjObject.Fields("REFERENCE_ID"), strReference_ID$, "")
                    Call gsubSetValue(mobjObject.Fields("LEVEL_ID"), strLevel_ID$, "")
                    Call gsubSetValue(mobjObject.Fields("TYPE_ID"), strType_ID$, "")
                    Call gsubSetValue(mobjObject.Fields("OUTCOME_ID"), strOutcome_ID$, "")
                    Call gsubSetValue(mobjObject.Fields("MAN_ID"), strMan_ID$, "")
                    Call gsubSetValue(mobjObject.Fields("REVIEW_DATE"), strReview_date$, "")
                    Call gsubSetValue(mobjObject.Fields("NOTE_ID"), strNote_ID$, "")
                End If

                '***4-2 Everything else ***
                If strMode = "E" Then
                    '***4-2-1 Populate ***
                    Call gsubGetValue(mobjObject.Fields("EMP_ID"), strEmp_id, "")
                    Call gsubGetValue(mobjObject.Fields("SEQ_ID"), strSeq_id, "")
                    Call gsubGetValue(mobjObject.Fields("STATUS_ID"), strStatus_id, "")
                    ' Dates come back day-first, e.g. 5 March 2024 is returned as "05/03/2024".
                    Call gsubGetValue(mobjObject.Fields("START_DATE"), strStart_date$, "dd/MM/yyyy")
                    Call gsubGetValue(mobjObject.Fields("END_DATE"), strEnd_Date$, "dd/MM/yyyy")
                    Call gsubGetValue(mobjObject.Fields("DECISION_DATE"), strDecision_Date$, "dd/MM/yyyy")
                    Call gsubGetValue(mobjObject.Fields("DESCRIPTION"), strDescription$, "")
                    Call gsubGetValue(mobjObject.Fields("REFERENCE_ID"), strReference_ID$, "")
                    Call gsubGetValue(mobjObject.Fields("LEVEL_ID"), strLevel_ID$, "")
                    Call gsubGetValue(mobjObject.Fields("TYPE_ID"), strType_ID$, "")
                    Call gsubGetValue(mobjObject.Fields("OUTCOME_ID"), strOutcome_ID$, "")
                    Call gsubGetValue(mobjObject.Fields("MAN_ID"), strMan_ID$, "")
                    Call gsubGetValue(mobjObject.Fields("REVIEW_DATE"), strReview_date$, "dd/MM/yyyy")
                    Call gsubGetValue(mobjObject.Fields("NOTE_ID"), strNote_ID$, "")
                Else
                    '***4-2-2 Non-select Mode ***
                    Call gsubUpdatePrimaryEntity(strObject, strMode, mobjObject)

                End If
            Else
                ' A failed load still falls through to the close and to the rebuilding of strData
                ' below.
                mblnSuccessfulOperation = False
            End If

            '***5 Terminate object ***
            Call gsubCloseRecordSet(mobjObject)

            '***6 Consolidate Error messages ***
            strData = ""

            '***7 Populate and reformat the data argument to return the requested data.  ***
            '***  Fields should be listed between braces "[]" in the order requested.    ***
            '***  Records should be seperated by commas. Only data for "Select" mode     ***
            '***  will be in record format. All other modes should be returned as single ***
            '***  record.                                                                ***
            If strMode <> "D" Then
                ' Outside E mode these are the request values, after date masking, echoed back
                ' rather than values read from the record.
                Call gsubAddArgument(strData, "EMP_ID", strEmp_id)
                Call gsubAddArgument(strData, "SEQ_ID", strSeq_id)
                Call gsubAddArgument(strData, "STATUS_ID", strStatus_id)
                Call gsubAddArgument(strData, "START_DATE", strStart_date$)
                Call gsubAddArgument(strData, "END_DATE", strEnd_Date$)
                Call gsubAddArgument(strData, "DECISION_DATE", strDecision_Date$)
                Call gsubAddArgument(strData, "DESCRIPTION", strDescription$)
                Call gsubAddArgument(strData, "REFERENCE_ID", strReference_ID$)
                Call gsubAddArgument(strData, "LEVEL_ID", strLevel_ID$)
                Call gsubAddArgument(strData, "TYPE_ID", strType_ID$)
                Call gsubAddArgument(strData, "OUTCOME_ID", strOutcome_ID$)
                Call gsubAddArgument(strData, "MAN_ID", strMan_ID$)
                Call gsubAddArgument(strData, "REVIEW_DATE", strReview_date$)
                Call gsubAddArgument(strData, "NOTE_ID", strNote_ID$)
            End If
        End If

TransactionDone:
        Transaction = mblnSuccessfulOperation
    End Function


End Class
