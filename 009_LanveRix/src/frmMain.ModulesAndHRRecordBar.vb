' Handles ribbon tool clicks for the modules grid screen and builds the tree in the HR Record
' explorer bar. ModulesToolClick reads the grid's Tag dictionary and dispatches on the tool's
' ribbon group key to attachments, notes, search, workflow status updates, tab closing, URL launch
' or the bureau workbench. PopulateHRRecordExplorerBar builds the tree either from ADMDLIST
' display lists through PopulateHRRecordUserDefined or, when that adds nothing, from
' PopulateHRRecordBBL. PopulateHRRecordUserDefined filters items against HRRecordFunctions.xml,
' which LoadHRRecordFunctions reads, and against ADMFDAC rows for the access id that UsersAccessId
' picks.
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Text
Imports GarraRia.SharedObjects
Imports GarraRia.DotNetFunctions
Imports GarraRia.DotNetEnquiries
Imports GarraRia.DotNetDialogues
Imports GarraRia.HRAccessFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRFormFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRMessages
Imports GarraRia.HRWordFunctions
Imports LanveRix.HRFunctions
Imports GarraRia.DTO

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinEditors

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "MODULES SCREEN"

    Private Sub ModulesToolClick(ByVal tool As ToolBase)
        Dim ultraGrid As UltraGrid = Me.modulesGrid
        ' The grid's Tag must hold a string dictionary; the branches below read its primaryKey,
        ' entity, searchForm and searchFormMode entries, and a missing key throws
        ' KeyNotFoundException.
        Dim toolProps As Dictionary(Of String, String) = DirectCast(ultraGrid.Tag, Dictionary(Of String, String))

        ' Dispatches on the ribbon group first, then on the tool key inside the group, so one key
        ' may be reused in different groups.
        Select Case tool.OwningRibbonGroup.Key
            Case "modulesMaintGroup"
                LoadGridMaintenanceForm(tool.Key, ultraGrid, mModulesRibbon)
            Case "modulesGridGroup"
                GridToolClick(tool.Key, ultraGrid)
            Case "modulesOfficeGroup"
                OfficeToolClick(tool.Key, ultraGrid)
            Case "modulesDisplayGroup"
                If tool.Key = "modulesNotesShow" Then
                    Dim st As StateButtonTool = DirectCast(tool, StateButtonTool)
                    ' The notes toggle maps straight onto the band's auto-preview rows, so the
                    ' note text appears under each row while the button is checked.
                    ultraGrid.DisplayLayout.Bands(0).AutoPreviewEnabled = st.Checked
                End If
            Case "modulesOtherGroup"
                If tool.Key = "modulesAttach" Then

                    Dim modulesRecordId As String = ultraGrid.ActiveRow.GetCellValue(toolProps("primaryKey"))
                    Dim empId As String = String.Empty
                    ' PAYAUDDET rows are treated as PAYINPDET for attachments, so both entities
                    ' share one attachment store.
                    Dim modulesEntity = IIf(toolProps("entity") = "PAYAUDDET", "PAYINPDET", toolProps("entity")).ToString()
                    ' The employee id comes from an EMP_ID cell when the grid has one; vacancy and
                    ' candidate grids get the fixed markers VACANCY or CANDIDATE, and any other
                    ' entity keeps an empty string.
                    If ultraGrid.ActiveRow.Cells.Exists("EMP_ID") Then
                        empId = Convert.ToString(ultraGrid.ActiveRow.GetCellValue("EMP_ID"))
                    ElseIf modulesEntity = "PNLVACANT" Then
                        empId = "VACANCY"
                    ElseIf modulesEntity = "PNLCAND" Then
                        empId = "CANDIDATE"
                    End If

                    DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", modulesRecordId, modulesEntity)

                    If modulesEntity = "PNLCAND" Then
                        ' Candidate keys are normalised through an integer before the row is
                        ' highlighted, so "00042" becomes "42"; a non-numeric key here throws.
                        modulesRecordId = CInt(modulesRecordId).ToString()
                    End If

                    ' Runs after the attachments form returns, so the highlight and the caption
                    ' below reflect any attachments just added or removed.
                    GridHighlightAttachmentRow(modulesEntity, modulesRecordId, empId, ultraGrid.ActiveRow, userPrefs.Grid.AttachmentsTextColour, ultraGrid.DisplayLayout.Appearance.ForeColor)
                    DirectCast(MainToolbarManager.Tools("modulesAttach").SharedProps, ToolPropsBase).Caption = SetAttachmentCaption(ultraGrid.ActiveRow.GetCellValue("HIDDEN_ATTACH_COUNT"))
                ElseIf tool.Key = "modulesNotesEdit" Then
                    UpdateNoteText(ultraGrid.ActiveRow, toolProps("entity"), toolProps("primaryKey"))
                    ultraGrid.Refresh()
                End If
            Case "modulesSearchGroup"
                If tool.Key = "modulesSearch" Then
                    Dim searchFormMode As String() = Nothing
                    ' A search mode is passed to the search form only when configured; otherwise
                    ' Nothing is passed.
                    If toolProps("searchFormMode") <> String.Empty Then
                        searchFormMode = {toolProps("searchFormMode")}
                    End If
                    DrarovikEnv.Forms.LaunchVB6Form(toolProps("searchForm"), searchFormMode)
                    ' The grid is reloaded after the search form closes, so whatever it changed is
                    ' shown.
                    LoadDataIntoGrid(ultraGrid)
                End If
            Case "modulesWFStatusGroup"
                If tool.Key = "modulesChangeWFStatus" Then
                    ' At least one selected row is required; the active row alone does not count.
                    If ultraGrid.Selected.Rows.Count <= 0 Then
                        MsgBox("At least one transaction must be selected.", MsgBoxStyle.OkOnly, "Selection")
                    Else
                        Dim wfStatusTool As ComboBoxTool = DirectCast(MainToolbarManager.Tools("modulesWFStatus"), ComboBoxTool)

                        ' Get newStatus_ID and newStatus_DESC for this selection
                        ' of Work Flow status. These used to update PAYINPDET
                        Dim newStatus_ID As String = wfStatusTool.Value
                        Dim newStatus_DESC As String = wfStatusTool.Text

                        ' An empty combo value means no status is chosen, and the whole update is
                        ' abandoned before the confirmation prompt.
                        If newStatus_ID = String.Empty Then
                            MsgBox("No status has been selected.", MsgBoxStyle.Critical, "Set Status")
                            Exit Sub
                        End If

                        ' Confirm the update
                        If MsgBox("Are you sure you want to change the selected transaction(s) to " & _
                                  newStatus_DESC & ".", _
                                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                            Dim hasStatusIdColumn As Boolean = ultraGrid.DisplayLayout.Bands(0).Columns.Exists("STATUS_ID")
                            Dim xmldata As String = String.Empty

                            ' Loop through selected list, and update those which are not already 
                            ' the newly selected status of Work Flow
                            For Each row As UltraGridRow In ultraGrid.Selected.Rows
                                If hasStatusIdColumn AndAlso _
                                (row.GetCellValue("STATUS_ID") <> newStatus_ID Or row.GetCellValue("STATUS_ID") <> newStatus_DESC) Then

                                    ' Each row's record is fetched fresh from the store, so the
                                    ' status check below uses the stored value rather than the
                                    ' grid cell.
                                    xmldata = DrarovikEnv.Xml.RetrieveRecord("PAYINPDET", CStr(row.GetCellValue(toolProps("primaryKey"))), "", "")
                                    ' Rows whose stored STATUS_ID already equals the new status
                                    ' are not written.
                                    If gfncGetArgument(xmldata, "STATUS_ID") <> newStatus_ID Then
                                        ' These arguments turn the fetched record into an amend
                                        ' request (MODE A) on PAYINPDET that carries only the new
                                        ' STATUS_ID change.
                                        gsubAddArgument(xmldata, "REQUEST", "UPDATES")
                                        gsubAddArgument(xmldata, "ACTIVITY", "PAYINPDET")
                                        gsubAddArgument(xmldata, "MODE", "A")
                                        gsubAddArgument(xmldata, "AUTH_LEVEL", "0")
                                        gsubAddArgument(xmldata, "STATUS_ID", newStatus_ID)
                                        DrarovikEnv.Xml.UpdateRecord(xmldata)
                                    End If
                                End If
                            Next
                            ' The grid is reloaded once, after every selected row has been
                            ' processed.
                            ReloadGrid(ultraGrid)
                        End If
                    End If
                End If
            Case "modulesCloseGroup"
                If tool.Key = "modulesClose" Then
                    ' Looks up the screen for the selected ribbon tab so that its hosted forms can
                    ' be closed before the tab is hidden.
                    Dim rs As RibbonScreen = ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key)
                    ' Forms are only closed when the container holds more than one control.
                    If rs.FormContainer.Controls.Count > 1 Then
                        For Each mdiform In rs.FormContainer.Controls
                            ' Only the exact base type is matched. Forms derived further down from
                            ' Form or frmDrarovikMaint are not closed.
                            If mdiform.GetType().BaseType Is GetType(Form) Then
                                CType(mdiform, Form).Close()
                            ElseIf mdiform.GetType().BaseType Is GetType(GarraRia.frmDrarovikMaint) Then
                                CType(mdiform, GarraRia.frmDrarovikMaint).Close()
                            End If
                        Next
                    End If

                    'Close Desktop tab
                    MainToolbarManager.Ribbon.SelectedTab.Visible = False
                    ' After the tab is hidden the ribbon moves to Home, so it never stays on a
                    ' hidden tab.
                    MainToolbarManager.Ribbon.SelectedTab = MainToolbarManager.Ribbon.Tabs("Home")
                End If
            Case "modulesApplicationGroup"
                If tool.Key = "Application" Then
                    ' The URL is built from the active row's primary key, and Process.Start opens
                    ' it with the system's default handler.
                    Dim url As String = gsubApplicationUrlBuilder(ultraGrid.ActiveRow.GetCellValue(toolProps("primaryKey")))
                    Process.Start(url)
                End If
            Case "modulesBureau"
                If tool.Key = "performBtn" Then
                    If ultraGrid.Selected.Rows.Count = 0 Then
                        MsgBox("Please select at least one organisation from the grid. (Multi-select by holding Ctrl key)" _
                               , MsgBoxStyle.Exclamation, "Notification")
                    Else
                        ' The workbench gets the grid's current selection and runs non-modally;
                        ' control returns here at once.
                        Dim frm As New frmBureauProcess
                        frm.selectedRows = ultraGrid.Selected.Rows
                        frm.Text = "Bureau Workbench"
                        ' The form icon path comes from the form-icon config entry resolved as a
                        ' resource; if that file is missing, the Icon constructor throws.
                        Dim icoLocation As String = gfncGetResource(GarraRia.GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon"), "")
                        Dim ico As Icon = New Icon(icoLocation)
                        frm.Icon = ico
                        ' When the workbench closes, the modules grid is reloaded and its
                        ' selection cleared.
                        AddHandler frm.FormClosed, AddressOf mBureauProcess_FormClosed
                        frm.Show()
                    End If
                End If

                If tool.Key = "btnSearchBureau" Then
                    FilterPayOrgsList()
                End If

                If tool.Key = "btnSelectAll" Then
                    ' Select All adds every row, including rows in child bands, to the selection.
                    ultraGrid.Selected.Rows.AddRange(CType(ultraGrid.Rows.All, UltraGridRow()))
                End If

                If tool.Key = "btnDeselectAll" Then
                    ultraGrid.Selected.Rows.Clear()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reloading first and then clearing the selection leaves no rows selected from the grid as it
    ''' was before the workbench ran.
    ''' </summary>
    Private Sub mBureauProcess_FormClosed(sender As Object, e As EventArgs)
        ReloadGrid(Me.modulesGrid)
        Me.modulesGrid.Selected.Rows.Clear()
    End Sub

#End Region

#Region "HR RECORD EXPLORER BAR"

    ''' <summary>
    ''' Reads HRRecordFunctions.xml into a dictionary keyed by the text of each Function's keyField
    ''' child, with the valueField child's text as item. For example, called with ("Uniface",
    ''' "Key"), a Function whose Uniface is PAYF0025 is stored under PAYF0025. The availability flag
    ''' comes from the Function's Group child and the parameter flags below.
    ''' </summary>
    Private Function LoadHRRecordFunctions(keyField As String, valueField As String) As Dictionary(Of String, HRRecordFunction)
        Dim resourceFlags As New Dictionary(Of String, Boolean)

        ' In HESA-only mode the APPMODPNL group is always enabled; otherwise it follows the ADM
        ' parameter.
        If isHESAOnly Then
            resourceFlags.Add("APPMODPNL", True)
        Else
            ' A parameter counts as on only when its trimmed, upper-cased value is YES, so " yes "
            ' is on and "Y" is off.
            resourceFlags.Add("APPMODPNL", UCase(Trim(gGetParameter(String.Empty, "ADM", "APPMODPNL", "", ""))) = "YES")
        End If
        resourceFlags.Add("PAYROLCALC", UCase(Trim(gGetParameter(String.Empty, "PAY", "PAYROLCALC", "", ""))) = "YES")
        resourceFlags.Add("USESESSCON", UCase(Trim(gGetParameter(String.Empty, "PAY", "USESESSCON", "", ""))) = "YES")

        Dim output As New Dictionary(Of String, HRRecordFunction)

        ' The file sits at a fixed path under the application root; if it is missing, FileStream
        ' throws and no dictionary is returned.
        Using reader As New XmlTextReader(New FileStream(gfncGetAppRootPath() & "\HRRecord\Resources\HRRecordFunctions.xml", System.IO.FileMode.Open, System.IO.FileAccess.Read))
            reader.WhitespaceHandling = WhitespaceHandling.None
            ' With no resolver set, the reader fetches no external DTDs or entities.
            reader.XmlResolver = Nothing
            Dim currentItemKey As String = String.Empty
            Dim currentItemValue As String = String.Empty
            Dim currentHRRecordFunction As New HRRecordFunction()

            Do While reader.Read
                If reader.IsStartElement AndAlso reader.Name = "Function" Then
                    currentItemValue = String.Empty
                    ' Reads the child elements of one Function until its end tag; each matching
                    ' child's text is taken with ReadString.
                    Do While reader.Read
                        Select Case reader.Name
                            Case keyField           'Key node
                                currentItemKey = reader.ReadString()
                            Case valueField         'Value node
                                currentHRRecordFunction.item = reader.ReadString()
                            Case "Group"            'Group node
                                currentItemValue = reader.ReadString()
                        End Select

                        If reader.Name = "Function" AndAlso _
                        reader.NodeType = XmlNodeType.EndElement Then
                            ' When a key already exists, the later Function is skipped and the
                            ' first one read keeps the key.
                            If output.ContainsKey(currentItemKey) Then
                                Exit Do
                            End If

                            ' A Function with no Group child is always available.
                            If currentItemValue = String.Empty Then
                                currentHRRecordFunction.available = True
                            Else
                                ' PAYF0025, as key or item, depends on USESESSCON instead of its
                                ' own group when PAYROLCALC is off; with PAYROLCALC off and
                                ' USESESSCON YES it stays available.
                                If (currentItemKey = "PAYF0025" Or _
                                currentHRRecordFunction.item = "PAYF0025") AndAlso Not resourceFlags("PAYROLCALC") Then
                                    currentItemValue = "USESESSCON"
                                End If

                                ' The Group text must be APPMODPNL, PAYROLCALC or USESESSCON; any
                                ' other value throws KeyNotFoundException.
                                currentHRRecordFunction.available = resourceFlags(currentItemValue)
                            End If

                            'Add the record
                            output.Add(currentItemKey, currentHRRecordFunction)
                            'Commence processing next node
                            Exit Do
                        End If
                    Loop
                End If
            Loop
        End Using

        Return output
    End Function


    Private Sub PopulateHRRecordExplorerBar()
        ' Clears earlier groups so that repopulating does not add a second HR Record group.
        If Me.hrRecordExplorerBar.HasChildren Then
            Me.hrRecordExplorerBar.Groups.Clear()
        End If

        Dim hrRecordContainerText = "HR Record"
        Dim hrRecordContainer = Me.hrRecordExplorerBar.Groups.Add(hrRecordContainerText, hrRecordContainerText)
        ' The group uses the ControlContainer style so that it can host the tree control added
        ' below.
        hrRecordContainer.Settings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer

        Dim hrRecordTree = ExplorerBarTreeContainer()
        hrRecordContainer.Container.Controls.Add(hrRecordTree)

        ' all hr record tree nodes added here
        hrRecordTree.SuspendLayout()
        ' Node additions are batched between BeginUpdate and EndUpdate so the tree repaints once
        ' at the end.
        hrRecordTree.BeginUpdate()
        Dim userDefinedPopulated = False


        Dim dsADMDLIST As New DataSet()
        Dim whereClause As String = String.Empty
        ' populate uniface defined dynamic list solutions
        If Not isHESAOnly AndAlso gfncFKSQL("ADMDLIST", String.Empty, dsADMDLIST, whereClause, "", Nothing, True) Then
            userDefinedPopulated = PopulateHRRecordUserDefined(hrRecordTree, dsADMDLIST)
        End If

        ' populate backloaded solutions, if uniface defined not populated
        If Not userDefinedPopulated Then
            ' The built-in set is the fallback, used only when the user-defined pass reported
            ' nothing.
            PopulateHRRecordBBL(hrRecordTree)
        End If

        ' populate user defined functions
        PopulateHRRecordUDFs()

        hrRecordTree.EndUpdate()
        hrRecordTree.ResumeLayout()

        ' add mouse up event for HR Record Explorer bar
        AddHandler hrRecordTree.MouseUp, AddressOf UltraTree_NodeClick
    End Sub

    Private Shared Function QuoteSqlValue(value As String) As String
        ' Doubles single quotes so that a value can sit inside a quoted SQL literal, for example
        ' O'Neil becomes O''Neil.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Chooses which ADMFDAC ACCESS_ID to use when reading display-list items. With an access
    ''' source of G, U or E, that workgroup, the user or EVERYONE is returned if it has a C row for
    ''' any list in dsADMDLIST, and the user id otherwise. With no access source, the user id is
    ''' tried first, then the workgroup, and the user id is the fallback.
    ''' </summary>
    Private Function UsersAccessId(userId As String, dsADMDLIST As DataSet) As String
        Dim accessSource As String = String.Empty
        Dim sGroupUser As String = String.Empty

        ' An access source other than G, U or E leaves sGroupUser empty, so the lookups below
        ' search for an empty ACCESS_ID.
        accessSource = ACCESS_SOURCE(userId, AccessType.SystemAndDefault)

        If accessSource <> String.Empty Then
            Select Case accessSource
                Case "G"
                    sGroupUser = WORKGROUP_ID(userId)

                Case "U"
                    sGroupUser = userId

                Case "E"
                    sGroupUser = "EVERYONE"

            End Select

            For Each Row As DataRow In dsADMDLIST.Tables(0).Rows
                If strDataExists("select * from ADMFDAC where ACCESS_ID = '" & QuoteSqlValue(sGroupUser) & "' and ELEMENT_ID = 'C' and DISPLAY_LIST = '" & QuoteSqlValue(Trim(Row("CODE_ID").ToString)) & "'", "") = "Y" Then
                    Return sGroupUser
                End If
            Next

            Return userId
        Else
            For Each Row As DataRow In dsADMDLIST.Tables(0).Rows
                If strDataExists("select * from ADMFDAC where ACCESS_ID = '" & QuoteSqlValue(userId) & "' and ELEMENT_ID = 'C' and DISPLAY_LIST = '" & QuoteSqlValue(Trim(Row("CODE_ID").ToString)) & "'", "") = "Y" Then
                    Return userId
                End If
            Next

            Dim workgroupId As String = WORKGROUP_ID(userId)

            For Each Row As DataRow In dsADMDLIST.Tables(0).Rows
                If strDataExists("select * from ADMFDAC where ACCESS_ID = '" & QuoteSqlValue(workgroupId) & "' and ELEMENT_ID = 'C' and DISPLAY_LIST = '" & QuoteSqlValue(Trim(Row("CODE_ID").ToString)) & "'", "") = "Y" Then
                    Return workgroupId
                End If
            Next

            Return userId
        End If
    End Function


    Private Function PopulateHRRecordUserDefined(ultraTree As UltraTree, dsADMDLIST As DataSet) As Boolean
        ' Keys are Uniface item ids and items are desktop node strings, so ITEM_ID values from
        ' ADMFDAC are looked up directly.
        Dim hrRecordFunctions = LoadHRRecordFunctions("Uniface", "Key")

        Dim currentUserTreeNode As UltraTreeNode
        Dim userDefinedPopulated As Boolean = False
        Dim itemId, itemDesc, strSQL As String
        Dim itemRS As ADODB.Recordset
        itemRS = New ADODB.Recordset
        ' The access id is resolved once and then used for every display list.
        Dim accessId As String = UsersAccessId(DrarovikEnv.UserId, dsADMDLIST)

        ' loop through Module codes from ADMDLIST table
        For Each Row As DataRow In dsADMDLIST.Tables(0).Rows
            ' Each display list becomes a top-level node keyed by its trimmed CODE_ID, with
            ' DESCRIPTION as its text.
            currentUserTreeNode = ultraTree.Nodes.Add(Trim(Row("CODE_ID").ToString), Row("DESCRIPTION").ToString)
            SetParentNodeAppearance(currentUserTreeNode)            ' Set Default style for a Parent node
            SetTreeNodeImage(currentUserTreeNode, Me.desktopModuleImages.Images(9), 16)

            ' find children for each ADMDLIST
            strSQL = "select * from ADMFDAC where ACCESS_ID = '" & QuoteSqlValue(accessId) & "' and ELEMENT_ID = 'C' and DISPLAY_LIST = '" & _
                QuoteSqlValue(Trim(Row("CODE_ID").ToString)) & "' order by display_seq"
            ' The flag turns true as soon as any list's enquiry succeeds, even if none of that
            ' list's items pass the checks below.
            If gfncEnquiryRecordSet(strSQL, itemRS, "") Then
                userDefinedPopulated = True
                With itemRS
                    .MoveFirst()
                    Do While Not .EOF
                        itemDesc = Trim(gfncGetValue(.Fields("REST_VALUE"), ""))
                        itemId = Trim(gfncGetValue(.Fields("ITEM_ID"), ""))
                        Dim formEditLevel As String = "A"

                        ' Items with no entry in HRRecordFunctions.xml are not shown.
                        If hrRecordFunctions.ContainsKey(itemId) Then
                            Dim jsDesktopNode As String = hrRecordFunctions(itemId).item

                            ' The module passed is the first three characters of the item id, for
                            ' example PAY for PAYF0025, and formEditLevel is read back afterwards.
                            ' An item id shorter than three characters makes Substring throw.
                            If gfncAccessToForm(itemId, "C", itemId.Substring(0, 3), formEditLevel, DrarovikEnv.UserId) Then
                                ' EDE Toolbar functionality doesn't apply to HR Record
                                If formEditLevel = "E" Then
                                    ' When the user's edit level is E, a node key ending in A gets
                                    ' its last two characters replaced, so "GarraRia.frmGrid.A"
                                    ' becomes "GarraRia.frmGrid.E". The level is then reset to A.
                                    jsDesktopNode = System.Text.RegularExpressions.Regex.Replace(jsDesktopNode, ".A$", ".E")
                                    ' The level goes back to A before the next item; the edit
                                    ' choice is already encoded in the node key.
                                    formEditLevel = "A"
                                End If

                                ' The child node's key is the desktop node string, so two items
                                ' that map to the same string in one tree would collide.
                                Dim childNode As UltraTreeNode = currentUserTreeNode.Nodes.Add(jsDesktopNode, itemDesc)
                                Dim tag As New ExpBarTagItem()
                                ' HR Record forms open with only Save and Cancel buttons.
                                tag.FormButtons = GarraRia.DotNetFunctions.MaintenanceFormButtons.Save Or GarraRia.DotNetFunctions.MaintenanceFormButtons.Cancel
                                ' Grid-based forms lock by entity and sequence id; every other
                                ' form locks by HR record and employee.
                                If jsDesktopNode.StartsWith("GarraRia.frmGrid") Then
                                    tag.FormLocking = Desktop.Forms.FormLocking.EntityAndSeqId
                                Else
                                    tag.FormLocking = Desktop.Forms.FormLocking.HRRecordAndEmployee
                                End If

                                childNode.Tag = tag
                            End If
                        End If
                        .MoveNext()
                    Loop
                End With
            End If

            ' A list with no visible items, through failed enquiry or failed access checks, is
            ' removed.
            If Not currentUserTreeNode.HasNodes Then
                ' remove top level node if it has no valid child nodes
                currentUserTreeNode.Remove()
            End If

            ' The same recordset object is reused for the next list, so it is closed at the end of
            ' each pass.
            gsubCloseRecordSet(itemRS)
        Next

        ' clean up
        dsADMDLIST.Dispose()

        Return userDefinedPopulated
    End Function

#End Region

End Class
