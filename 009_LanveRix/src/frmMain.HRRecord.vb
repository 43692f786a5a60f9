' Drives the HR record tab of the main form and a late-bound Word letter heading. Activating a row
' in the record grid sets the toolbar tools from flags kept in each tool's Tag, and, when custom
' fields are shown, raises GridRowSelected with the grid's entity, the row key and the edit state.
' HRRecordGridRowSelected takes those same three values. It builds or reuses the EntityUDFs object
' kept in hrRecordUDFGroups.Tag and fills it for the row. HRRecordClearUDFs empties that Tag and
' hrRecordUDFSave.Tag, so the next selection rebuilds the field groups. Ribbon clicks go to
' HRRecordToolClick, which routes them by ribbon group key and then by tool key.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Net.Mail
Imports GarraRia
Imports GarraRia.Enumeration
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.Reporting.WinForms
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinSchedule

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a new Word document with late binding, so Word must be installed or CreateObject
    ''' fails. It then types the company address on the right, today's date, the employee address on
    ''' the left and a "Dear" salutation.
    ''' </summary>
    Private Sub CopyAddrToWord()

        Dim oWordObj As Object
        oWordObj = CreateObject("Word.Application")
        oWordObj.Documents.Add()

        Dim pname As String = String.Empty
        Dim paddress1 As String = String.Empty
        Dim paddress2 As String = String.Empty
        Dim paddress3 As String = String.Empty
        Dim paddress4 As String = String.Empty
        Dim paddress5 As String = String.Empty
        Dim paddress6 As String = String.Empty

        Dim lReturnCargs As String

        ' The fields come back together as one argument string, and gfncGetArgument reads single
        ' values out of it, including the DATA_LIST entry used below.
        lReturnCargs = DrarovikEnv.Xml.EmployeeSummaryFieldList(empId, "KNOWNAS,TEMPLATE_ID,HOME_ADD_1,HOME_ADD_2,HOME_ADD_3,HOME_ADD_4,HOME_ADD_5,HOME_POST_CODE")

        pname = GarraRia.HRGlobalFunctions.gfncGetArgument(lReturnCargs, "KNOWNAS")

        ' ********************************************************************************************
        ' pointer for knownas and template_id stored in "data_list" in pfncGetCargs
        Dim dataList As String() = GarraRia.HRGlobalFunctions.gfncGetArgument(lReturnCargs, "DATA_LIST").Split(","c)

        Dim sCompId As String = String.Empty

        ' The company id is taken only when DATA_LIST has exactly two entries. For example, "X,Y"
        ' gives sCompId = "Y". Any other length leaves it empty, and the empty value is what goes
        ' to COMPANY_ADDRESS and COMPANY_NAME.
        If dataList.Length = 2 Then
            sCompId = dataList(1)
        End If

        ' call address
        GarraRia.HRGlobalFunctions.COMPANY_ADDRESS(paddress1, paddress2, paddress3, paddress4, paddress5, paddress6, "", sCompId)

        With oWordObj.Selection
            ' The value 2 is Word's right-alignment setting for the current paragraph, so the
            ' company block and date sit on the right.
            .ParagraphFormat.Alignment = 2    'align to the right for company address
        End With
        oWordObj.Selection.TypeText(GarraRia.HRGlobalFunctions.COMPANY_NAME("", sCompId) & vbCrLf & paddress1 & vbCrLf & paddress2 & vbCrLf & _
                            paddress3 & vbCrLf & paddress4 & vbCrLf & _
                            paddress5 & vbCrLf & paddress6 & vbCrLf & vbCrLf)

        ' Inserts the current date in the given format at the cursor, right under the company
        ' block.
        oWordObj.Selection.InsertDateTime("MMMM DD YYYY")
        oWordObj.Selection.TypeParagraph()

        With oWordObj.Selection
            ' The value 0 sets left alignment, so the employee address and salutation start at the
            ' left margin.
            .ParagraphFormat.Alignment = 0
        End With

        ' Entries 2 to 7 of DATA_LIST are typed as the employee's address block, one per line. A
        ' shorter list (such as the two entries above) leaves the lines it lacks empty.
        ReDim Preserve dataList(7)
        oWordObj.Selection.TypeText(dataList(2) & vbCrLf & dataList(3) & vbCrLf & dataList(4) & vbCrLf & _
                             dataList(5) & vbCrLf & dataList(6) & vbCrLf & _
                             dataList(7) & vbCrLf & vbCrLf)
        oWordObj.Selection.TypeParagraph()

        ' personalise with pname
        oWordObj.Selection.TypeText("Dear " & pname)

        oWordObj.Selection.TypeParagraph()
        oWordObj.Selection.TypeParagraph()

        ' Word is shown only after all text is typed. The document is left open for the user and
        ' is not saved here.
        oWordObj.Visible = True

    End Sub

#Region "HRRecord"

    ''' <summary>
    ''' Edit takes priority over view. If both tools are disabled, a double-click does nothing.
    ''' </summary>
    Private Sub hrRecordGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles hrRecordGrid.DoubleClickRow

        ' If grid editable load edit form. If grid is flagged viewonly save just view the selected record
        If Me.MainToolbarManager.Tools("hrRecordEdit").SharedProps.Enabled = True Then
            LoadGridMaintenanceForm("hrRecordEdit", hrRecordGrid, mHRRecordRibbon)
        ElseIf Me.MainToolbarManager.Tools("hrRecordView").SharedProps.Enabled = True Then
            LoadGridMaintenanceForm("hrRecordView", hrRecordGrid, mHRRecordRibbon)
        End If

    End Sub

    ''' <summary>
    ''' The grid Tag decides the path. A dictionary Tag means rows from a table, and its flags are
    ''' copied onto the tools. The string "EmployeesList" means the employee list, where activating
    ''' a row switches the current employee.
    ''' </summary>
    Private Sub hrRecordGrid_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles hrRecordGrid.AfterRowActivate

        ' disable add, delete, edit toolstrip items
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)

        ' Get arrayList for grid
        If Not (grid.Tag Is Nothing) Then
            ' Each tool's SharedProps.Tag holds its permission flag, and Enabled is reset from it
            ' on every row activation.
            If Not (TypeOf (grid.Tag) Is String) Then
                ' grid populated from table
                ' Copy property tags to tools
                Me.MainToolbarManager.Tools("hrRecordNew").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordNew").SharedProps.Tag)
                Me.MainToolbarManager.Tools("hrRecordEdit").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordEdit").SharedProps.Tag)
                Me.MainToolbarManager.Tools("hrRecordDelete").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordDelete").SharedProps.Tag)
                Me.MainToolbarManager.Tools("hrRecordView").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordView").SharedProps.Tag)
                Me.MainToolbarManager.Tools("hrRecordDiary").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordDiary").SharedProps.Tag)

                With Me.MainToolbarManager.Tools("hrRecordAttach").SharedProps
                    .Enabled = CType(Me.MainToolbarManager.Tools("hrRecordAttach").SharedProps.Tag, Boolean)
                    ' The attach caption is rebuilt from the row's hidden attachment count only
                    ' while the tool is enabled.
                    If .Enabled = True Then .Caption = SetAttachmentCaption(grid.ActiveRow.GetCellValue("HIDDEN_ATTACH_COUNT"))
                End With

                Me.MainToolbarManager.Tools("hrRecordNotesEdit").SharedProps.Enabled = CBool(Me.MainToolbarManager.Tools("hrRecordNotesEdit").SharedProps.Tag)

                ' always enable for now
                Me.MainToolbarManager.Tools("hrRecordWorkflow").SharedProps.Enabled = True

                ' Get appropriate UDWs for grid
                If CType(Me.MainToolbarManager.Tools("hrRecordShowUDFs"), StateButtonTool).Checked Then
                    ' The Tag dictionary must hold the keys "entity" and "primaryKey". The key
                    ' value of the active row is read through the column named by "primaryKey".
                    Dim cargs As Dictionary(Of String, String) = DirectCast(grid.Tag, Dictionary(Of String, String))
                    ' The editable flag passed is the edit tool's state that was just set above.
                    RaiseEvent GridRowSelected(cargs("entity"), CStr(grid.ActiveRow.GetCellValue(cargs("primaryKey"))), Me.MainToolbarManager.Tools("hrRecordEdit").SharedProps.Enabled)
                End If
            ElseIf grid.Tag.ToString = "EmployeesList" Then
                ' grid populated from employee_summary screen
                Dim lid As String = RTrim(grid.ActiveRow.GetCellValue("EMP_ID").ToString())

                ' RTrim drops trailing padding from the id. A blank id, or one equal to the
                ' current employee, skips SelectEmployee, so the same employee is not selected
                ' again.
                If lid <> String.Empty AndAlso lid <> empId Then
                    SelectEmployee(lid, True)
                End If
            End If
        End If

    End Sub

    Private Sub HRRecordToolClick(ByVal tool As Infragistics.Win.UltraWinToolbars.ToolBase)

        ' Any runtime error in this handler skips to the next statement instead of being raised to
        ' the user.
        On Error Resume Next

        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = hrRecordGrid
        Dim cargs As Dictionary(Of String, String) = Nothing

        ' cargs stays Nothing when the grid Tag is a string such as "EmployeesList", or when there
        ' is no Tag.
        If TypeOf (grid.Tag) Is Dictionary(Of String, String) Then cargs = DirectCast(grid.Tag, Dictionary(Of String, String))

        ' Tools are sent first by their ribbon group key and then, where a group holds several
        ' tools, by the tool key.
        Select Case tool.OwningRibbonGroup.Key

            Case "hrRecordMaintGroup"
                ' load maintenance form
                LoadGridMaintenanceForm(tool.Key, grid, mHRRecordRibbon)

            Case "hrRecordGridGroup"
                ' handle generic grid tools
                GridToolClick(tool.Key, grid)

            Case "hrRecordOfficeGroup"
                ' handle Word/Excel/Print and email
                OfficeToolClick(tool.Key, grid)

            Case "hrRecordDisplayGroup"
                Select Case tool.Key

                    Case "hrRecordShowOptions"
                        ' minimize options pane
                        Dim btoolbtn As StateButtonTool = CType(tool, StateButtonTool)

                        ' The panel is both collapsed and hidden, or shown, to follow the checked
                        ' state.
                        If btoolbtn.Checked Then
                            Me.HRRecordSplitContainer.Panel1Collapsed = False
                            Me.HRRecordSplitContainer.Panel1.Show()
                        Else
                            Me.HRRecordSplitContainer.Panel1Collapsed = True
                            Me.HRRecordSplitContainer.Panel1.Hide()
                        End If

                        ' The chosen state is stored in the user preferences along with the change
                        ' on screen.
                        userPrefs.HRRecord.ShowExplorerBar = btoolbtn.Checked

                    Case "hrRecordShowEmployeeSummary"
                        Dim btoolbtn As StateButtonTool = CType(tool, StateButtonTool)

                        ' empCard.Tag holds the id of the employee the summary card was last built
                        ' for. The card is rebuilt only when that differs from empId.
                        If btoolbtn.Checked Then
                            'determine if the summary grid is displaying current employee summary
                            If empCard.Tag <> empId Then
                                ' if not update 
                                UpdateEmployeeSummary()
                            End If

                            ' display summary card
                            Me.HRRecordGridSplitContainer.Panel2Collapsed = False
                            Me.HRRecordGridSplitContainer.Panel2.Show()
                        Else
                            ' hide summary card
                            Me.HRRecordGridSplitContainer.Panel2Collapsed = True
                            Me.HRRecordGridSplitContainer.Panel2.Hide()
                        End If

                        userPrefs.HRRecord.ShowEmployeeSummary = btoolbtn.Checked

                    Case "hrRecordShowUDFs"
                        ' The field panel opens only when the button is checked and
                        ' hrRecordUDFSave.Tag holds a record id. HRRecordGridRowSelected sets that
                        ' id only when the entity has custom fields.
                        Dim btoolbtn As StateButtonTool = CType(tool, StateButtonTool)

                        'determine if user-defined Infos for current employee are displaying 
                        Me.hrRecordGridUDFsContainer.Panel2Collapsed = Not (btoolbtn.Checked And (Not (Me.hrRecordUDFSave.Tag Is Nothing)))

                        userPrefs.HRRecord.ShowCustomFields = btoolbtn.Checked

                        PopulateHRRecordUDFs()

                    Case "hrRecordShowNotes"
                        Dim btoolbtn As StateButtonTool = CType(tool, StateButtonTool)

                        ' Turns the grid's auto-preview area on or off for the top band, to match
                        ' the button.
                        grid.DisplayLayout.Bands(0).AutoPreviewEnabled = btoolbtn.Checked

                End Select

            Case "hrRecordEmployeeGroup"

                ' Choosing the employee grid filters the list back to its default.
                If tool.Key = "hrRecordShowEmployeeGrid" Then
                    ' default to "all"
                    FilterEmployeeList()
                ElseIf tool.Key = "hrRecordEmployeeDiary" Then
                    drarovikEnv.Forms.LaunchVB6Form("frmEADM003", "A")
                End If

            Case "hrRecordOtherGroup"
                ' handle systemic job related tasks
                Select Case tool.Key
                    ' The diary needs an active row with a non-empty key. The entity and key go to
                    ' the diary form as a two-item array, and the grid is reloaded after the
                    ' launch call returns.
                    Case "hrRecordDiary"
                        ' Personnel Diary
                        If ((grid.ActiveRow.GetCellValue(cargs("primaryKey")).ToString()) = vbNullString) Then
                            GarraRia.HRGlobalFunctions.gsubError("An appropriate record has not been selected", True)
                        Else
                            ' "entity,id"
                            drarovikEnv.Forms.LaunchVB6Form("frmMADM011", {cargs("entity"), grid.ActiveRow.GetCellValue(cargs("primaryKey")).ToString()})
                            ReloadGrid(grid)
                        End If

                    Case "hrRecordAttach"

                        ' Here we Launch the Attachment screen for the selected record

                        'If the grid has no data source the attachment must be at employee level.
                        If grid.DataSource Is Nothing Then
                            ' The OLD_ATTACH setting chooses the older VB6 attachment form when it
                            ' is "YES", and the .NET form otherwise. With no data source,
                            ' attachments are filed at the PNLEMPMST level for the current
                            ' employee.
                            If GarraRia.HRGlobalFunctions.gfncINI("OLD_ATTACH", True) = "YES" Then
                                drarovikEnv.Forms.LaunchVB6Form("frmEADM008", {"A", "PNLEMPMST", String.Empty, empId})
                            Else
                                drarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", "", "PNLEMPMST")
                            End If
                        Else
                            ' A string Tag, as set for the employee list, carries no entity or
                            ' key, so record-level attachment is skipped.
                            If Not TypeOf (grid.Tag) Is String Then

                                Dim lineId As String = grid.ActiveRow.GetCellValue(cargs("primaryKey")).ToString()
                                ' PAYAUDDET records share attachments with PAYINPDET, so the
                                ' entity is mapped before launching. HRRecordGridRowSelected maps
                                ' it the same way.
                                Dim attachLevel As String = IIf(cargs("entity") = "PAYAUDDET", "PAYINPDET", cargs("entity")).ToString()

                                If GarraRia.HRGlobalFunctions.gfncINI("OLD_ATTACH", True) = "YES" Then
                                    drarovikEnv.Forms.LaunchVB6Form("frmEADM008", {"A", attachLevel, lineId})
                                Else
                                    drarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmAttachments", Nothing, Nothing, "A", lineId, attachLevel)
                                End If

                                ' Update background of row
                                GridHighlightAttachmentRow(attachLevel, lineId, empId, grid.ActiveRow, userPrefs.Grid.AttachmentsTextColour, grid.DisplayLayout.Appearance.ForeColor)
                                ' After the row highlight is updated, the tool caption is
                                ' recomputed from the row's hidden attachment count.
                                MainToolbarManager.Tools("hrRecordAttach").SharedProps.Caption = SetAttachmentCaption(grid.ActiveRow.GetCellValue("HIDDEN_ATTACH_COUNT"))
                            End If
                        End If
                    Case "hrRecordWorkflow"
                        ' Workflow
                        If cargs Is Nothing Then
                            drarovikEnv.Forms.LaunchVB6Form("frmEADM027", {"PNLEMPMST", empId, ""})
                        Else
                            ' Workflow without a record Tag goes to the employee's own workflow.
                            ' Otherwise it uses the mapped entity and the active row's key.
                            Dim attachLevel As String = IIf(cargs("entity") = "PAYAUDDET", "PAYINPDET", cargs("entity")).ToString()

                            ' An empty grid ends the handler, since there is no row to pass.
                            If grid.Rows.Count < 1 Then
                                Exit Sub
                            End If

                            If Not (grid.ActiveRow Is Nothing) Then
                                ' pass the entity, employee and lineid, as for the employee's own workflow above
                                Dim lineId As String = grid.ActiveRow.GetCellValue(cargs("primaryKey")).ToString()
                                drarovikEnv.Forms.LaunchVB6Form("frmEADM027", {attachLevel, empId, lineId})
                            End If
                        End If

                    ' Edits the note of the active row through the entity and key column from the
                    ' Tag, then redraws the grid so the changed text shows.
                    Case "hrRecordNotesEdit"
                        ' edit note
                        UpdateNoteText(grid.ActiveRow, cargs("entity"), cargs("primaryKey"))
                        grid.Refresh()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Removes every explorer bar group except the first and disposes the controls in each. It then
    ''' resets the Tags that HRRecordGridRowSelected checks, so the next selection builds the fields
    ''' again.
    ''' </summary>
    Private Sub HRRecordClearUDFs()
        ' subroutine to clear UDFs for current employee
        Me.hrRecordGridUDFsContainer.SuspendLayout()
        ' Layout and updates are suspended for the whole removal, and resumed in reverse order at
        ' the end.
        Me.hrRecordUDFGroups.SuspendLayout()
        Me.hrRecordUDFGroups.BeginUpdate()

        '* Clear dynamically generated form
        '* Remove all explorerbargroups except for first
        For i As Integer = (Me.hrRecordUDFGroups.Groups.Count - 1) To 1 Step -1

            ' release any existing controls
            For Each ctrl As Control In (Me.hrRecordUDFGroups.Groups(i).Container).Controls
                ctrl.Dispose()
            Next

            ' Remove each group in turn
            Me.hrRecordUDFGroups.Groups.RemoveAt(i)

        Next i

        ' reset the tag of the container
        Me.hrRecordUDFGroups.Tag = Nothing

        ' With no id in the save button's Tag, the field panel stays collapsed when the display
        ' button is toggled, and saving stays disabled.
        Me.hrRecordUDFSave.Tag = Nothing
        Me.hrRecordUDFSave.Enabled = False

        Me.hrRecordUDFGroups.EndUpdate()
        Me.hrRecordUDFGroups.ResumeLayout()
        Me.hrRecordGridUDFsContainer.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Shows the custom fields for one record. The EntityUDFs object stored in
    ''' hrRecordUDFGroups.Tag is reused for whatever entity is passed, until HRRecordClearUDFs
    ''' empties that Tag.
    ''' </summary>
    Private Sub HRRecordGridRowSelected(ByVal entity As String, ByVal id As String, ByVal editable As Boolean)

        ' Any runtime error skips to the next statement. A failed build or fill therefore leaves
        ' the panel as it stands instead of raising.
        On Error Resume Next

        If entity = "PAYAUDDET" Then entity = "PAYINPDET"

        Dim UDFs As EntityUDFs = DirectCast(Me.hrRecordUDFGroups.Tag, EntityUDFs)

        If UDFs Is Nothing Then
            ' no UDF for current entity

            ' clear existing udfs from explorerbargroups
            HRRecordClearUDFs()

            ' create new udf object
            UDFs = New EntityUDFs(entity, hrRecordUDFGroups, IIf(editable, "A", "E").ToString())
            ' An editable grid creates the fields in mode "A" and a read-only one in mode "E". The
            ' groups are created once, here, and only refilled on later rows.
            UDFs.CreateUDFGroups()

            ' store object in explorer bar
            Me.hrRecordUDFGroups.Tag = UDFs

        End If

        ' The panel stays collapsed when the entity has no custom fields. The count decides both
        ' the panel state and which branch runs below.
        Me.hrRecordGridUDFsContainer.Panel2Collapsed = (UDFs.Count < 1)

        If Not Me.hrRecordGridUDFsContainer.Panel2Collapsed Then
            Me.hrRecordUDFToolStrip.Visible = True

            ' The groups are filled with the selected record's values, and the id is kept in the
            ' save button's Tag. That Tag is also what the show-fields button checks.
            UDFs.PopulateUDFGroups(id)

            ' show UDFs for selected record
            Me.hrRecordUDFSave.Tag = id

        Else

            Me.hrRecordUDFSave.Tag = Nothing

        End If

        ' Saving is allowed only when the grid row is editable, whether or not any fields exist.
        Me.hrRecordUDFSave.Enabled = editable

    End Sub

#End Region

End Class
