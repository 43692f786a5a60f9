' Fills the drop-down lists on the contracts and experience part of the form, and loads one
' ethnicity mapping, from lookup tables filtered by the current variation id. Each Bind method
' runs one or more queries, appends each row's DESCRIPTION to a combo box, and records the row's
' CODE_ID in a dictionary keyed by the combo index. The form can then turn a combo's SelectedIndex
' back into a code. The dictionary and the combo's Items have to be filled in step, so that item n
' always has key n. GetAllFewEthnicityMap fills no combo; it keys its map by MAP_ID instead.
#Region "Imports"
Imports System.Windows.Forms
#End Region

Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

#Region "Class Varibale"
#End Region
    ''' <summary>
    ''' Fills cmbTeachQualFund and QualFundByIndex from PNLFEWQUALFUND. For example, rows A, B and C
    ''' sorted by description give combo items "", A, B and C at indexes 0 to 3, and dictionary
    ''' entries -1→"", 0→"", 1→codeA, 2→codeB and 3→codeC.
    ''' </summary>
    Private Sub BindQualificationFunding()
        Dim mrecFEWDetails As ADODB.Recordset
        Dim mstrFEWDetailsssql As String
        Try

            ' The quotes in the variation id are doubled, so an apostrophe in it stays inside the
            ' SQL literal. ORDER BY DESCRIPTION sets the order the user sees, and with it the
            ' index each code gets.
            mstrFEWDetailsssql = "SELECT * FROM PNLFEWQUALFUND " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            ' The dictionary is replaced on each call, but the combo's Items are only appended to.
            ' The combo must therefore be empty when this runs, or its indexes will be out of step
            ' with the dictionary keys.
            QualFundByIndex = New Dictionary(Of Integer, String)
            ' If the enquiry returns False, the combo is left as it was and the new dictionary
            ' stays empty.
            If gfncEnquiryRecordSet(mstrFEWDetailsssql, mrecFEWDetails, "") Then
                Dim i As Integer
                i = -1
                ' Key -1 matches the SelectedIndex that a ComboBox reports when nothing is
                ' selected, so that state also maps to an empty code.
                QualFundByIndex.Add(i, "")
                i = i + 1
                cmbTeachQualFund.Items.Add("")
                ' The blank item at index 0 also maps to an empty code, which lets the user pick
                ' "no value".
                QualFundByIndex.Add(i, "")
                i = i + 1
                ' The first row is read before the loop and the loop picks up from the second row.
                ' In both places the combo add and the dictionary add happen together, so each
                ' index keeps its own code.
                mrecFEWDetails.MoveFirst()
                cmbTeachQualFund.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                QualFundByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecFEWDetails.MoveNext()
                Do Until mrecFEWDetails.EOF
                    cmbTeachQualFund.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                    QualFundByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecFEWDetails.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' The error is only logged; the caller gets no signal. Whatever the combo and
            ' dictionary received before the failure stays in place.
            gsubDebug("Exception at BindQualificationFunding " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbProfTeachStatus and TeachStatusByIndex from PNLFEWTEACHSTATUS, using the same index
    ''' scheme: -1 and 0 map to empty, and rows start at 1.
    ''' </summary>
    Private Sub BindTeachingStatus()
        Dim mrecFEWDetails As ADODB.Recordset
        Dim mstrFEWDetailsssql As String
        Try

            mstrFEWDetailsssql = "SELECT * FROM PNLFEWTEACHSTATUS " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"

            ' The same rule applies here: the dictionary starts fresh but the combo's Items do
            ' not.
            TeachStatusByIndex = New Dictionary(Of Integer, String)
            If gfncEnquiryRecordSet(mstrFEWDetailsssql, mrecFEWDetails, "") Then
                Dim i As Integer
                i = -1
                TeachStatusByIndex.Add(i, "")
                i = i + 1
                cmbProfTeachStatus.Items.Add("")
                TeachStatusByIndex.Add(i, "")
                i = i + 1
                mrecFEWDetails.MoveFirst()
                cmbProfTeachStatus.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                TeachStatusByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecFEWDetails.MoveNext()
                Do Until mrecFEWDetails.EOF
                    cmbProfTeachStatus.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                    TeachStatusByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecFEWDetails.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' Only logs, so a failed load shows as a combo that is partly filled or empty.
            gsubDebug("Exception at BindTeachingStatus " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Loads three separate duration lists into cmbExpDuration, cmbPositionDuration and
    ''' cmbFEDuration. Each list has its own dictionary and its own -1, 0, 1… index sequence.
    ''' </summary>
    Private Sub BindIndustryExpDuration()
        Dim mrecExpDur, mRecCurPos, mRecFeDur As ADODB.Recordset
        Dim mstrExpDur, mstrCurPos, mstrFeDur As String
        Try

            mstrExpDur = "SELECT * FROM PNLFEWEXPDURATION " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            mstrCurPos = "SELECT * FROM PNLFEWPOSDUR " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            mstrFeDur = "SELECT * FROM PNLFEWFEDUR " & _
                   "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            ' All three dictionaries are made new before any query runs. If an early query fails,
            ' the later dictionaries are left empty rather than holding data from a previous call.
            ExpDurationByIndex = New Dictionary(Of Integer, String)
            CurrPositionByIndex = New Dictionary(Of Integer, String)
            FEDurationByIndex = New Dictionary(Of Integer, String)
            If gfncEnquiryRecordSet(mstrExpDur, mrecExpDur, "") Then
                Dim i As Integer
                i = -1
                ExpDurationByIndex.Add(i, "")
                i = i + 1
                cmbExpDuration.Items.Add("")
                ExpDurationByIndex.Add(i, "")
                i = i + 1
                mrecExpDur.MoveFirst()
                cmbExpDuration.Items.Add(gfncGetValue(mrecExpDur.Fields("DESCRIPTION"), "").ToString())
                ExpDurationByIndex.Add(i, gfncGetValue(mrecExpDur.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecExpDur.MoveNext()
                Do Until mrecExpDur.EOF
                    cmbExpDuration.Items.Add(gfncGetValue(mrecExpDur.Fields("DESCRIPTION"), "").ToString())
                    ExpDurationByIndex.Add(i, gfncGetValue(mrecExpDur.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecExpDur.MoveNext()
                Loop
            End If

            ' i is declared again inside each If block, so this list's keys start at -1 again,
            ' separate from the previous list.
            If gfncEnquiryRecordSet(mstrCurPos, mRecCurPos, "") Then
                Dim i As Integer
                i = -1
                CurrPositionByIndex.Add(i, "")
                i = i + 1
                cmbPositionDuration.Items.Add("")
                CurrPositionByIndex.Add(i, "")
                i = i + 1
                mRecCurPos.MoveFirst()
                cmbPositionDuration.Items.Add(gfncGetValue(mRecCurPos.Fields("DESCRIPTION"), "").ToString())
                CurrPositionByIndex.Add(i, gfncGetValue(mRecCurPos.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mRecCurPos.MoveNext()
                Do Until mRecCurPos.EOF
                    cmbPositionDuration.Items.Add(gfncGetValue(mRecCurPos.Fields("DESCRIPTION"), "").ToString())
                    CurrPositionByIndex.Add(i, gfncGetValue(mRecCurPos.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mRecCurPos.MoveNext()
                Loop
            End If

            ' FE duration list; the index scheme is the same as in the two lists above.
            If gfncEnquiryRecordSet(mstrFeDur, mRecFeDur, "") Then
                Dim i As Integer
                i = -1
                FEDurationByIndex.Add(i, "")
                i = i + 1
                cmbFEDuration.Items.Add("")
                FEDurationByIndex.Add(i, "")
                i = i + 1
                mRecFeDur.MoveFirst()
                cmbFEDuration.Items.Add(gfncGetValue(mRecFeDur.Fields("DESCRIPTION"), "").ToString())
                FEDurationByIndex.Add(i, gfncGetValue(mRecFeDur.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mRecFeDur.MoveNext()
                Do Until mRecFeDur.EOF
                    cmbFEDuration.Items.Add(gfncGetValue(mRecFeDur.Fields("DESCRIPTION"), "").ToString())

                    FEDurationByIndex.Add(i, gfncGetValue(mRecFeDur.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mRecFeDur.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' One Try covers all three blocks, so an exception in one block skips every block
            ' after it.
            gsubDebug("Exception at BindIndustryExpDuration " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbNumContracts and cmbContractType, each with its own dictionary, using the same
    ''' blank-entry and index pairing.
    ''' </summary>
    Private Sub BindContracts()
        Dim mrecNumCon, mRecConType As ADODB.Recordset
        Dim mstrNumCon, mstrConType As String
        Try
            mstrNumCon = "SELECT * FROM PNLFEWNUMCONTRACTS " & _
                     "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            mstrConType = "SELECT * FROM PNLFEWCONTYPE " & _
                   "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            NumContractsByIndex = New Dictionary(Of Integer, String)
            ContractTypeByIndex = New Dictionary(Of Integer, String)
            ' Number of contracts: combo index n maps to NumContractsByIndex key n.
            If gfncEnquiryRecordSet(mstrNumCon, mrecNumCon, "") Then
                Dim i As Integer
                i = -1
                NumContractsByIndex.Add(i, "")
                i = i + 1
                cmbNumContracts.Items.Add("")
                NumContractsByIndex.Add(i, "")
                i = i + 1
                mrecNumCon.MoveFirst()
                cmbNumContracts.Items.Add(gfncGetValue(mrecNumCon.Fields("DESCRIPTION"), "").ToString())
                NumContractsByIndex.Add(i, gfncGetValue(mrecNumCon.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecNumCon.MoveNext()
                Do Until mrecNumCon.EOF
                    cmbNumContracts.Items.Add(gfncGetValue(mrecNumCon.Fields("DESCRIPTION"), "").ToString())
                    NumContractsByIndex.Add(i, gfncGetValue(mrecNumCon.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecNumCon.MoveNext()
                Loop
            End If

            ' Contract type is loaded on its own. A failed enquiry here leaves ContractTypeByIndex
            ' empty but does not undo the number-of-contracts list.
            If gfncEnquiryRecordSet(mstrConType, mRecConType, "") Then
                Dim i As Integer
                i = -1
                ContractTypeByIndex.Add(i, "")
                i = i + 1
                cmbContractType.Items.Add("")
                ContractTypeByIndex.Add(i, "")
                i = i + 1
                mRecConType.MoveFirst()
                cmbContractType.Items.Add(gfncGetValue(mRecConType.Fields("DESCRIPTION"), "").ToString())
                ContractTypeByIndex.Add(i, gfncGetValue(mRecConType.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mRecConType.MoveNext()
                Do Until mRecConType.EOF
                    cmbContractType.Items.Add(gfncGetValue(mRecConType.Fields("DESCRIPTION"), "").ToString())
                    ContractTypeByIndex.Add(i, gfncGetValue(mRecConType.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mRecConType.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' An exception thrown while loading the first list also skips the contract type list.
            gsubDebug("Exception at BindContracts " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbReasonLeave and ReasonLeaveByIndex from PNLFEWREASONLEAVE, sorted by description,
    ''' with -1 and 0 mapped to empty codes.
    ''' </summary>
    Private Sub BindReasonForLeaving()
        Dim mrecFEWDetails As ADODB.Recordset
        Dim mstrFEWDetailsssql As String
        Try

            mstrFEWDetailsssql = "SELECT * FROM PNLFEWREASONLEAVE " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            ReasonLeaveByIndex = New Dictionary(Of Integer, String)
            ' The dictionary has already been replaced at this point, so a False result leaves it
            ' empty.
            If gfncEnquiryRecordSet(mstrFEWDetailsssql, mrecFEWDetails, "") Then
                Dim i As Integer
                i = -1
                ReasonLeaveByIndex.Add(i, "")
                i = i + 1
                cmbReasonLeave.Items.Add("")
                ReasonLeaveByIndex.Add(i, "")
                i = i + 1
                mrecFEWDetails.MoveFirst()
                cmbReasonLeave.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                ReasonLeaveByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecFEWDetails.MoveNext()
                Do Until mrecFEWDetails.EOF
                    cmbReasonLeave.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())

                    ReasonLeaveByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecFEWDetails.MoveNext()
                Loop
            End If

        Catch ex As Exception
            gsubDebug("Exception at BindReasonForLeaving " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbCurrentExp and FewExpByIndex from PNLFEWEXP, using the same index-to-code pairing
    ''' as the other Bind methods.
    ''' </summary>
    Private Sub BindFewIndustryExpierence()
        Dim mrecFEWDetails As ADODB.Recordset
        Dim mstrFEWDetailsssql As String
        Try

            mstrFEWDetailsssql = "SELECT * FROM PNLFEWEXP " & _
                    "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by DESCRIPTION"
            FewExpByIndex = New Dictionary(Of Integer, String)
            ' As in the other loaders, row k (counting from 1) becomes combo index k and
            ' dictionary key k.
            If gfncEnquiryRecordSet(mstrFEWDetailsssql, mrecFEWDetails, "") Then
                Dim i As Integer
                i = -1
                FewExpByIndex.Add(i, "")
                i = i + 1
                cmbCurrentExp.Items.Add("")
                FewExpByIndex.Add(i, "")
                i = i + 1
                mrecFEWDetails.MoveFirst()
                cmbCurrentExp.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                FewExpByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                i = i + 1
                mrecFEWDetails.MoveNext()
                Do Until mrecFEWDetails.EOF
                    cmbCurrentExp.Items.Add(gfncGetValue(mrecFEWDetails.Fields("DESCRIPTION"), "").ToString())
                    FewExpByIndex.Add(i, gfncGetValue(mrecFEWDetails.Fields("CODE_ID"), "").ToString())
                    i = i + 1
                    mrecFEWDetails.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' Log entries from this method carry the text BindFewIndustryExp.
            gsubDebug("Exception at BindFewIndustryExp " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbDisability and DisabilityByIndex from PNLFEWDISAB, using the same blank entries at
    ''' -1 and 0.
    ''' </summary>
    Private Sub BindDisability()
        Dim mrecDisability As ADODB.Recordset
        Dim mstrsql As String
        Try
            ' Unlike the other lists, rows are sorted by CODE_ID rather than DESCRIPTION, so the
            ' code order decides both the on-screen order and the index numbers.
            mstrsql = "SELECT * FROM PNLFEWDISAB " & "WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' order by CODE_ID"
            DisabilityByIndex = New Dictionary(Of Integer, String)
            If gfncEnquiryRecordSet(mstrsql, mrecDisability, "") Then
                Dim i As Integer = -1
                DisabilityByIndex.Add(i, "")
                i += 1
                cmbDisability.Items.Add("")
                DisabilityByIndex.Add(i, "")
                i += 1
                ' The first row lands at index 1, after the blank item at index 0.
                mrecDisability.MoveFirst()
                cmbDisability.Items.Add(gfncGetValue(mrecDisability.Fields("DESCRIPTION"), "").ToString())
                DisabilityByIndex.Add(i, gfncGetValue(mrecDisability.Fields("CODE_ID"), "").ToString())
                i += 1

                mrecDisability.MoveNext()
                Do Until mrecDisability.EOF
                    cmbDisability.Items.Add(gfncGetValue(mrecDisability.Fields("DESCRIPTION"), "").ToString())
                    DisabilityByIndex.Add(i, gfncGetValue(mrecDisability.Fields("CODE_ID"), "").ToString())
                    i += 1
                    mrecDisability.MoveNext()
                Loop
            End If
        Catch ex As Exception
            ' Only logs; the combo keeps the items it received before the failure.
            gsubDebug("Exception in BindDisability :  " & ex.Message, "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Builds EthnFewMapByIndex, which pairs an ethnic code with a FEW ethnic code for each mapping
    ''' row. The map is keyed by the row's MAP_ID, not by a combo index, and it has no blank
    ''' entries.
    ''' </summary>
    Private Sub GetAllFewEthnicityMap()
        Dim mrecFewEthnMap As ADODB.Recordset
        Dim mstrSQL As String
        Try
            ' The map is replaced before the query, so a False enquiry result leaves it empty.
            EthnFewMapByIndex = New Dictionary(Of Integer, EthnFewMap)
            ' There is no ORDER BY. Entries are found by MAP_ID, so the order of the rows does not
            ' change any lookup.
            mstrSQL = "SELECT * FROM PNLFEWETHNMAP WHERE variation_id = '" & Replace(mstrVariationId, "'", "''") & "' "

            If gfncEnquiryRecordSet(mstrSQL, mrecFewEthnMap, "") Then

                mrecFewEthnMap.MoveFirst()
                Do Until mrecFewEthnMap.EOF
                    Dim EthnFewMapObj As New EthnFewMap
                    ' The field names come from the constants ETHNIC_ID, FEW_ETHN_ID and MAP_ID,
                    ' not from literal strings.
                    EthnFewMapObj.EthnicCode = CStr(gfncGetValue(mrecFewEthnMap.Fields(ETHNIC_ID), ""))
                    ' CInt throws on a value it cannot convert to an integer. The Catch then ends
                    ' the load, keeping only the rows already added.
                    EthnFewMapObj.FewEthnicCode = CInt(gfncGetValue(mrecFewEthnMap.Fields(FEW_ETHN_ID), ""))
                    ' A repeated MAP_ID makes Add throw. The Catch below then logs the error and ends
                    ' the load, keeping only the rows read so far.
                    EthnFewMapByIndex.Add(CInt(gfncGetValue(mrecFewEthnMap.Fields(MAP_ID), "")), EthnFewMapObj)
                    mrecFewEthnMap.MoveNext()
                Loop
            End If

        Catch ex As Exception
            ' The error is logged and the map keeps the entries it had when the failure happened.
            gsubDebug("Exception at GetAllFewEthnicityMap " & ex.Message, "", False)
        End Try

    End Sub

End Class
