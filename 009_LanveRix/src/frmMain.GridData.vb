' Loads query results into the main form's grids, keeps each grid's layout, active row and group
' expansion across reloads, and colours rows that have attachments or open workflows. ReloadGrid
' drives the flow: SaveGrid snapshots the grid into the shared activeGridSettings,
' LoadDataIntoGrid builds a request from the grid's Tag dictionary and fills the grid, and
' RestoreGrid reapplies the snapshot and then clears it. After a load with rows,
' GridHighlightAttachments and GridHighlightWorkFlows run; otherwise the grid gets an empty
' message. Each grid's Tag must be a Dictionary(Of String, String) holding keys such as "entity",
' "queryType" and optionally "primaryKey". The modules grid handlers choose the edit or view form
' and set ribbon tool states for the active row.
Imports System.Xml.XPath
Imports ADODB

Imports GarraRia.DotNetFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRSQLControl

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Class variables "

#End Region

#Region " Shared class variables "

    ''' <summary>
    ''' Records the state RestoreGrid needs in activeGridSettings: how to find the active row again,
    ''' whether the first group-by row was expanded, and the whole display layout serialized into a
    ''' fresh MemoryStream.
    ''' </summary>
    Private Sub SaveGrid(grid As UltraGrid)

        Dim persistActions As New PropertyCategories
        persistActions = PropertyCategories.All

        ' Reset to -1 so RestoreGrid selects no row by index unless the Else branch runs; when the
        ' Tag has a primary key, the row is recorded by key value instead and the index stays -1.
        activeGridSettings.activeRowIndex = -1
        ' Select Case True takes the first case whose expression is True, so a missing or group-by
        ' active row is ruled out before the Tag cast and the GetCellValue or Index reads.
        Select Case True
            Case grid.ActiveRow Is Nothing : ' Do nothing more
            Case TypeOf grid.ActiveRow Is UltraGridGroupByRow : ' Do nothing more
            Case CType(grid.Tag, Dictionary(Of String, String)).ContainsKey("primaryKey")

                Dim primaryKey As String = CType(grid.Tag, Dictionary(Of String, String))("primaryKey")
                activeGridSettings.keyField = primaryKey
                activeGridSettings.keyFieldValue = grid.ActiveRow.GetCellValue(primaryKey).ToString

            Case Else

                activeGridSettings.activeRowIndex = grid.ActiveRow.Index

        End Select

        ' Only the first top-level row is checked, and its expanded state stands for every group,
        ' because RestoreGrid expands or collapses all rows together. In a grid without group rows
        ' the flag keeps the False that RestoreGrid last left in it.
        If grid.Rows.Count > 0 AndAlso grid.Rows(0).IsGroupByRow Then
            activeGridSettings.expanded = grid.Rows(0).IsExpanded
        End If

        activeGridSettings.grid = grid
        activeGridSettings.layout = New System.IO.MemoryStream()

        ' Saving leaves the stream positioned at its end, which is why RestoreGrid rewinds it
        ' before loading.
        grid.DisplayLayout.Save(CType(activeGridSettings.layout, IO.Stream), persistActions)

    End Sub

    ''' <summary>
    ''' Reapplies the snapshot taken by SaveGrid after the data has been reloaded, then clears
    ''' activeGridSettings. It reads the saved layout stream, so SaveGrid must run first, once for
    ''' each call.
    ''' </summary>
    Private Sub RestoreGrid(grid As UltraGrid)

        Dim persistActions As New PropertyCategories
        persistActions = PropertyCategories.All

        ' Capture formatting to be restored, as sometimes Infragistics forgets these attributes.
        Dim formatting As New Dictionary(Of String, GridFunctions.ColumnSchema)
        ' The values are captured from the grid as it stands after the reload, before the saved
        ' layout is loaded over it. They then override whatever the loaded layout holds for
        ' format, width, visibility, caption, alignment and grouping. Only band 0 is covered.
        For Each col As UltraGridColumn In grid.DisplayLayout.Bands(0).Columns
            Dim colFormatting As New GridFunctions.ColumnSchema
            colFormatting.Format = col.Format
            colFormatting.Width = col.Width
            colFormatting.Visible = Not col.Hidden
            colFormatting.Caption = col.Header.Caption
            colFormatting.TextAlign = col.CellAppearance.TextHAlign
            colFormatting.Grouping = col.IsGroupByColumn
            formatting.Add(col.Key, colFormatting)
        Next

        ' Rewinds the stream from the end position where Save left it; without this, Load would
        ' start reading at the end.
        activeGridSettings.layout.Position = 0

        grid.DisplayLayout.Load(CType(activeGridSettings.layout, IO.Stream), persistActions)

        ' Infragistics forgets to save these sub-attributes.  So we reapply them here...
        For Each colKey As String In formatting.Keys
            Dim col As GridFunctions.ColumnSchema = formatting(colKey)
            ' Each column is looked up by a key from the pre-load snapshot, so the loaded layout
            ' must still contain that column.
            With grid.DisplayLayout.Bands(0).Columns(colKey)
                .Format = col.Format
                .Width = col.Width
                .Hidden = Not col.Visible
                .Header.Caption = col.Caption
                .CellAppearance.TextHAlign = col.TextAlign

                ' Infragistics also looses the grouping by attribute of a column
                If col.Grouping Then
                    If Not grid.DisplayLayout.Bands(0).SortedColumns.Exists(colKey) Then
                        ' The arguments add the column ascending (descending False) and as a
                        ' group-by column (True). The Exists check keeps a column that the layout
                        ' already groups from being added twice.
                        grid.DisplayLayout.Bands(0).SortedColumns.Add(grid.DisplayLayout.Bands(0).Columns(colKey), False, True)
                    End If
                End If
            End With
        Next

        ' A stored row object takes precedence. Otherwise the data rows at every level are
        ' enumerated, and the first whose Index equals the saved index becomes selected and
        ' active.
        If activeGridSettings.activeRow IsNot Nothing Then
            activeGridSettings.activeRow.Selected = True
            grid.ActiveRow = activeGridSettings.activeRow
        ElseIf activeGridSettings.activeRowIndex >= 0 Then
            For Each row As UltraGridRow In grid.Rows.GetRowEnumerator(GridRowType.DataRow, Nothing, Nothing)
                If row.Index = activeGridSettings.activeRowIndex Then
                    row.Selected = True
                    grid.ActiveRow = row
                    Exit For
                End If
            Next
        End If

        ' The single saved flag is applied recursively to all rows, so either every group ends up
        ' open or every group ends up closed.
        If activeGridSettings.expanded = True Then
            grid.Rows.ExpandAll(True)
        Else
            grid.Rows.CollapseAll(True)
        End If

        ' Clears the snapshot and releases the layout stream, so the next SaveGrid starts from a
        ' clean state.
        With activeGridSettings
            .activeRow = Nothing
            .activeRowIndex = -1
            .grid = Nothing
            .keyField = String.Empty
            .keyFieldValue = String.Empty
            .expanded = False
            .layout = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Refreshes one grid. A grid that has never been bound (DataSource Nothing) has no layout
    ''' worth keeping, so the save and restore steps are skipped on the first load.
    ''' </summary>
    Private Sub ReloadGrid(grid As UltraGrid)

        Dim gridState As Desktop.Grids.GridState

        If grid.DataSource Is Nothing Then
            gridState = LoadDataIntoGrid(grid)
        Else
            SaveGrid(grid)
            gridState = LoadDataIntoGrid(grid)
            RestoreGrid(grid)
        End If

        Select Case gridState
            Case Desktop.Grids.GridState.HasRecords

                'Reload the grid: it's state + formatting

                RemoveEmptyGridMessage(grid)

                'Now we highlight any entities with attachments/workflows
                Dim gridInfo As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))
                ' Stays empty when the Tag has no primary key. Each highlight method still adds
                ' its hidden column, then returns early when band 0 has no column with that key.
                Dim primaryKey As String = String.Empty

                If gridInfo.ContainsKey("primaryKey") Then primaryKey = gridInfo("primaryKey")

                ' Attachments are coloured before workflows. Both set the row's ForeColor, so a
                ' row that has both ends up in the workflow colour.
                GridHighlightAttachments(grid, gridInfo("entity"), primaryKey, empId, userPrefs.Grid.AttachmentsTextColour)
                GridHighlightWorkFlows(grid, gridInfo("entity"), primaryKey, empId, userPrefs.Grid.WorkflowTextColour)

            Case Else
                'reload empty grid

                AddEmptyGridMessage(grid)

        End Select

    End Sub

    ''' <summary>
    ''' Builds the XML request, fills the grid and reports the result. It returns Invalid on a
    ''' failed request, HasRecords when the grid has at least one top-level row, and Empty
    ''' otherwise.
    ''' </summary>
    Private Function LoadDataIntoGrid(grid As UltraGrid) As Desktop.Grids.GridState

        Profile("LoadDataIntoGrid (Start): ", True)

        Dim gridInfo As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))

        'this is purely to workaround default to current financial year pain
        Dim blPayOrgs As Boolean = False
        ' For the PAYORGS entity, the first load (guarded by blPayOrgsDefaulted) deletes the
        ' user's saved grid definition and rebuilds the default. The detail delete runs first
        ' because its subquery finds CODE_ID through the header row that the second delete
        ' removes.
        If gridInfo.ContainsKey("entity") AndAlso gridInfo("entity") = "PAYORGS" Then
            blPayOrgs = True

            If blPayOrgsDefaulted = False Then
                blPayOrgsDefaulted = True
                Call gDataUpdate("DELETE FROM ADMGRIDD where CODE_ID=(SELECT CODE_ID FROM ADMGRIDH where USER_ID = '" & Replace(USER_ID(), "'", "''") & "' and ENTITY_ID = 'PAYORGS' and QUERY_TYPE = '" & Replace(gridInfo.Item("queryType"), "'", "''") & "')", "")
                Call gDataUpdate("DELETE FROM ADMGRIDH where USER_ID = '" & Replace(USER_ID(), "'", "''") & "' and ENTITY_ID = 'PAYORGS' and QUERY_TYPE = '" & Replace(gridInfo.Item("queryType"), "'", "''") & "'", "")
                Call gfncDefaultScreen(gridInfo.Item("entity"), gridInfo.Item("queryType"))
            End If

        End If

        Dim request As String = String.Empty

        If gridInfo.ContainsKey("queryId") Then
            request = DrarovikEnv.Xml.QueryById(gridInfo.Item("queryId"))
        ElseIf gridInfo.ContainsKey("fieldId") Then
            request = DrarovikEnv.Xml.QueryByEntityWithClause(gridInfo.Item("entity"),
                                                          gridInfo.Item("queryType"),
                                                          gridInfo.Item("fieldId"),
                                                          gridInfo.Item("queryFunction"),
                                                          gridInfo.Item("queryValue"))
        Else
            request = DrarovikEnv.Xml.QueryByEntity(gridInfo.Item("entity"), gridInfo.Item("queryType"))
        End If

        ' Returns before events are disabled and updates suspended, so there is nothing to restore
        ' on this path.
        If RequestHasErrors(request, True, "") Then
            grid.DisplayLayout.GroupByBox.Hidden = True
            grid.DisplayLayout.CaptionVisible = DefaultableBoolean.False
            Return Desktop.Grids.GridState.Invalid
        End If

        Profile("LoadDataIntoGrid (XMLRequest): ", False)

        'Suspend the UI update so adding lots of data is fast!!
        grid.EventManager.AllEventsEnabled = False
        ' All grid events are turned off while data is added, except column-position, sort and
        ' column-scroll changes. Everything is switched back on at the end of the method.
        grid.EventManager.SetEnabled(GridEventIds.AfterColPosChanged, True)
        grid.EventManager.SetEnabled(GridEventIds.AfterSortChange, True)
        grid.EventManager.SetEnabled(GridEventIds.AfterColRegionScroll, True)
        grid.SuspendLayout()
        grid.BeginUpdate()

        ' Missing Tag keys are filled from the response's QUERYREFERENCE, QUERYTYPE and
        ' QUERYENTITY arguments. "entity" is needed just below for PopulateGrid, and later by the
        ' highlight methods and ribbon rules.
        If gridInfo.ContainsKey("queryId") = False Then
            gridInfo.Add("queryId", gfncGetArgument(request, "QUERYREFERENCE"))
            Console.WriteLine("queryId: " & gridInfo.Item("queryId"))
        End If
        If gridInfo.ContainsKey("queryType") = False Then
            gridInfo.Add("queryType", gfncGetArgument(request, "QUERYTYPE"))
            Console.WriteLine("queryType: " & gridInfo.Item("queryType"))
        End If
        If gridInfo.ContainsKey("entity") = False Then
            gridInfo.Add("entity", gfncGetArgument(request, "QUERYENTITY"))
            Console.WriteLine("entity: " & gridInfo.Item("entity"))
        End If

        Dim xmlData As String = gfncGetArgument(request, "XML_DATA")

        'FUDGE FATC FUCT whatever you want to call it.............
        If blPayOrgs = True Then Call PayOrgsGridFormatting(xmlData)

        ' After a successful population no row is active, and the group-by box and caption are
        ' shown; after a failed one, both are hidden.
        If GridFunctions.PopulateGrid(grid, gridInfo.Item("entity"), xmlData) Then
            grid.ActiveRow = CType(Nothing, UltraGridRow)
            grid.DisplayLayout.GroupByBox.Hidden = False
            grid.DisplayLayout.CaptionVisible = DefaultableBoolean.True
        Else
            grid.DisplayLayout.GroupByBox.Hidden = True
            grid.DisplayLayout.CaptionVisible = DefaultableBoolean.False
        End If

        Profile("LoadDataIntoGrid (PopulateGrid): ", False)

        grid.EndUpdate()
        grid.ResumeLayout()
        grid.EventManager.AllEventsEnabled = True

        ' IIf evaluates both branches and returns Object, hence the CType. Rows.Count counts
        ' top-level rows, so a grouped grid counts its group rows; zero rows gives Empty.
        Return CType(IIf(grid.Rows.Count >= 1, Desktop.Grids.GridState.HasRecords, Desktop.Grids.GridState.Empty), Desktop.Grids.GridState)

    End Function

    ''' <summary>
    ''' Ensures a hidden integer column HIDDEN_ATTACH_COUNT exists, then counts PNLEMPDOC documents
    ''' per trn_seq_id for the company and entity, narrowed to one emp_id when empId is given. Each
    ''' count is written to the grid row whose primary-key cell matches, and that row is recoloured.
    ''' </summary>
    Private Sub GridHighlightAttachments(grid As UltraGrid,
                                         entity As String,
                                         primaryKey As String,
                                         empId As String,
                                         highlightColour As Color)

        Profile("GridHighlightAttachments Start: ", True)

        ' Check to see if hidden column is in grid (if not then add it)
        Dim attachmentColumn As UltraGridColumn
        If grid.DisplayLayout.Bands(0).Columns.Exists("HIDDEN_ATTACH_COUNT") Then
            attachmentColumn = grid.DisplayLayout.Bands(0).Columns("HIDDEN_ATTACH_COUNT")
        Else
            attachmentColumn = grid.DisplayLayout.Bands(0).Columns.Add("HIDDEN_ATTACH_COUNT")
            attachmentColumn.DataType = GetType(Integer)
        End If
        ' The hidden column is created before the early exits below, so the attachment caption
        ' code in modulesGrid_afterRowActivate can read HIDDEN_ATTACH_COUNT from any row.
        attachmentColumn.Hidden = True

        ' If the primary key is not in the grid we can't do this
        If Not grid.DisplayLayout.Bands(0).Columns.Exists(primaryKey) Then

            Profile("GridHighlightAttachments End: ", False)
            Exit Sub

        End If

        Dim empCriteria As String = String.Empty
        If empId <> String.Empty Then
            If entity = "PNLVACANT" Then
                ' For vacancy and candidate grids, a non-empty empId is replaced by a fixed
                ' marker, so documents are matched on that marker rather than on the employee id.
                empId = "VACANCY"
            ElseIf entity = "PNLCAND" Then
                empId = "CANDIDATE"
            End If
            empCriteria = " and emp_id = '" & Replace(empId, "'", "''") & "' "
        End If

        ' Attachments for PAYAUDDET rows are looked up under the PAYINPDET entity id.
        If entity = "PAYAUDDET" Then entity = "PAYINPDET"

        Dim request As String =
            "select rtrim(TRN_SEQ_ID) as TRN_SEQ_ID, COUNT(trn_seq_id) as ATTACH_COUNT " &
            " from PNLEMPDOC where  variation_id = '" & Replace(DrarovikEnv.CompanyId, "'", "''") & "' " &
            " and entity_id = '" & Replace(entity, "'", "''") & "' " & empCriteria &
            " group by trn_seq_id"

        Dim xmlresponse As String = DrarovikEnv.Xml.SqlRequest(request)

        Dim datanavigator As XPathNavigator = GetADODBXMLData(xmlresponse, False)
        ' A Nothing navigator is treated as a failed request. Otherwise the loop below reads
        ' attributes before its first MoveToNext, so the navigator is taken to be on the first
        ' result row already.
        If (datanavigator Is Nothing) Then
            ' Error on request
            Profile("GridHighlightAttachments End: ", False)

            Exit Sub

        Else

            Dim transSeqId As String
            Dim attachCount As Integer

            grid.BeginUpdate()

            ' Get the primary key column from the grid
            Dim pkColumn As UltraGridColumn = grid.DisplayLayout.Bands(0).Columns(primaryKey)

            ' Find the row that matches the Transaction Sequence and if it matches the attachment
            ' set the Entity Row Flag to True  and Setting the hidden Attachment Count

            Dim rowEnumerator As IEnumerable
            ' One enumerable is reused for every result row. Each For Each asks it for a new
            ' enumeration from the top, so every result scans the data rows until its first match.
            rowEnumerator = grid.Rows.GetRowEnumerator(GridRowType.DataRow, Nothing, Nothing)

            Do
                transSeqId = datanavigator.GetAttribute("TRN_SEQ_ID", String.Empty)
                attachCount = CInt(datanavigator.GetAttribute("ATTACH_COUNT", String.Empty))

                If entity = "PNLCAND" Then
                    ' We normally can also get 0020000001 as the identifier for candidates Should be 0020000001, 0000020235
                    transSeqId = transSeqId.PadLeft(10, "0"c)
                End If

                For Each row As UltraGridRow In rowEnumerator
                    ' The comparison is an exact string match against the cell text, and only the
                    ' first matching row is updated.
                    If row.GetCellValue(pkColumn).ToString() = transSeqId Then
                        ' Found the matching row
                        row.Cells(attachmentColumn).Value = attachCount
                        row.Appearance.ForeColor = highlightColour
                        Exit For
                    End If

                Next row
            Loop While datanavigator.MoveToNext()

            grid.EndUpdate()

        End If

        Profile("GridHighlightAttachments End: ", False)

    End Sub

    ''' <summary>
    ''' Refreshes the attachment count and colour of one row, using the key value itself. Unlike the
    ''' grid-wide method, it neither substitutes VACANCY or CANDIDATE nor creates the hidden column,
    ''' so the row must already have HIDDEN_ATTACH_COUNT.
    ''' </summary>
    Private Sub GridHighlightAttachmentRow(entity As String,
                                           primaryKey As String,
                                           empId As String,
                                           row As UltraGridRow,
                                           highlightColour As Color,
                                           defaultForeColour As Color)

        Dim empCriteria As String = String.Empty
        If empId <> String.Empty Then
            empCriteria = " and emp_id = '" & Replace(empId, "'", "''") & "' "
        End If

        If entity = "PAYAUDDET" Then entity = "PAYINPDET"

        ' primaryKey here is the key value, not a column name. A numeric one is also matched in its
        ' stripped and padded forms ("0000020235" gives "20235" and "0000020235"), whichever form
        ' was stored; any other key (a vacancy's CODE_ID) only as it is.
        Dim strippedSequenceId = If(IsNumeric(primaryKey), CInt(primaryKey).ToString, primaryKey)
        Dim paddedSequenceId = If(IsNumeric(primaryKey), CInt(primaryKey).ToString.PadLeft(10, "0"c), primaryKey)

        Dim request As String =
            "SELECT COUNT(seq_id) as ATTACH_COUNT " &
            "FROM PNLEMPDOC " &
            "WHERE  variation_id = '" & Replace(DrarovikEnv.CompanyId, "'", "''") & "' " &
            " AND entity_id = '" & Replace(entity, "'", "''") & "' " &
            " AND trn_seq_id IN ('" & Replace(primaryKey, "'", "''") & "', '" & strippedSequenceId & "', '" & paddedSequenceId & "') " &
            empCriteria

        Dim xmlresponse As String = DrarovikEnv.Xml.SqlRequest(request)
        Dim datanavigator As XPathNavigator = GetADODBXMLData(xmlresponse, False)

        ' The count stays 0 when the request yields no navigator, so the row is set back to its
        ' default colour.
        Dim attachCount As Integer = 0
        If datanavigator IsNot Nothing Then
            attachCount = CInt(datanavigator.GetAttribute("ATTACH_COUNT", String.Empty))
        End If

        ' Update the Attachment Column on the grid with the count and set the forecolour
        ' of the row to the highlight colour if there are attachments, set it back to the
        ' default if there are no attachements
        row.Cells("HIDDEN_ATTACH_COUNT").Value = attachCount.ToString()

        If attachCount > 0 Then
            row.Appearance.ForeColor = highlightColour
        Else
            row.Appearance.ForeColor = defaultForeColour
        End If

    End Sub

    ''' <summary>
    ''' Marks rows with open workflows. It selects orig_seq_id values from PNLEMPWFST with status
    ''' 'O' whose action belongs to an ADMWFACTIONS entry with AF_ID equal to the entity; the group
    ''' by lists each id once. Matching rows get HIDDEN_WF set and the workflow colour. Unlike
    ''' attachments, there is no PAYAUDDET entity mapping here.
    ''' </summary>
    Private Sub GridHighlightWorkFlows(grid As UltraGrid, entity As String, primaryKey As String, empId As String, highlightColour As Color)

        Profile("GridHighlightWorkFlows Start: ", True)

        ' Check to see if hidden column is in grid (if not then add it)
        Dim workflowColumn As UltraGridColumn
        If grid.DisplayLayout.Bands(0).Columns.Exists("HIDDEN_WF") Then
            workflowColumn = grid.DisplayLayout.Bands(0).Columns("HIDDEN_WF")
        Else
            workflowColumn = grid.DisplayLayout.Bands(0).Columns.Add("HIDDEN_WF")
            workflowColumn.DataType = GetType(Integer)
        End If
        workflowColumn.Hidden = True

        ' If the primary key is not in the grid we can't do this
        If Not grid.DisplayLayout.Bands(0).Columns.Exists(primaryKey) Then

            Profile("GridHighlightAttachments End: ", False)
            Exit Sub

        End If

        Dim empCriteria As String = String.Empty
        If empId <> String.Empty Then
            empCriteria = " and emp_id = '" & Replace(empId, "'", "''") & "' "
        End If

        Dim request As String =
               "select orig_seq_id from PNLEMPWFST " &
               "  where variation_id = '" & Replace(DrarovikEnv.CompanyId, "'", "''") & "' " &
               " and status_id = 'O' " & empCriteria &
               " and action_id in (select code_id from ADMWFACTIONS where AF_ID = '" & Replace(entity, "'", "''") & "') " &
               " group by orig_seq_id "

        Dim xmlresponse As String = DrarovikEnv.Xml.SqlRequest(request)
        Dim datanavigator As XPathNavigator = GetADODBXMLData(xmlresponse, False)

        If (datanavigator Is Nothing) Then
            ' Error on request;
            Profile("GridHighlightAttachments End: ", False)

            Exit Sub

        Else

            Dim transSeqId As String

            grid.BeginUpdate()

            ' Find the row that matches the Transaction Sequence and if it matches the workflow
            ' set the GridRowFlag to True. Cannot set the Tag here as it is used when row highlighted

            Dim pkColumn As UltraGridColumn = grid.DisplayLayout.Bands(0).Columns(primaryKey)
            Dim rowEnumerator As IEnumerable
            rowEnumerator = grid.Rows.GetRowEnumerator(GridRowType.DataRow, Nothing, Nothing)

            Do
                transSeqId = datanavigator.GetAttribute("orig_seq_id", String.Empty)
                ' Empty ids are skipped, so a blank orig_seq_id cannot match a row whose key cell
                ' is empty.
                If transSeqId <> String.Empty Then
                    For Each row As UltraGridRow In rowEnumerator
                        If row.GetCellValue(pkColumn).ToString() = transSeqId Then
                            ' Found the matching row
                            row.Cells(workflowColumn).Value = True
                            row.Appearance.ForeColor = highlightColour
                            Exit For
                        End If

                    Next ' row
                End If
            Loop While datanavigator.MoveToNext()

            grid.EndUpdate()

        End If

        Profile("GridHighlightAttachments End: ", False)

    End Sub

    ''' <summary>
    ''' Builds the Attachments tool caption: "3" gives "Attachments (3)". Both an empty string and
    ''' Nothing give "Attachments (0)", because VB string comparison treats Nothing as equal to
    ''' String.Empty.
    ''' </summary>
    Private Function SetAttachmentCaption(attachCount As String) As String

        If attachCount = String.Empty Then
            Return "Attachments (0)"
        Else
            Return "Attachments (" & attachCount & ")"
        End If

    End Function

    ''' <summary>
    ''' Opens the note form for the row's transaction key, passing "A" and the note id from
    ''' GetNoteId. Once the launch call returns, it re-reads the stored note into the row's
    ''' NOTE_TEXT cell, if the row has that column.
    ''' </summary>
    Private Sub UpdateNoteText(row As UltraGridRow, entity As String, primaryKey As String)

        ' Get the key for the transaction from the row that has been doubleclicked
        ' 2018-02-19 JS5 full transaction primary can be too long for note code id field
        ' i.e. 0401031010001000504001,00040961111
        On Error Resume Next

        ' Under On Error Resume Next, a failing statement is skipped and execution carries on with
        ' the next one.
        Dim transKey As String = row.GetCellValue(primaryKey).ToString()

        Dim commentCodeId As String = DrarovikEnv.Xml.GetNoteId(entity, transKey)
        DrarovikEnv.Forms.LaunchVB6Form("frmMADM010", {"A", commentCodeId})

        ' Update the NOTE_TEXT column in the grid with the current note_text
        If (row.Cells.Exists("NOTE_TEXT")) Then
            row.Cells("NOTE_TEXT").Value = DrarovikEnv.Xml.GetNoteText(entity, transKey)

        End If


    End Sub

    ''' <summary>
    ''' Rewrites the XML string in place (ByRef). Each LAST_ACTION_ID="code" attribute for a company
    ''' action is replaced with that action's trimmed description, so the grid shows descriptions
    ''' instead of codes.
    ''' </summary>
    Private Sub PayOrgsGridFormatting(ByRef xmlData As String)

        'first some formatting.......
        Dim sql As String = "Select [CODE_ID], [DESCRIPTION] from ADMWFACTIONS WHERE variation_id='" & Replace(DrarovikEnv.CompanyId, "'", "''") & "'"
        Dim rs As New ADODB.Recordset

        If gfncEnquiryRecordSet(sql, rs, "") Then
            Dim sKey As String, sValue As String, fld As ADODB.Field
            rs.MoveFirst()

            Do While rs.EOF = False
                fld = rs.Fields("CODE_ID")
                sKey = Trim(gfncGetValue(fld, ""))

                fld = rs.Fields("DESCRIPTION")
                sValue = Trim(gfncGetValue(fld, ""))
                ' The ampersand is escaped first so the entities added after it are not escaped
                ' again. For example, "A & <B>" becomes "A &amp; &lt;B&gt;", which keeps the
                ' replaced attribute well formed.
                sValue = sValue.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")

                ' Only exact attribute text matches are replaced, so the trimmed code must equal
                ' the attribute value character for character.
                xmlData = xmlData.Replace("LAST_ACTION_ID=""" & sKey & """", "LAST_ACTION_ID=""" & sValue & """")


                rs.MoveNext()
            Loop

        End If

        ' The recordset is closed whether or not the query succeeded.
        gsubCloseRecordSet(rs)

    End Sub

#End Region

#Region " App modules - Grid specific macro events "

    ''' <summary>
    ''' A double-click opens the maintenance form in edit mode when the edit tool is enabled,
    ''' otherwise in view mode; when neither tool is enabled, nothing happens.
    ''' </summary>
    Private Sub modulesGrid_DoubleClickRow(sender As Object,
                                           e As DoubleClickRowEventArgs) Handles modulesGrid.DoubleClickRow

        ' You may have multiplechecks to do here, then by default
        ' it will do the first one that is enable....loop and exit
        ' if you hit a true.

        If MainToolbarManager.Tools("modulesEdit").SharedProps.Enabled Then
            LoadGridMaintenanceForm("modulesEdit", CType(modulesGrid, UltraGrid), mModulesRibbon)
        ElseIf MainToolbarManager.Tools("modulesView").SharedProps.Enabled Then
            LoadGridMaintenanceForm("modulesView", CType(modulesGrid, UltraGrid), mModulesRibbon)
        End If

    End Sub

    ''' <summary>
    ''' Reapplies ribbon tool states each time a row is activated. The row comes from the grid's
    ''' ActiveRow and may be Nothing.
    ''' </summary>
    Private Sub modulesGrid_afterRowActivate(sender As Object, e As EventArgs) Handles modulesGrid.AfterRowActivate

        Dim row As UltraGridRow = CType(sender, UltraGrid).ActiveRow

        ' Enable all Maintenance and Search tools when modules grid is active
        mModulesRibbon.SetRibbonGroupToolsState("modulesMaintGroup", True, Nothing)
        ' Both groups are first enabled in full; the entity rules below then call again for the
        ' maintenance group, passing lists of tool keys.
        mModulesRibbon.SetRibbonGroupToolsState("modulesSearchGroup", True, Nothing)

        ' add module specific rules here
        If (modulesGrid.Tag.Item("entity") = "PNLCAND") Then
            ' disabled new
            mModulesRibbon.SetRibbonGroupToolsState("modulesMaintGroup", True, {"modulesNew"})
        End If

        ' The PAYORGS rule applies only to users whose type is not Admin, and lists the New, Edit
        ' and Delete tools.
        If (modulesGrid.Tag.Item("entity") = "PAYORGS") And (USER_TYPE() <> UserType.Admin) Then
            ' disabled new
            mModulesRibbon.SetRibbonGroupToolsState("modulesMaintGroup", True, {"modulesNew", "modulesEdit", "modulesDelete"})
        End If

        With MainToolbarManager.Tools("modulesNotesEdit")
            ' The tool's Tag holds whether the tool is permitted, and it is converted to the
            ' Enabled state.
            .SharedProps.Enabled = CBool(.SharedProps.Tag)
        End With

        ' The Attachments tool is changed only when its Tag allows it. Its caption shows the count
        ' from the hidden column that GridHighlightAttachments adds.
        If CBool(MainToolbarManager.Tools("modulesAttach").SharedProps.Tag) Then
            If (row Is Nothing) Then
                ' Disable the Attachment Control
                With MainToolbarManager.Tools("modulesAttach").SharedProps
                    .Caption = "Attachments"
                    .Enabled = False
                End With
            Else
                ' Default the caption and Enable
                With MainToolbarManager.Tools("modulesAttach").SharedProps
                    .Caption = SetAttachmentCaption(CType(row.GetCellValue("HIDDEN_ATTACH_COUNT"), String))
                    .Enabled = True
                End With

            End If
        End If

        ' Enable/Disable the Application button depending on the selection
        If CBool(MainToolbarManager.Tools("Application").SharedProps.Tag) Then
            ' The Application tool is enabled only while a row is active, and only when its Tag
            ' allows it.
            If (row Is Nothing) Then
                MainToolbarManager.Tools("Application").SharedProps.Enabled = False
            Else
                MainToolbarManager.Tools("Application").SharedProps.Enabled = True
            End If
        End If

    End Sub

#End Region

End Class
