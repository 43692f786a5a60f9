' Runs the custom-field save for HR records and drives the queries explorer bar on the main form.
' A save validates the custom field group, stores it, and refreshes the record grid. It then
' starts workflows, either from the environment's "UpdatedFields" list or through a
' START_WORK_FLOWS XML request. The explorer bar is rebuilt from layout XML plus the report
' server's reports, then reordered by user preferences. Group and item context menus send every
' click to one handler that dispatches on caption text, so captions in the builders and the Select
' Case must match exactly.
Imports Infragistics.Excel
Imports GarraRia
Imports System.IO
Imports GarraRia.ReportService
Imports System.Text.RegularExpressions
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs hrRecordUDFGroups.Tag to hold the EntityUDFs group and hrRecordUDFSave.Tag to hold the
    ''' record's SEQ_ID before the click. A failed mandatory check ends the click with nothing saved
    ''' and no workflows started.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles hrRecordUDFSave.Click
        Dim sUpdate As String
        Dim thisUDFGroup As EntityUDFs
        Dim sDate As String
        Dim sTime As String
        Dim sUpdatedFields As String
        Dim sFields() As String
        Dim vField As String
        Dim iLower As Integer
        Dim sFieldName As String
        Dim sOperator As String
        Dim sValue As String
        Dim sValue2 As String

        thisUDFGroup = hrRecordUDFGroups.Tag
        Try
            ' Mandatory validation runs before warning validation, so the warning prompt is only
            ' reached once every mandatory field is set.
            thisUDFGroup.ValidateMandatoryFields()
            thisUDFGroup.ValidateWarningFields()
            thisUDFGroup.SaveUDFData(hrRecordUDFSave.Tag, thisUDFGroup.Entity)

            'refresh grid
            If (hrRecordGrid.Tag IsNot Nothing) AndAlso TypeOf hrRecordGrid.Tag IsNot String Then
                ' The grid is reloaded only when its Tag holds a non-string object.
                ReloadGrid(hrRecordGrid)
            End If
        Catch exceptionWarning As UDFWarnFieldNotSetException
            ' Yes saves despite the unset warning fields and goes on to the workflow step, but the
            ' grid reload inside the Try is not reached. No leaves the data unsaved.
            If MsgBox("Some fields have not been set. Are you sure you want to continue?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Custom") = MsgBoxResult.Yes Then
                thisUDFGroup.SaveUDFData(hrRecordUDFSave.Tag, thisUDFGroup.Entity)
            Else
                Exit Sub
            End If
        Catch exceptionMandatory As UDFMandatoryFieldNotSetException
            MsgBox(exceptionMandatory.Message, MsgBoxStyle.Exclamation, "Custom")
            Exit Sub
        End Try

        ' Date and time are captured once after the save; they are only used as the audit fields
        ' of the XML request.
        sDate = gfncDateToDB(Date.Today)
        sTime = Date.Now.ToString("HH:mm:ss")

        If gfncIsHRRecord(thisUDFGroup.Entity) Then
            ' Entries are separated by ";" and each needs at least four comma-separated parts, or
            ' the Split indexing raises. For example "GRADE,=,A,B" gives field GRADE, operator
            ' "=", value A and second value B.
            sUpdatedFields = GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("UpdatedFields")
            If Trim(sUpdatedFields).Length <> 0 Then
                sFields = Split(sUpdatedFields, ";")
                For iLower = 0 To sFields.Length - 1
                    vField = sFields(iLower)
                    sFieldName = Split(vField, ",")(0)
                    sOperator = Split(vField, ",")(1)
                    sValue = Split(vField, ",")(2)
                    sValue2 = Split(vField, ",")(3)
                    ' Fresh output holders are passed for each entry; their results are not read
                    ' afterwards.
                    Dim rs As ADODB.Recordset = Nothing
                    Dim navigateAction As String = ""
                    Dim entityNum As String = ""
                    gsubStartWorkFlow(sFieldName, sOperator, sValue, sValue2, rs, navigateAction, entityNum)
                Next iLower
            End If
            ' Cleared after the loop so the same pending field changes do not start workflows
            ' again on the next save.
            GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("UpdatedFields") = ""
        Else
            Dim thisEntSeq As ADODB.Recordset = Nothing
            ' Apostrophes in the employee id are doubled so it stays inside its SQL quotes.
            Dim sSQL = "SELECT * FROM " & thisUDFGroup.Entity & " " & VARIATION_WHERE() & _
                "AND EMP_ID = '" & Replace(empId, "'", "''") & "' "
            ' A numeric SEQ_ID is appended unquoted; any other type is quoted with apostrophes
            ' doubled.
            If gfncNumericSEQ_ID(thisUDFGroup.Entity) Then
                sSQL = sSQL & "AND SEQ_ID = " & hrRecordUDFSave.Tag
            Else
                sSQL = sSQL & "AND SEQ_ID = '" & Replace(CStr(hrRecordUDFSave.Tag), "'", "''") & "'"
            End If

            gfncEnquiryRecordSet(sSQL, thisEntSeq)

            ' Identifies the saved record by entity, variation, employee and SEQ_ID, with the
            ' audit date and time captured above.
            sUpdate = "<Arguments><REQUEST>START_WORK_FLOWS</REQUEST><ENTITY_ID>" & thisUDFGroup.Entity & "</ENTITY_ID><VARIATION_ID>" & VARIATION_ID() & "</VARIATION_ID><EMP_ID>" & empId & "</EMP_ID><SEQ_ID>" & hrRecordUDFSave.Tag & "</SEQ_ID>" & "<AUDIT_DATE>" & sDate & "</AUDIT_DATE>" & "<AUDIT_TIME>" & sTime & "</AUDIT_TIME></Arguments>"
            gsubXMLRequest(sUpdate)

        End If

    End Sub
    ''' <summary>
    ''' The "dashboard" cache entry is removed even when the XML is empty; in that case the bar is
    ''' left as it was. Events are switched off and drawing suspended while groups are rebuilt, and
    ''' both are restored at the end.
    ''' </summary>
    Private Sub PopulateQueriesExplorerBar(xmlData As String)
        Dim QueryGroup As DrarovikLayoutGroup
        Dim QueryGroupItem As DrarovikLayoutGroupItem
        Dim ExplorerBarTag As ExpBarTagItem
        Dim bar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Dim group As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim layout As DrarovikLayout
        Dim ssrsQueries As List(Of CatalogItem)
        Dim ssrsQuery As CatalogItem
        Dim ssrsTag As ExpBarTagItem
        Dim groupOrderString As String

        Cache.Remove("dashboard")
        If xmlData = String.Empty Then Exit Sub

        layout = New DrarovikLayout(xmlData)
        bar = queriesExplorerBar
        bar.EventManager.AllEventsEnabled = False
        bar.SuspendLayout()
        bar.BeginUpdate()
        bar.Groups.Clear()

        For Each QueryGroup In layout.Groups
            group = bar.Groups.Add(QueryGroup.Key, QueryGroup.Name)
            ' Each new group is selected in turn, so the last layout group ends up selected.
            bar.SelectedGroup = group
            For Each QueryGroupItem In QueryGroup.Items
                ExplorerBarTag = New ExpBarTagItem
                ExplorerBarTag.FormLocking = Desktop.Forms.FormLocking.None
                ExplorerBarTag.FormButtons = QueryGroupItem.MaintenanceButtons
                ' The item key is the query key, which later context-menu actions and drops use.
                ' The Tag carries no form locking and the query's maintenance buttons.
                group.Items.Add(QueryGroupItem.Key, QueryGroupItem.Name).Tag = ExplorerBarTag
            Next
        Next

        ' The "SSRS" key is checked by ItemDropped. The group is only added when at least one
        ' report is returned, and item keys are report paths. Any failure is swallowed, so the
        ' layout groups still show.
        Try
            ssrsQueries = ReportFunctions.GetExternalSSRSReports()
            If ssrsQueries IsNot Nothing Then
                If ssrsQueries.Count >= 1 Then
                    group = bar.Groups.Add("SSRS", "Reporting Services")
                    For Each ssrsQuery In ssrsQueries
                        item = group.Items.Add(ssrsQuery.Path, ssrsQuery.Name)
                        ssrsTag = New ExpBarTagItem()
                        ssrsTag.FormLocking = Desktop.Forms.FormLocking.None
                        ssrsTag.FormButtons = Nothing
                        item.Tag = ssrsTag
                    Next
                End If
            End If
        Catch ex As Exception
            'User will not be able to view SSRS queries if WebService fails.
        End Try


        'move custom folders to top
        userPrefs.Queries.GroupsOrder.Reverse()

        ' GroupsOrder is reversed first so that inserting each group at index 0 leaves the first
        ' preferred group on top. For example, [A,B,C] reversed is [C,B,A]; inserting C, then B,
        ' then A at position 0 gives A,B,C. Names with no matching group are skipped.
        For Each groupOrderString In userPrefs.Queries.GroupsOrder
            If queriesExplorerBar.Groups.Exists(groupOrderString) Then
                Dim existingGroup As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = queriesExplorerBar.Groups(groupOrderString)
                queriesExplorerBar.Groups.Remove(existingGroup)
                queriesExplorerBar.Groups.Insert(0, existingGroup)
            End If
        Next groupOrderString

        ' Reverse changes the list in place, so it is reversed back to keep the saved preference
        ' order intact.
        userPrefs.Queries.GroupsOrder.Reverse()

        queriesExplorerBar.NavigationMaxGroupHeaders = userPrefs.Queries.NavMaxGroupHeaders

        bar.EndUpdate()
        bar.ResumeLayout()
        bar.EventManager.AllEventsEnabled = True
        bar = Nothing
    End Sub
    ''' <summary>
    ''' The queriesMe button picks "ME" or "NOTME". That value is kept in the selected ribbon tab's
    ''' Tag and, with the query type, chooses the list that rebuilds the bar.
    ''' </summary>
    Private Sub QueryComboBox_ValueChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolEventArgs)
        Dim sWho As String
        ' Handler for the ValueChanged event
        If CType(MainToolbarManager.Tools("queriesMe"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            sWho = "ME"
        Else
            sWho = "NOTME"
        End If
        MainToolbarManager.Ribbon.SelectedTab.Tag = sWho
        PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(sWho, GetQueryType()))
        ' The ribbon is reset after the rebuild because no query is selected any more.
        mQueriesRibbon.DefaultRibbonState()
    End Sub
#Region " EB Context Menu "
    Private Sub queriesExplorerBar_NavigationContextMenuInitializing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableNavigationContextMenuInitializingEventArgs) Handles queriesExplorerBar.NavigationContextMenuInitializing
        ' Only clicks on a group's area or header get the group menu; any other pane area shows no
        ' menu.
        If (e.ClickArea = Infragistics.Win.UltraWinExplorerBar.NavigationPaneClickArea.GroupControlArea) Or (e.ClickArea = Infragistics.Win.UltraWinExplorerBar.NavigationPaneClickArea.GroupHeader) Then
            e.NavigationContextMenu = BuildExplorerBarGroupContextMenu(e.ResetMenu, e.Group)
        Else
            e.Cancel = True
        End If
    End Sub
    Private Sub queriesExplorerBar_ContextMenuInitializing(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.CancelableContextMenuInitializingEventArgs) Handles queriesExplorerBar.ContextMenuInitializing
        ' Group captions get the group menu and items get the item menu; clicks elsewhere are
        ' cancelled.
        If (e.ClickArea = Infragistics.Win.UltraWinExplorerBar.ClickArea.GroupCaption) Or (e.ClickArea = Infragistics.Win.UltraWinExplorerBar.ClickArea.GroupCaptionAdditional) Then
            e.ContextMenu = BuildExplorerBarGroupContextMenu(e.ResetMenu, e.Group)
        ElseIf e.ClickArea = Infragistics.Win.UltraWinExplorerBar.ClickArea.Item Then
            e.ContextMenu = BuildExplorerBarItemContextMenu(e.ResetMenu, e.Item)
        Else
            e.Cancel = True
        End If


    End Sub
    ''' <summary>
    ''' The menu passed in is cleared and refilled. Delete and Rename carry the group key in Tag;
    ''' Add Group needs none.
    ''' </summary>
    Private Function BuildExplorerBarGroupContextMenu(menu As ContextMenu, group As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup) As ContextMenu
        Dim menuItem As Infragistics.Win.IGControls.IGMenuItem
        menu.MenuItems.Clear()
        ' Add New Group
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Add Group", AddressOf ExplorerBarContextMenuClick)
        menu.MenuItems.Add(menuItem)

        ' Delete Group
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Delete Group", AddressOf ExplorerBarContextMenuClick)
        menuItem.Tag = group.Key
        menu.MenuItems.Add(menuItem)

        ' Rename Group
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Rename Group", AddressOf ExplorerBarContextMenuClick)
        menuItem.Tag = group.Key
        menu.MenuItems.Add(menuItem)
        Return menu
    End Function

    ''' <summary>
    ''' Every item entry carries the explorer bar item itself in Tag, so the handler can read its
    ''' key, text, group and index.
    ''' </summary>
    Private Function BuildExplorerBarItemContextMenu(menu As ContextMenu, item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem) As ContextMenu
        Dim menuItem As Infragistics.Win.IGControls.IGMenuItem
        menu.MenuItems.Clear()
        ' Rename Query
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Change Query Name", AddressOf ExplorerBarContextMenuClick)
        menuItem.Tag = item
        menu.MenuItems.Add(menuItem)
        ' Copy Query Reference to Clipboard
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Copy Query Reference to Clipboard", AddressOf ExplorerBarContextMenuClick)
        menuItem.Tag = item
        menu.MenuItems.Add(menuItem)
        ' Duplicate Query
        menuItem = New Infragistics.Win.IGControls.IGMenuItem("Duplicate Query", AddressOf ExplorerBarContextMenuClick)
        menuItem.Tag = item
        menu.MenuItems.Add(menuItem)
        Return menu
    End Function
    Private Sub ExplorerBarContextMenuClick(sender As Object, e As EventArgs)
        Dim menuItem As Infragistics.Win.IGControls.IGMenuItem
        Dim groupName As String, groupId As String
        Dim groupToDelete As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim itemToRename As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim oldName As String, newName As String, key As String
        Dim exportXml As String
        Dim thisItem As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim newItem As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim objQuery As Object = Nothing
        menuItem = CType(sender, Infragistics.Win.IGControls.IGMenuItem)
        ' Dispatch is on the exact caption text set in the two menu builders.
        Select Case CStr(menuItem.Text)
            Case "Add Group"
                groupName = InputBox("Enter name", "New Query Group")
                ' InputBox returns an empty string on Cancel as well, so both abort.
                If groupName = String.Empty Then Exit Sub
                ' With an empty id the update creates the group, and the id it returns becomes the
                ' new bar group's key.
                groupId = DrarovikEnv.Xml.QueryGroupUpdate(String.Empty, groupName)
                queriesExplorerBar.Groups.Add(groupId, groupName)
            Case "Delete Group"
                groupId = CStr(menuItem.Tag)
                groupToDelete = queriesExplorerBar.Groups(groupId)
                ' The group keyed by the user's id is never deleted; the click is silently
                ' ignored.
                If groupToDelete.Key = DrarovikEnv.UserId Then Exit Sub

                ' Only empty groups can be deleted.
                If groupToDelete.Items.Count >= 1 Then
                    MsgBox("This query group can not be deleted because it contains queries.", MsgBoxStyle.Information, "Delete Query Group")
                    Exit Sub
                End If
                If MsgBox("Are you sure you want to delete query group '" & groupToDelete.Text & "'?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Delete Query Group") = MsgBoxResult.Yes Then
                    DrarovikEnv.Xml.QueryGroupDelete(GetGroupId(groupId))
                    ' The group is removed from the bar only after the delete has been sent.
                    queriesExplorerBar.Groups.Remove(groupToDelete)
                End If
            Case "Rename Group"
                groupId = CStr(menuItem.Tag)
                oldName = queriesExplorerBar.Groups(groupId).Text

                newName = InputBox("Enter name", "Query Group Name", oldName)
                ' An empty or unchanged name is ignored. A name over 30 characters, for example
                ' one of 31, is rejected before anything is saved.
                If (newName = String.Empty) OrElse (newName = oldName) Then Exit Sub
                If newName.Length > 30 Then
                    MsgBox("The maximum length of a group name is 30 characters.", MsgBoxStyle.OkOnly, "Rename Group")
                    Exit Sub
                End If
                DrarovikEnv.Xml.QueryGroupUpdate(groupId, newName)
                queriesExplorerBar.Groups(groupId).Text = newName
            Case "Change Query Name"
                itemToRename = CType(menuItem.Tag, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem)
                key = itemToRename.Key
                oldName = itemToRename.Text
                newName = InputBox("Enter name", "Query Name", oldName)
                If (newName = String.Empty) OrElse (newName = oldName) Then Exit Sub
                ' Only the name argument is filled. On a False result the last error is shown and
                ' the item keeps its old text.
                If DrarovikEnv.Xml.QuerySaveDef(key, String.Empty, newName, String.Empty) = False Then
                    MsgBox(DrarovikEnv.Xml.GetLastError(), MsgBoxStyle.OkOnly, "Change Query Name")
                    Exit Sub
                End If
                itemToRename.Text = newName
                ' If the grid is showing this query (its Tag dictionary's "queryId" equals the
                ' key), its caption is rebuilt. For example, key Q12 renamed to Leavers gives
                ' "(Q12) Leavers".
                If (queriesGrid.Tag IsNot Nothing) AndAlso (DirectCast(queriesGrid.Tag, Dictionary(Of String, String))("queryId") = key) Then
                    queriesGrid.Text = "(" & key & ") " & newName
                End If
            Case "Copy Query Reference to Clipboard"
                ' Copies the query key. The clipboard is tried up to 5 times, 200 ms apart, and
                ' False means the data is not kept after the application exits.
                Clipboard.SetDataObject(CType(menuItem.Tag, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem).Key, False, 5, 200)
            Case "Duplicate Query"
                thisItem = DirectCast(menuItem.Tag, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem)

                exportXml = String.Empty
                ' The export arguments start with the source query's key as CODE_ID.
                gsubAddArgument(exportXml, "CODE_ID", thisItem.Key)

                If gfncOpenClass("HRQUERY", objQuery) = True Then
                    ' The late-bound query object exports into the string and then imports from
                    ' it. The new item's key and caption are read from the NEW_QUERY_ID and
                    ' DESCRIPTION arguments in that string.
                    objQuery.ExportQuery(exportXml)
                    objQuery.ImportQuery(exportXml)
                    ' The copy is placed directly after the original in the same group and shares
                    ' its Tag object.
                    newItem = thisItem.Group.Items.Insert(thisItem.Index + 1, gfncGetArgument(exportXml, "NEW_QUERY_ID"), gfncGetArgument(exportXml, "DESCRIPTION"))
                    newItem.Tag = thisItem.Tag
                End If
                objQuery = Nothing
        End Select
    End Sub

    Private Sub queriesExplorerBar_ItemDropped(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemDroppedEventArgs) Handles queriesExplorerBar.ItemDropped
        Dim groupId As String
        ' Reporting Services lists the report server's reports, not saved queries: a query dropped
        ' there goes back to its own group and nothing is stored.
        If e.Item.Group.Key = "SSRS" Then
            e.Item.Group.Items.Remove(e.Item)
            e.OriginalGroup.Items.Add(e.Item)
            Exit Sub
        End If
        ' A query dropped into the group keyed by the user's id is stored with a "NULL" group.
        If e.Item.Group.Key = DrarovikEnv.UserId Then
            groupId = "NULL"
        Else
            groupId = e.Item.Group.Key
        End If
        ' Only the group argument is sent, so the drop changes nothing but the query's group.
        DrarovikEnv.Xml.QuerySaveDef(e.Item.Key, GetGroupId(groupId), "", "")
    End Sub
#End Region
    Private Sub queriesGrid_AfterRowActivate(sender As Object, e As EventArgs) Handles queriesGrid.AfterRowActivate
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = DirectCast(sender, Infragistics.Win.UltraWinGrid.UltraGrid).ActiveRow
        ' With no active row, or a group-by row, the details tools are disabled. A data row
        ' enables the HR card tool, and view and edit follow the boolean kept in each tool's
        ' SharedProps.Tag.
        If row Is Nothing OrElse row.IsGroupByRow = True Then
            mQueriesRibbon.SetRibbonGroupToolsState("queriesDetailsGroup", False)
        Else
            MainToolbarManager.Tools("queriesHRCard").SharedProps.Enabled = True
            MainToolbarManager.Tools("queriesViewRecord").SharedProps.Enabled = CBool(MainToolbarManager.Tools("queriesViewRecord").SharedProps.Tag)
            MainToolbarManager.Tools("queriesEditRecord").SharedProps.Enabled = CBool(MainToolbarManager.Tools("queriesEditRecord").SharedProps.Tag)
        End If
    End Sub
End Class
