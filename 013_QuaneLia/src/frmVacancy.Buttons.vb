' Runs the stage and candidate actions of the vacancy maintenance form. Moving a stage between the
' available list (lstALL) and the chosen list (lstSELECTED) writes to the database at once: each
' move inserts or deletes that stage's PNLVACST row for the current vacancy, KeyValue. Both lists
' are bound to ArrayLists of EvriMex items, with Key as the value and Value as the display text,
' and are rebound after every change. Selecting a chosen stage loads its template into
' lstTEMPLATE_ID, which cmdSaveIT writes back. Other handlers launch related forms for stage
' changes, candidate changes and attachments, fill job defaults and read single vacancy values.
Option Explicit On

Imports GarraRia
Imports GarraRia.DrarovikAddRemButtons
Imports Janus.Windows.GridEX
Imports QuaneLia.modMain

Partial Public Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Each branch changes the lists first and then calls subUpdateItem once for each item moved,
    ''' so PNLVACST follows the lists item by item. Single moves go through gsubMoveListValue. The
    ''' two "All" branches copy every item and then rebind both lists together.
    ''' </summary>
    Private Sub StagesAddRemoveButtons_ButtonClick(ByVal WhatWasClicked As GarraRia.DrarovikAddRemButtons.ButtonClicked) Handles StagesAddRemoveButtons.ButtonClick
        Dim StartIndex As Integer, strValue As String
        Dim Index As Long
        Dim varSourceData As Object, varDestinationData As Object
        Dim bolIncluded As Boolean, lngStartIndex As Integer

        ' A list that has never been bound has a Nothing DataSource, so an empty ArrayList is used
        ' in its place and the Add calls below always have a target.
        varSourceData = lstALL.DataSource
        varDestinationData = lstSELECTED.DataSource

        If IsNothing(varSourceData) Then varSourceData = New ArrayList
        If IsNothing(varDestinationData) Then varDestinationData = New ArrayList

        StartIndex = 0 : strValue = String.Empty : lngStartIndex = -1
        Select Case WhatWasClicked
            Case ButtonClicked.ButtonAddAll
                If lstALL.Items.Count = 0 Then Exit Sub
                For Index = 0 To lstALL.Items.Count - 1
                    ' Setting SelectedIndex is how the loop reads each item, because SelectedValue
                    ' and Text always follow the current selection.
                    lstALL.SelectedIndex = CInt(Index)

                    ' The item goes into the bound ArrayList itself, but the ListBox shows it only
                    ' after subRebind, since ArrayList raises no change notifications.
                    varDestinationData.Add(New GarraRia.EvriMex(lstALL.SelectedValue, lstALL.Text))
                    subUpdateItem(lstALL.SelectedValue, True)
                Next Index
                ' Every item has been copied across, so the source is replaced with an empty list
                ' instead of removing items one at a time.
                varSourceData = New ArrayList
                subRebind(CType(varSourceData, ArrayList), CType(varDestinationData, ArrayList))
                ' Selecting the first chosen stage raises lstSELECTED_SelectedIndexChanged, which
                ' loads that stage's template.
                lstSELECTED.SelectedIndex = 0
                Exit Sub

            Case ButtonClicked.ButtonAdd
                If lstALL.SelectedIndex >= 0 Then
                    ' The key and position are saved before the move, because gsubMoveListValue
                    ' rebinds both lists and loses the selection.
                    strValue = CType(lstALL.SelectedValue, String)
                    lngStartIndex = lstALL.SelectedIndex
                    gsubMoveListValue(lstALL, lstSELECTED)
                    subUpdateItem(strValue, True)
                    ' Keeps the selection near where it was. With 5 items and index 4 moved, 4
                    ' items remain; 4 is not less than 4, so index 3 is selected. With index 1
                    ' moved, index 1 now holds the next item.
                    If lstALL.Items.Count > 0 Then
                        If lngStartIndex < lstALL.Items.Count Then
                            lstALL.SelectedIndex = lngStartIndex
                        Else
                            lstALL.SelectedIndex = lngStartIndex - 1
                        End If
                    End If
                    ' If the rebound chosen list has no selection, the last item is selected,
                    ' which is the stage just appended.
                    If lstSELECTED.SelectedIndex < 0 Then lstSELECTED.SelectedIndex = lstSELECTED.Items.Count - 1
                End If
                Exit Sub

            Case ButtonClicked.ButtonRemove
                If lstSELECTED.SelectedIndex >= 0 Then
                    ' This mirrors the Add branch with the lists swapped; subUpdateItem with False
                    ' deletes the stage's PNLVACST row.
                    strValue = CType(lstSELECTED.SelectedValue, String)
                    lngStartIndex = lstSELECTED.SelectedIndex
                    gsubMoveListValue(lstSELECTED, lstALL)
                    subUpdateItem(strValue, False)
                    If lstSELECTED.Items.Count > 0 Then
                        If lngStartIndex < lstSELECTED.Items.Count Then
                            lstSELECTED.SelectedIndex = lngStartIndex
                        Else
                            lstSELECTED.SelectedIndex = lngStartIndex - 1
                        End If
                    End If
                    If lstALL.SelectedIndex < 0 Then lstALL.SelectedIndex = lstALL.Items.Count - 1
                End If
                Exit Sub

            Case ButtonClicked.ButtonRemoveAll
                If lstSELECTED.Items.Count = 0 Then Exit Sub
                ' Same read-by-selection loop as Add All, in the other direction; each stage's row
                ' is deleted as it is copied back.
                For Index = 0 To lstSELECTED.Items.Count - 1
                    lstSELECTED.SelectedIndex = CInt(Index)
                    varSourceData.Add(New GarraRia.EvriMex(lstSELECTED.SelectedValue, lstSELECTED.Text))
                    subUpdateItem(lstSELECTED.SelectedValue, False)
                Next Index
                varDestinationData = New ArrayList
                subRebind(CType(varSourceData, ArrayList), CType(varDestinationData, ArrayList))
                lstALL.SelectedIndex = 0
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Clearing the DataSource and then assigning it again forces each ListBox to show the current
    ''' ArrayList contents, since ArrayList raises no change notifications.
    ''' </summary>
    Private Sub subRebind(ByVal varAll As ArrayList, ByVal varSelected As ArrayList)
        'added section below to prevent error 0016 Insufficient system resources
        'to free system resources when clearing lists
        With lstALL
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = varAll
        End With

        With lstSELECTED
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = varSelected
        End With
    End Sub

    ''' <summary>
    ''' Moves the selected item of lstFrom to lstTo. It adds a new EvriMex built from the selected
    ''' key and text to the destination data, removes the entry with the same key from the source
    ''' data, then rebinds both lists. It does nothing when lstFrom has no selection.
    ''' </summary>
    Public Sub gsubMoveListValue(ByRef lstFrom As ListBox, ByRef lstTo As ListBox)
        Dim varFromData As Object, varToData As Object, lngSelectedIndex As Long

        varFromData = lstFrom.DataSource
        varToData = lstTo.DataSource
        If lstFrom.SelectedIndex >= 0 Then
            If IsNothing(varFromData) Then varFromData = New ArrayList
            If IsNothing(varToData) Then varToData = New ArrayList

            ' The item is added before removal because SelectedValue and Text still describe it at
            ' this point.
            varToData.Add(New EvriMex(lstFrom.SelectedValue, lstFrom.Text))

            lngSelectedIndex = lstFrom.SelectedIndex
            ' Only the first entry whose Key matches is removed, so a duplicated key leaves its
            ' other copies in the source list.
            subRemoveItemFromArray(varFromData, CType(lstFrom.SelectedValue, String))

            'remove the selected item and set the selected item to either the next in the list or the
            'new list item at the last (or current position).
            If lstFrom.Items.Count > 0 Then
                If lngSelectedIndex > lstFrom.Items.Count - 1 Then
                    lstFrom.SelectedIndex = CInt(lngSelectedIndex - 1)
                Else
                    lstFrom.SelectedIndex = CInt(lngSelectedIndex)
                End If
            End If

            'added section below to prevent error 0016 Insufficient system resources
            'to free system resources when clearing lists
            With lstFrom
                .DataSource = Nothing
                .Items.Clear()
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .DataSource = varFromData
            End With

            With lstTo
                .DataSource = Nothing
                .Items.Clear()
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .DataSource = varToData
            End With

        End If
    End Sub

    ''' <summary>
    ''' Stops right after Remove. Continuing to enumerate an ArrayList after it has been changed
    ''' would throw an InvalidOperationException. With no match, the array is left unchanged.
    ''' </summary>
    Private Sub subRemoveItemFromArray(ByRef varArray As Object, ByVal strKeyToRemove As String)
        Dim li As GarraRia.EvriMex

        For Each li In varArray
            If li.Key = strKeyToRemove Then
                varArray.remove(li)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside a SQL string literal; for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function fncSqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function

    ''' <summary>
    ''' Opens the PNLVACST rows matching the current variation, the vacancy KeyValue and the given
    ''' stage. If bolIncluded is True, it appends a new row; otherwise it deletes the row the
    ''' recordset is positioned on, so a delete needs the query to have found one. The add path does
    ''' not check for an existing row.
    ''' </summary>
    Private Sub subUpdateItem(ByRef strSTAGE_ID As String, ByRef bolIncluded As Boolean)
        Dim rsData As ADODB.Recordset, strSQL As String, lngMax As Integer

        lngMax = 0
        strSQL = "SELECT * FROM PNLVACST WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "'AND VACANCY_ID = '" & fncSqlText(KeyValue) & "' AND STAGE_ID = '" & fncSqlText(strSTAGE_ID) & "'"

        rsData = HRDataFunctions.rsDataMnt(strSQL, "")

        If bolIncluded = True Then
            ' Only the key fields and defaults are filled here; TEMPLATE_ID starts empty and is
            ' set later by cmdSaveIT.
            rsData.AddNew()
            HRDataFunctions.gsubSetValue(rsData.Fields("VARIATION_ID"), HRGlobalVariables.VARIATION_ID(), "")
            HRDataFunctions.gsubSetValue(rsData.Fields("VACANCY_ID"), KeyValue, "")

            ' This query sorts the vacancy's SEQ_IDs in descending order, so its top row holds the
            ' largest one.
            strSQL = "SELECT SEQ_ID FROM PNLVACST WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "' AND VACANCY_ID = '" & fncSqlText(KeyValue) & "' ORDER BY SEQ_ID DESC"

            If HRDataFunctions.strDataExists(strSQL, "") = "Y" Then
                lngMax = CInt(HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", ""))
            End If
            ' The new SEQ_ID is the highest existing one plus one. If the existing values are 1, 2
            ' and 5, the new row gets 6; with no rows, lngMax stays 0 and becomes 1.
            lngMax += 1

            HRDataFunctions.gsubSetValue(rsData.Fields("SEQ_ID"), lngMax, "")
            HRDataFunctions.gsubSetValue(rsData.Fields("U_VERSION"), "!", "")
            HRDataFunctions.gsubSetValue(rsData.Fields("STAGE_ID"), strSTAGE_ID, "")
            ' An empty TEMPLATE_ID appears as the "NONE" entry in lstTEMPLATE_ID.
            HRDataFunctions.gsubSetValue(rsData.Fields("TEMPLATE_ID"), "", "")
        Else
            rsData.Delete(ADODB.AffectEnum.adAffectCurrent)
        End If
        ' A single Update commits either the new row or the delete, and then the recordset is
        ' closed.
        rsData.Update()
        HRDataFunctions.gsubCloseRecordSet(rsData)
    End Sub

    ''' <summary>
    ''' Writes the template chosen in lstTEMPLATE_ID to the PNLVACST row of the selected stage.
    ''' "NONE" is stored as an empty string, the reverse of the mapping in
    ''' lstSELECTED_SelectedIndexChanged. Nothing is written and no message is shown when no stage
    ''' is selected.
    ''' </summary>
    Private Sub cmdSaveIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveIT.Click
        Dim strMessage As String = String.Empty
        Dim strSTAGE_ID As String = UCase(Trim(CType(lstSELECTED.SelectedValue, String)))
        Dim strTEMPlATEID As String = UCase(Trim(CType(lstTEMPLATE_ID.SelectedValue, String)))

        If strTEMPlATEID = "NONE" Then strTEMPlATEID = ""

        If strSTAGE_ID <> String.Empty Then
            HRDataFunctions.gDataUpdate("UPDATE PNLVACST SET TEMPLATE_ID = " &
                              "'" & fncSqlText(strTEMPlATEID) & "' " &
                              HRGlobalVariables.VARIATION_WHERE() & "AND VACANCY_ID = '" & fncSqlText(KeyValue) & "' AND STAGE_ID = '" & fncSqlText(strSTAGE_ID) & "'", "")
            HRGlobalFunctions.gsubMessage("Vacancy stages have been saved.", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Launches frmMPNL312 with arguments for a stage change on this vacancy, then reloads the
    ''' candidates grid. It returns at once in mode "E". When optSelected is checked it needs a
    ''' selected, non-blank stage; otherwise STAGE_ID and SUMMARY are passed as empty strings.
    ''' </summary>
    Private Sub cmdStage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStage.Click
        Dim ActionString As String = String.Empty
        Dim strMultiStageID As String
        Dim strMultiStageDescription As String
        Dim strSTAGE_ID As String = String.Empty
        Dim strSTAGE_DESCRIPTION As String = String.Empty

        If Mode = "E" Then Exit Sub

        If optSelected.Checked = True Then
            If lstSELECTED.SelectedIndex < 0 Then Exit Sub
            strSTAGE_ID = CType(lstSELECTED.SelectedValue, String)
            strSTAGE_ID = strSTAGE_ID.ToUpper.Trim

            If strSTAGE_ID = String.Empty Then
                Exit Sub
            End If

            strSTAGE_DESCRIPTION = lstSELECTED.Text.Trim
        End If

        ActionString = String.Empty
        HRGlobalFunctions.gsubAddArgument(ActionString, "VACANCY_ID", KeyValue)
        HRGlobalFunctions.gsubAddArgument(ActionString, "CHANGE", "STAGE")
        HRGlobalFunctions.gsubAddArgument(ActionString, "STAGE_ID", strSTAGE_ID)
        HRGlobalFunctions.gsubAddArgument(ActionString, "SUMMARY", strSTAGE_DESCRIPTION)

        HREnvFunctions.gsubLaunch("frmMPNL312", 1, ActionString, "", "", "", "", "", "", "", "")

        ' The candidates grid is reloaded after the launch call returns.
        subDisplayGrid(gexCandidates, "Candidates")
    End Sub

    ''' <summary>
    ''' Launches frmMPNL312 for a candidate change. With exactly one grid row selected, CAND_ID is
    ''' that row's SEQ_ID and SUMMARY is the candidate's title, forename and surname joined by
    ''' spaces. Otherwise CAND_ID is a comma-separated list of the selected SEQ_IDs, SUMMARY stays
    ''' Nothing, and MULTI=Y is added for each non-empty id.
    ''' </summary>
    Private Sub cmdCandStage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCandStage.Click
        Dim ActionString As String = String.Empty
        Dim strNAMES As String = CType(Nothing, String)
        Dim strCAND_ID As String = String.Empty
        Dim strMultiID As String
        Dim strMultiNames As String
        Dim strSQL As String, strTempName As String
        Dim strFieldSQL As String, strNamePart As String
        Dim lngColumnIndex As Integer
        Dim SelectedItem As GridEXSelectedItem
        Dim selectedRowType As RowType

        ActionString = String.Empty

        If Mode = "E" Then Exit Sub

        If gexCandidates.RowCount < 1 Then Exit Sub

        If gexCandidates.SelectedItems.Count = 1 Then
            ' Returns when the current row has no SEQ_ID, so no launch happens without a
            ' candidate.
            strTempName = JanusGridFunctions.gfncColumnValue(gexCandidates, "SEQ_ID")

            If strTempName = String.Empty Then Exit Sub
            'THE FOLLOWING GETS THE RELEVANT SEQ_ID ETC FOR THE CANDIDATE FROM GRID AND USES
            'THIS TO GET THE WHOLE NAME - (FROM PNLCAND) - RECORD.

            strSQL = "SELECT FIELD_NAME FROM PNLCAND WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "' AND SEQ_ID = '" & fncSqlText(strTempName) & "'"

            'Get CAN_TITLE.
            strFieldSQL = Replace(strSQL, "FIELD_NAME", "CAN_TITLE", 1, -1, CompareMethod.Text)
            ' FIELD_NAME in strSQL is a placeholder, replaced without regard to case, so each name
            ' part is read with its own one-column query on the same PNLCAND row.
            strNamePart = CType(HRDataFunctions.gfncGetDataItemFromSQL(strFieldSQL, "", ""), String)
            strNAMES = strNamePart

            'Get CAN_FORENAME.
            strFieldSQL = Replace(strSQL, "FIELD_NAME", "CAN_FORENAME", 1, -1, CompareMethod.Text)
            strNamePart = CType(HRDataFunctions.gfncGetDataItemFromSQL(strFieldSQL, "", ""), String)
            strNAMES = strNAMES & " " & strNamePart

            'Get CAN_SURNAME.
            strFieldSQL = Replace(strSQL, "FIELD_NAME", "CAN_SURNAME", 1, -1, CompareMethod.Text)
            strNamePart = CType(HRDataFunctions.gfncGetDataItemFromSQL(strFieldSQL, "", ""), String)
            strNAMES = strNAMES & " " & strNamePart
        Else
            strMultiNames = Nothing
            ' The SEQ_ID column index is looked up once and then used to read that cell from each
            ' selected row by its position.
            lngColumnIndex = JanusGridFunctions.gfncColumnIndex(gexCandidates, "SEQ_ID")
            For Each SelectedItem In Me.gexCandidates.SelectedItems
                strTempName = ""
                strTempName = gexCandidates.GetRow(SelectedItem.Position).Cells(gexCandidates.RootTable.Columns(lngColumnIndex)).Value.ToString()
                selectedRowType = gexCandidates.GetRow(SelectedItem.Position).RowType
                ' Only Record rows are trimmed here, but the Len(Trim()) test below still skips
                ' any blank value, whatever the row type.
                If selectedRowType = RowType.Record Then
                    strTempName = Trim(strTempName)
                End If

                If Len(Trim(strTempName)) = 0 Then
                    'Ignore empty values.
                Else
                    ' The comma goes in only once the list already holds a value. For rows holding
                    ' 12, a blank and 15, the result is "12,15".
                    If Len(Trim(strMultiNames)) = 0 Then
                        'First time only ignore separator.
                    Else
                        strMultiNames = strMultiNames & ","
                    End If
                    strMultiNames = strMultiNames & strTempName
                    HRGlobalFunctions.gsubAddArgument(ActionString, "MULTI", "Y")
                End If
            Next
            strTempName = strMultiNames
        End If

        ' CAND_ID receives either the single SEQ_ID or the comma-separated list built above.
        strCAND_ID = strTempName

        HRGlobalFunctions.gsubAddArgument(ActionString, "VACANCY_ID", KeyValue)
        HRGlobalFunctions.gsubAddArgument(ActionString, "CHANGE", "CANDIDATE")
        HRGlobalFunctions.gsubAddArgument(ActionString, "CAND_ID", strCAND_ID)
        HRGlobalFunctions.gsubAddArgument(ActionString, "SUMMARY", strNAMES)

        HREnvFunctions.gsubLaunch("frmMPNL312", 1, ActionString, "", "", "", "", "", "", "", "")

        subDisplayGrid(gexCandidates, "Candidates")
    End Sub

    ''' <summary>
    ''' With exactly one candidate selected and a non-empty SEQ_ID, a URL is built from that SEQ_ID
    ''' and passed to Process.Start. Mode "E", an empty grid or several selected rows do nothing.
    ''' </summary>
    Private Sub cmdAppForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAppForm.Click
        Dim SeqID As String

        If Mode = "E" Then Exit Sub

        If gexCandidates.RowCount < 1 Then Exit Sub

        If gexCandidates.SelectedItems.Count = 1 Then
            SeqID = JanusGridFunctions.gfncColumnValue(gexCandidates, "SEQ_ID")
            If SeqID <> String.Empty Then
                System.Diagnostics.Process.Start(HRGlobalFunctions.gsubApplicationUrlBuilder(SeqID))
            End If
        End If
    End Sub

    Private Sub cmdAttachStages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttachStages.Click
        subAttach("Stages")
    End Sub

    ''' <summary>
    ''' Requires exactly one selected row. It opens frmAttachments in mode "A" for that row's SEQ_ID
    ''' against the PNLCAND table. The column index is looked up before the selection checks.
    ''' </summary>
    Private Sub cmdAttachCandidates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttachCandidates.Click
        Dim lngColumnIndex As Integer

        lngColumnIndex = JanusGridFunctions.gfncColumnIndex(gexCandidates, "SEQ_ID")

        If gexCandidates.SelectedItems.Count > 1 Then
            MsgBox("Please only select one record", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If gexCandidates.SelectedItems.Count < 1 Then
            MsgBox("You must select at least one record", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", gexCandidates.GetRow(gexCandidates.SelectedItems(0).Position).Cells(gexCandidates.RootTable.Columns(lngColumnIndex)).Value.ToString(), "PNLCAND")
    End Sub

    ''' <summary>
    ''' Builds a PNLCAND filter and passes it to frmMADM107. The "Stages" filter uses the vacancy
    ''' and the selected stage. The "Candidates" filter first looks up the candidate's stage and
    ''' then adds vacancy, stage and SEQ_ID. An empty vacancy key, an unknown tab name or any empty
    ''' id launches nothing.
    ''' </summary>
    Private Sub subAttach(ByVal strTabName As String)
        Dim strSQL As String = String.Empty
        Dim strSTAGE_ID As String = String.Empty
        Dim strType As String = String.Empty
        Dim strID As String = String.Empty
        Dim strCAND_ID As String = String.Empty
        Dim strKey As String = String.Empty
        Dim lngColumnIndex As Integer

        If KeyValue <> String.Empty Then
            If strTabName.ToUpper = "STAGES" Then
                ' Convert.ToString turns a Nothing selection into an empty string, so having no
                ' stage selected falls through the check below.
                strSTAGE_ID = Convert.ToString(lstSELECTED.SelectedValue).ToUpper
                If strSTAGE_ID <> String.Empty Then

                    strKey = "PNLCAND.VACANCY_ID = '" & fncSqlText(KeyValue) & "' and " &
                             "PNLCAND.STAGE_ID = '" & fncSqlText(strSTAGE_ID) & "'"
                End If
            ElseIf strTabName.ToUpper = "CANDIDATES" Then
                strCAND_ID = JanusGridFunctions.gfncColumnValue(Me.gexCandidates, "SEQ_ID").Trim
                If strCAND_ID <> String.Empty Then
                    strSQL = "SELECT STAGE_ID from PNLCAND " & HRGlobalVariables.VARIATION_WHERE() & "AND VACANCY_ID = '" & fncSqlText(KeyValue) & "'AND SEQ_ID = '" & fncSqlText(strCAND_ID) & "'"
                    strSTAGE_ID = HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "").ToString.Trim
                    If strSTAGE_ID <> String.Empty Then

                        strKey = "PNLCAND.VACANCY_ID = '" & fncSqlText(KeyValue) & "' and " &
                                 "PNLCAND.STAGE_ID = '" & fncSqlText(strSTAGE_ID) & "' and " &
                                 "PNLCAND.SEQ_ID = '" & fncSqlText(strCAND_ID) & "'"
                    End If
                End If
            End If

            If strKey <> String.Empty Then
                HREnvFunctions.gsubLaunch("frmMADM107", 3, "RECRUIT", "RECRUIT", strKey, "", "", "", "", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the template stored for the newly selected stage. A missing or empty TEMPLATE_ID, or
    ''' having no stage selected, selects the "NONE" entry instead.
    ''' </summary>
    Private Sub lstSELECTED_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSELECTED.SelectedIndexChanged
        Dim strSQL As String = String.Empty
        Dim strSTAGE_ID As String = UCase(Trim(CType(lstSELECTED.SelectedValue, String)))
        Dim strTemplateID As String = String.Empty

        If strSTAGE_ID <> String.Empty Then
            strSQL = "SELECT TEMPLATE_ID FROM PNLVACST " & HRGlobalVariables.VARIATION_WHERE() & "AND VACANCY_ID = '" & fncSqlText(KeyValue) & "' AND STAGE_ID = '" & fncSqlText(strSTAGE_ID) & "'"

            ' The value is upper-cased and trimmed so it matches the form used when saving in
            ' cmdSaveIT.
            strTemplateID = CStr(HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", ""))
            strTemplateID = UCase(Trim(strTemplateID))
        End If

        If strTemplateID = String.Empty Then
            lstTEMPLATE_ID.SelectedValue = "NONE"
        Else
            lstTEMPLATE_ID.SelectedValue = strTemplateID

        End If
    End Sub

    ''' <summary>
    ''' Refills the scale point list for the new grade, but only when the value really changed, so
    ''' setting the same grade again does nothing.
    ''' </summary>
    Private Sub txtGRADE_ID_ValueChanged(ByVal sender As Object, ByVal e As GarraRia.ValueChangedEventArgs) Handles txtGRADE_ID.ValueChanged
        If e.NewValue <> e.OldValue Then
            HRPNLFunctions.gsubPopulateScalesDDL(cboSCALE_POINT, txtGRADE_ID.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Offers job defaults only when the job value really changed.
    ''' </summary>
    Private Sub txtJOB_ID_ValueChanged(sender As Object, e As GarraRia.ValueChangedEventArgs) Handles txtJOB_ID.ValueChanged
        If e.NewValue <> e.OldValue Then
            subDefaults()
        End If
    End Sub

    ''' <summary>
    ''' Asks before overwriting anything. If the user agrees, it copies location, managers,
    ''' department, grade, SOC, job group, pay category and weekly hours from the PNLJOB row whose
    ''' CODE_ID is the job id. A blank job id skips the prompt. Hours are read first and assigned
    ''' last, through a TextBox cast.
    ''' </summary>
    Private Sub subDefaults()
        Dim strJOBID As String = UCase(Trim(txtJOB_ID.Text)), strHOURS As String = ""

        If strJOBID.Length() <> 0 Then
            If HRGlobalFunctions.gfncContinue("Default values from selected activity?", False) Then

                strHOURS = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "HOURS_PER_WEEK", "CODE_ID"), String)
                txtLOC_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "LOC_ID", "CODE_ID"), String)
                txtMAN_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "MAN_ID", "CODE_ID"), String)
                txtALT_MAN_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "ALT_MAN_ID", "CODE_ID"), String)
                txtDEPT_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "DEPT_ID", "CODE_ID"), String)
                txtGRADE_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "SAL_GRD_ID", "CODE_ID"), String)
                txtSOC_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "SOC_ID", "CODE_ID"), String)
                txtJOB_GROUP_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "JOB_GROUP_ID", "CODE_ID"), String)
                txtPAY_CAT_ID.Text = CType(HRDataFunctions.gfncGetDataItem("PNLJOB", strJOBID, "PAY_CAT_ID", "CODE_ID"), String)
                CType(txtHOURS, TextBox).Text = strHOURS
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns one PNLVACANT column for the vacancy with the given CODE_ID, converted with
    ''' ToString.
    ''' </summary>
    Private Function GetETeachVacancyId(CodeId As String) As String
        Dim strSQL As String = "SELECT ETEACH_VAC_ID FROM PNLVACANT WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "'AND CODE_ID = '" & fncSqlText(CodeId) & "'"
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "").ToString()
    End Function

    ''' <summary>
    ''' Same lookup as GetETeachVacancyId, but it reads the ETEACH_VAC_NO column.
    ''' </summary>
    Private Function GetETeachVacancyNo(CodeId As String) As String
        Dim strSQL As String = "SELECT ETEACH_VAC_NO FROM PNLVACANT WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "'AND CODE_ID = '" & fncSqlText(CodeId) & "'"
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "").ToString()
    End Function

    ''' <summary>
    ''' The subquery finds the vacancy's loc_id, and the outer query reads ETEACH_KEY from that
    ''' location's PNLLOCS row in the same variation.
    ''' </summary>
    Private Function GetETeachKey(CodeId As String) As String
        Dim strSQL As String = "SELECT ETEACH_KEY FROM PNLLOCS WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "'AND CODE_ID =( SELECT loc_id FROM PNLVACANT WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "' AND CODE_ID = '" & fncSqlText(CodeId) & "') AND VARIATION_ID='" & HRGlobalVariables.VARIATION_ID() & "';"
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "").ToString()
    End Function

    ''' <summary>
    ''' ISNULL turns a NULL GETGOT_VAC_ID into an empty string inside the query itself.
    ''' </summary>
    Private Function GetGetGotVacancyId(CodeId As String) As String
        Dim strSQL As String = "SELECT ISNULL(GETGOT_VAC_ID,'') AS GETGOT_VAC_ID FROM PNLVACANT WHERE VARIATION_ID = '" & HRGlobalVariables.VARIATION_ID() & "'AND CODE_ID = '" & fncSqlText(CodeId) & "'"
        Return HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", "").ToString()
    End Function

    Partial Private Class WorkerParcel
        ''' <summary>
        ''' WorkerParcel holds a SQL string, a DataSet, a target grid, a table name and an ADO
        ''' recordset in one object; only its fields are declared here.
        ''' </summary>
        Private _sqlstring As String
        Private _dataSet As DataSet
        Private _grid As GridEX
        Private _table As String
        Private _record As ADODB.Recordset
    End Class

End Class
