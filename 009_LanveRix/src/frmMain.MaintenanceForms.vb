' Opens maintenance forms from the ribbon tree and from grid toolbar tools, and manages the ribbon
' "Form" tab while such a form is docked. A grid tool key is turned into a one-letter mode, the
' grid's Tag dictionary supplies the option keys, and LoadForm routes the request to a VB6 or .NET
' launcher depending on the "module" and "library" keys. Opening a docked form pushes it onto
' RibbonForms, shows the Form tab and disables every other tab. MaintenanceFormClosedCallBack
' undoes that, refreshes the grid and pops the stack, so the two must stay paired. Smaller helpers
' handle the empty-grid label, the row filter toggle, a candidate context menu and validation rule
' lookup.
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports LanveRix.Desktop.Forms
Imports LanveRix.Desktop.Grids
Imports GarraRia
Imports GarraRia.Modules

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Maintenance Forms"

    ''' <summary>
    ''' Every key read on the chosen branch must exist in optionKeys, because Dictionary.Item throws
    ''' KeyNotFoundException for a missing key. Grid launches use "module" to pick the VB6 grid
    ''' launcher or a .NET form. Tree launches use "library" to pick VB6 or .NET.
    ''' </summary>
    Private Sub LoadForm(optionKeys As Dictionary(Of String, String), launchFromGrid As Boolean, lockingType As FormLocking, formContainer As Control, Optional args() As String = Nothing)

        If launchFromGrid Then
            If optionKeys.Item("module") = String.Empty Then
                DrarovikEnv.Forms.LaunchVB6GridMaintenanceForm(optionKeys.Item("maintForm"), optionKeys.Item("entity"), args)
            Else
                ' Only args(0), the mode letter, and args(1), the key value, reach the .NET form,
                ' so the longer five-element array built for frmMPAY020 is cut to its first two
                ' entries here.
                DrarovikEnv.Forms.LaunchDotNetForm(optionKeys.Item("module"), optionKeys.Item("maintForm"), formContainer, AddressOf MaintenanceFormClosedCallBack, args(0), args(1), optionKeys.Item("entity"))
            End If
        Else
            ' For VB6 tree launches the caller's args are replaced by the "report" value, or else
            ' by the "formMode" value. "report" wins when both keys exist, and args are kept
            ' unchanged when neither exists.
            If optionKeys.Item("library") = String.Empty Then
                If optionKeys.ContainsKey("report") Then
                    args = {optionKeys.Item("report")}
                ElseIf optionKeys.ContainsKey("formMode") Then
                    args = {optionKeys.Item("formMode")}
                End If
                ' The locking type decides the extra lock values: HRRecordAndEmployee passes
                ' "PNLEMPMST" and the current empId, FormAndCompany passes the company id, and
                ' None passes none. A value not listed here launches nothing.
                Select Case lockingType
                    Case FormLocking.HRRecordAndEmployee
                        DrarovikEnv.Forms.LaunchVB6Form(optionKeys.Item("formName"), "PNLEMPMST", empId, args)
                    Case FormLocking.FormAndCompany
                        DrarovikEnv.Forms.LaunchVB6Form(optionKeys.Item("formName"), DrarovikEnv.CompanyId, args)
                    Case FormLocking.None
                        DrarovikEnv.Forms.LaunchVB6Form(optionKeys.Item("formName"), args)
                End Select
            Else
                If optionKeys.Item("formName") = "frmGeneric" Then
                    ' When the PNL/OLDWP parameter, trimmed and upper-cased, equals "Y", the
                    ' working patterns form is swapped for frmMPNL038 in the Modules screen
                    ' container. The recursive call ends because its maintForm differs, so it
                    ' reaches LaunchDotNetGenericForm.
                    If optionKeys.Item("maintForm") = "frmWorkingPatterns" And UCase(Trim(HRDataFunctions.gGetParameter("", "PNL", "OLDWP", "", ""))) = "Y" Then
                        Dim newOptionKeys As New Dictionary(Of String, String) From {
                                {"queryType", "A"}, {"library", "GarraRia"}, {"formName", "frmGeneric"}, {"entity", "PNLCAT"}, {"module", ""}, {"maintForm", "frmMPNL038"}
                            }
                        LoadForm(newOptionKeys, False, FormLocking.None, ribbonScreenFactory.Item("Modules").FormContainer)
                    Else
                        DrarovikEnv.Forms.LaunchDotNetGenericForm(optionKeys.Item("entity"), optionKeys.Item("module"), optionKeys.Item("maintForm"))
                    End If
                Else
                    ' Form names containing "$" receive the formMode and entity, so such options
                    ' must also carry a "formMode" key.
                    If optionKeys.Item("formName").Contains("$") Then
                        DrarovikEnv.Forms.LaunchDotNetForm(optionKeys.Item("library"), optionKeys.Item("formName"), formContainer, AddressOf MaintenanceFormClosedCallBack, optionKeys.Item("formMode"), "", optionKeys.Item("entity"))
                    Else
                        If optionKeys.ContainsKey("formMode") Then
                            DrarovikEnv.Forms.LaunchDotNetForm(optionKeys.Item("library"), optionKeys.Item("formName"), formContainer, AddressOf MaintenanceFormClosedCallBack, optionKeys.Item("formMode"), "", "")
                        Else
                            If optionKeys.ContainsKey("maintForm") Then
                                ' Only entities containing "Dock" or "SWFC" receive the form
                                ' container to dock into; all others get Nothing.
                                If optionKeys.Item("entity").Contains("Dock") Or optionKeys.Item("entity").Contains("SWFC") Then
                                    DrarovikEnv.Forms.LaunchDotNetFormWithMaintForm(optionKeys.Item("library"), optionKeys.Item("formName"), optionKeys.Item("entity"), optionKeys.Item("module"), optionKeys.Item("maintForm"), formContainer)
                                Else
                                    DrarovikEnv.Forms.LaunchDotNetFormWithMaintForm(optionKeys.Item("library"), optionKeys.Item("formName"), optionKeys.Item("entity"), optionKeys.Item("module"), optionKeys.Item("maintForm"), Nothing)
                                End If
                            Else
                                DrarovikEnv.Forms.LaunchDotNetForm(optionKeys.Item("library"), optionKeys.Item("formName"), formContainer, AddressOf MaintenanceFormClosedCallBack, "", "", "")
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public entry that takes the option dictionary directly rather than from a grid. It always
    ''' uses mode "A", treats "primaryKey" as the key value itself and passes no container.
    ''' </summary>
    Public Sub LoadGridMaintForm(options As Dictionary(Of String, String))

        Dim gridMode As String = "A"

        If gridMode = String.Empty Then
            Exit Sub
        End If

        Dim keys As Dictionary(Of String, String) = options

        ' load the grid call the feature ID
        Dim primaryKeyValue As String = String.Empty
        ' Here "primaryKey" already holds the record key. In LoadGridMaintenanceForm the same key
        ' names a grid column instead.
        primaryKeyValue = keys.Item("primaryKey").ToString

        ' frmMPAY020 is keyed by SEQ_ID, looked up in PAYEMPINP from the payroll id. If either the
        ' SEQ_ID or empId is empty, nothing is opened and no message is shown.
        If keys.Item("maintForm") = "frmMPAY020" Then

            Dim seqId As String = String.Empty
            seqId = HRDataFunctions.gfncGetDataItem("PAYEMPINP", primaryKeyValue, "PAYROLL_ID", "SEQ_ID")
            If seqId <> String.Empty And empId <> String.Empty Then
                LoadForm(keys, True, keys.Item("maintFormLocking"), Nothing, {gridMode, "PAYEMPGEN", seqId, empId, HRGlobalFunctions.KNOWNAS("")})
            End If
        Else
            LoadForm(keys, True, keys.Item("maintFormLocking"), Nothing, {gridMode, primaryKeyValue})
        End If

    End Sub

    ''' <summary>
    ''' Driven by a ribbon tool key; the first matching word wins, so a key containing both "New"
    ''' and "View" gives mode "I". Keys with none of the four words do nothing.
    ''' </summary>
    Private Sub LoadGridMaintenanceForm(toolKey As String, grid As UltraGrid, targetScreen As RibbonScreen)

        Dim gridMode As String = String.Empty

        If toolKey.Contains("New") Then
            gridMode = "I"
        ElseIf toolKey.Contains("Edit") Then
            gridMode = "A"
        ElseIf toolKey.Contains("Delete") Then
            gridMode = "D"
        ElseIf toolKey.Contains("View") Then
            gridMode = "E"
        End If

        If gridMode = String.Empty Then
            Exit Sub
        End If

        ' The grid's Tag must hold the option dictionary attached when the grid was loaded.
        Dim keys As Dictionary(Of String, String) = grid.Tag

        ' load the grid call the feature ID
        Dim primaryKeyValue As String = String.Empty

        ' Insert mode needs no key. In other modes with no active row, the key stays empty and the
        ' form still opens with it.
        If gridMode <> "I" And grid.ActiveRow IsNot Nothing Then
            primaryKeyValue = grid.ActiveRow.GetCellValue(keys.Item("primaryKey"))
        End If

        If keys.Item("maintForm") = "frmMPAY020" Then
            Dim seqId As String = String.Empty
            seqId = HRDataFunctions.gfncGetDataItem("PAYEMPINP", primaryKeyValue, "PAYROLL_ID", "SEQ_ID")
            If seqId <> String.Empty And empId <> String.Empty Then
                LoadForm(keys, True, keys.Item("maintFormLocking"), targetScreen.FormContainer, {gridMode, "PAYEMPGEN", seqId, empId, HRGlobalFunctions.KNOWNAS("")})
            Else
                Exit Sub
            End If
        Else
            ' Deleting frmMPAY037 transactions happens in place, one request per selected row, and
            ' no form is opened.
            If keys.Item("maintForm") = "frmMPAY037" AndAlso gridMode = "D" Then
                If grid.Selected.Rows.Count <= 0 Then
                    MsgBox("At least one transaction must be selected.", , "Selection")
                    Exit Sub
                End If

                If MsgBox("Are you sure you want to delete the selected transaction(s)?",
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then
                    Exit Sub
                End If

                Dim searchRecord As String = String.Empty
                ' Loops backwards because deleting a row shrinks Selected.Rows; a forward index
                ' would skip the row after each deletion.
                For n As Integer = grid.Selected.Rows.Count - 1 To 0 Step -1
                    With grid.Selected.Rows(n)
                        ' Each delete request is the retrieved PAYINPDET record plus REQUEST,
                        ' ACTIVITY, MODE "D" and AUTH_LEVEL "0" arguments.
                        searchRecord = DrarovikEnv.Xml.RetrieveRecord("PAYINPDET", .GetCellValue("SEQ_ID"), "", "")
                        HRGlobalFunctions.gsubAddArgument(searchRecord, "REQUEST", "UPDATES")
                        HRGlobalFunctions.gsubAddArgument(searchRecord, "ACTIVITY", "PAYINPDET")
                        HRGlobalFunctions.gsubAddArgument(searchRecord, "MODE", "D")
                        HRGlobalFunctions.gsubAddArgument(searchRecord, "AUTH_LEVEL", "0")

                        Dim response As String = DrarovikEnv.Xml.DeleteRecord(searchRecord)
                        ' A row leaves the grid only when the response has no errors, so failed
                        ' rows stay visible. Delete(False) suppresses the grid's own confirmation,
                        ' which was already asked above.
                        If Not RequestHasErrors(response, True, "") Then
                            .Delete(False)
                        End If
                    End With
                Next n

                ' Tool state follows the rows left: HasRecords with one or more rows, Empty with
                ' none.
                With ribbonScreenFactory.Item(MainToolbarManager.Ribbon.SelectedTab.Key)
                    .GridOptions(hasAccessToEmployeeSearch)
                    .GridModeDefaultToolState(IIf(grid.Rows.Count >= 1, GridState.HasRecords, GridState.Empty), "")
                End With
                Exit Sub
            End If

            LoadForm(keys, True, keys.Item("maintFormLocking"), targetScreen.FormContainer, {gridMode, primaryKeyValue})
        End If

        ' The docked-form path runs only for a named module other than "GarraRia" whose module
        ' entry reports docked forms. The first control in the container is taken as the docked
        ' form and stacked with its mode and button flags.
        If keys.Item("module") <> String.Empty AndAlso keys.Item("module") <> "GarraRia" AndAlso DrarovikModule.GetModuleByNameSpace(moduleList, keys.Item("module")).HasDockedForms Then

            RibbonForms.Push(targetScreen.FormContainer.Controls(0), gridMode, keys.Item("maintFormButtons"))

            With MainToolbarManager.Ribbon.Tabs("Form")
                ' The Tag is set before SelectedTab changes, since afterwards SelectedTab.Key
                ' would be "Form". MaintenanceFormClosedCallBack uses this Tag to return to the
                ' right screen.
                .Tag = MainToolbarManager.Ribbon.SelectedTab.Key
                .Visible = True
                MainToolbarManager.Ribbon.SelectedTab = MainToolbarManager.Ribbon.Tabs("Form")
            End With

            ' Disables every tab except the Form tab, wherever it stands in the ribbon.
            For n As Integer = 0 To MainToolbarManager.Ribbon.Tabs.Count - 1
                If MainToolbarManager.Ribbon.Tabs(n).Key <> "Form" Then MainToolbarManager.Ribbon.Tabs(n).UIElement.Enabled = False
            Next n

            ' With the other tabs and the explorer bar disabled, the user stays on the docked form
            ' until the close callback re-enables them.
            Me.modulesExplorerBar.Enabled = False
        Else
            ' Non-docked forms update the grid right after launch, except in view mode "E", which
            ' changes no data.
            If gridMode <> "E" Then
                Dim rowDeleted As Boolean = False
                Dim changeDefaultState As Boolean = True
                If gridMode = "D" Then

                    ' A deleted row is removed from the grid only once its record no longer exists
                    ' under the entity's primary key. Delete mode skips the reload.
                    If grid.ActiveRow IsNot Nothing AndAlso Not DrarovikEnv.Xml.RecordExists(keys.Item("entity"), keys.Item("primaryKey"), primaryKeyValue) Then
                        grid.ActiveRow.Delete(False)
                        rowDeleted = True
                    End If

                    changeDefaultState = False
                End If

                With ribbonScreenFactory.Item(MainToolbarManager.Ribbon.SelectedTab.Key)
                    ' Insert and edit reload the grid. The default tool state is reset only after
                    ' a row deletion, and the empty-grid label is dropped whenever rows remain.
                    If changeDefaultState Then
                        ReloadGrid(grid)
                    End If
                    .GridOptions(hasAccessToEmployeeSearch)
                    Dim state As GridState = If(grid.Rows.Count >= 1, GridState.HasRecords, GridState.Empty)
                    If rowDeleted Then
                        .GridModeDefaultToolState(state, "")
                    End If
                    If state = GridState.HasRecords Then
                        RemoveEmptyGridMessage(grid)
                    End If
                End With
            End If
        End If
    End Sub

#End Region

#Region "Grid Placement Holder"
    ''' <summary>
    ''' Adds the label at most once, found by name across all child controls. For a grid named
    ''' "modulesGrid", it also looks three parents up for "lblmodulesGrid", shows it and blanks its
    ''' text.
    ''' </summary>
    Private Sub AddEmptyGridMessage(grid As UltraGrid)
        If grid.Controls.Find("lblEmptyGrid", True).Length <= 0 Then

            Dim emptyGridLabel As New System.Windows.Forms.Label()
            emptyGridLabel.AutoSize = True
            emptyGridLabel.BackColor = Color.Transparent
            emptyGridLabel.ForeColor = Color.FromArgb(30, 57, 91)
            emptyGridLabel.Font = New System.Drawing.Font(New FontFamily("Tahoma"), 9.0!, CType((FontStyle.Bold), System.Drawing.FontStyle))
            emptyGridLabel.Location = New Point(10, 30)
            emptyGridLabel.Name = "lblEmptyGrid"
            emptyGridLabel.Text = "There are currently no items to be presented"
            grid.Controls.Add(emptyGridLabel)

            Dim lblSchoolName As Label = CType(grid.Parent.Parent.Parent.Controls("lbl" & grid.Name), Label)
            If lblSchoolName IsNot Nothing Then
                lblSchoolName.Visible = True
                lblSchoolName.Text = String.Empty
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the first empty-grid label found. The three named grids then pass their own label to
    ''' ShowSchoolNameInBackground; other grids skip that step.
    ''' </summary>
    Private Sub RemoveEmptyGridMessage(grid As UltraGrid)
        Dim emptyGridLabels() = grid.Controls.Find("lblEmptyGrid", True)
        If emptyGridLabels.Length > 0 Then
            grid.Controls.Remove(emptyGridLabels(0))
        End If
        If grid.Name = "modulesGrid" Then
            ShowSchoolNameInBackground(lblSchoolNameModules)
        End If
        If grid.Name = "hrRecordGrid" Then
            ShowSchoolNameInBackground(lblSchoolNameHRRecord)
        End If
        If grid.Name = "queriesGrid" Then
            ShowSchoolNameInBackground(lblSchoolNameQueries)
        End If
    End Sub

#End Region

#Region "Ribbon"

    ''' <summary>
    ''' Reapplies the Form tab for a newly stacked form using its mode and button flags.
    ''' </summary>
    Private Sub RibbonFormAdded(formMode As String, formOptions As DotNetFunctions.MaintenanceFormButtons)
        SetRibbonTab(formMode, formOptions)
    End Sub

    Private Sub RibbonFormRemoved()
        ' After a removal, the top of the stack is the form underneath, so the tab takes that
        ' form's settings. When Peek yields Nothing, the tab is left unchanged.
        Dim peekFormInstance = RibbonForms.Peek()
        If peekFormInstance IsNot Nothing Then
            SetRibbonTab(peekFormInstance.formMode, peekFormInstance.formOptions)
        End If

    End Sub

    ''' <summary>
    ''' Group 0 tool 0 is the save/delete button and tool 1 is enabled by the Leaving flag. Flags
    ''' are tested bitwise, e.g. (formButtons And PDF) = PDF. The Custom group is removed first so
    ''' tools do not pile up across forms.
    ''' </summary>
    Private Sub SetRibbonTab(formMode As String, formButtons As DotNetFunctions.MaintenanceFormButtons)

        Dim formTab As RibbonTab = MainToolbarManager.Ribbon.Tabs("Form")

        With formTab

            .Groups(0).Tools(1).SharedProps.Enabled = (formButtons And DotNetFunctions.MaintenanceFormButtons.Leaving) = DotNetFunctions.MaintenanceFormButtons.Leaving

            If .Groups.Exists("Custom") Then
                .Groups.Remove("Custom")
            End If

            ' With Deleting set, mode "D" makes the caption "&Delete" and mode "E" disables the
            ' button. Without Deleting, it is disabled in every mode. This method never re-enables
            ' it; the close callback does.
            If (formButtons And DotNetFunctions.MaintenanceFormButtons.Deleting) = DotNetFunctions.MaintenanceFormButtons.Deleting Then
                If formMode = "D" Then
                    .Groups(0).Tools(0).SharedProps.Caption = "&Delete"
                ElseIf formMode = "E" Then
                    .Groups(0).Tools(0).SharedProps.Enabled = False
                End If
            Else
                .Groups(0).Tools(0).SharedProps.Enabled = False
            End If

            ' Extra tools are added only in mode "A", and all go into the same Custom group at
            ' position 1.
            If formMode = "A" Then
                If (formButtons And DotNetFunctions.MaintenanceFormButtons.Deleting) = DotNetFunctions.MaintenanceFormButtons.Deleting Then
                    .Groups(0).Tools(0).SharedProps.Caption = "&Save"
                End If
                If (formButtons And DotNetFunctions.MaintenanceFormButtons.Attachments) = DotNetFunctions.MaintenanceFormButtons.Attachments Then
                    Dim customGroup As RibbonGroup = CreateOrRetrieveCustomGroup(formTab, 1)
                    customGroup.Tools.AddTool("formAttachment")
                End If
                If (formButtons And DotNetFunctions.MaintenanceFormButtons.ETeach) = DotNetFunctions.MaintenanceFormButtons.ETeach Then

                    ' ETEACH decides alone when it is non-empty; ETEACH_KEY is read only when
                    ' ETEACH is empty. Any value except NO or FALSE, in any case, shows the link:
                    ' "no" hides it and "Y" shows it.
                    Dim sRetValue As String = HRDataFunctions.gGetParameter("", "ADM", "ETEACH", "", "")
                    Dim sRetKeyValue As String = HRDataFunctions.gGetParameter("", "ADM", "ETEACH_KEY", "", "")
                    Dim ShowEteachLink As Boolean = False

                    If sRetValue.Length > 0 Then
                        If sRetValue.ToUpper <> "NO" And sRetValue.ToUpper <> "FALSE" Then
                            ShowEteachLink = True
                        End If
                    Else
                        If sRetKeyValue.Length > 0 Then
                            If sRetKeyValue.ToUpper <> "NO" And sRetKeyValue.ToUpper <> "FALSE" Then
                                ShowEteachLink = True
                            End If
                        End If
                    End If

                    If ShowEteachLink = True Then
                        Dim customGroup As RibbonGroup = CreateOrRetrieveCustomGroup(formTab, 1)
                        customGroup.Tools.AddTool("formETeach")
                    End If
                End If
                If (formButtons And DotNetFunctions.MaintenanceFormButtons.PDF) = DotNetFunctions.MaintenanceFormButtons.PDF Then
                    Dim customGroup As RibbonGroup = CreateOrRetrieveCustomGroup(formTab, 1)
                    customGroup.Tools.AddTool("formPDF")
                End If
                If (formButtons And DotNetFunctions.MaintenanceFormButtons.GetGot) = DotNetFunctions.MaintenanceFormButtons.GetGot Then
                    ' Unlike ETEACH, GETGOT has no fallback, so an empty value hides the link.
                    Dim sRetValue As String = HRDataFunctions.gGetParameter("", "ADM", "GETGOT", "", "")
                    Dim ShowGetGotLink As Boolean = False
                    If sRetValue.Length > 0 Then
                        If sRetValue.ToUpper <> "NO" And sRetValue.ToUpper <> "FALSE" Then
                            ShowGetGotLink = True
                        End If
                    End If

                    If ShowGetGotLink = True Then
                        Dim customGroup As RibbonGroup = CreateOrRetrieveCustomGroup(formTab, 1)
                        customGroup.Tools.AddTool("formGetGot")
                    End If
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' A tab holding only its first group gets a new large-tool "Custom" group. Otherwise the group
    ''' at the given position is returned, which is that Custom group once SetRibbonTab has cleared
    ''' the old one, so repeated calls reuse it.
    ''' </summary>
    Function CreateOrRetrieveCustomGroup(ribbonTab As RibbonTab, position As Integer) As RibbonGroup

        If ribbonTab.Groups.Count = 1 Then
            Dim customGroup As RibbonGroup = ribbonTab.Groups.Add("Custom")
            customGroup.Caption = String.Empty
            customGroup.PreferredToolSize = RibbonToolSize.Large
            Return customGroup
        Else
            Return ribbonTab.Groups(position)
        End If
    End Function

    ''' <summary>
    ''' Passed to LaunchDotNetForm as the close callback. The Form tab's Tag holds the key of the
    ''' screen tab that opened it.
    ''' </summary>
    Public Sub MaintenanceFormClosedCallBack(ByVal formMode As String, ByVal refreshGrid As Boolean)

        With MainToolbarManager.Ribbon.Tabs("Form")
            ' A form docked from the tree (not from a grid) opened no Form tab: nothing to restore.
            If .Tag Is Nothing Then Exit Sub

            For n As Integer = 0 To MainToolbarManager.Ribbon.Tabs.Count - 1
                If MainToolbarManager.Ribbon.Tabs(n).Key <> "Form" Then MainToolbarManager.Ribbon.Tabs(n).UIElement.Enabled = True
            Next n

            ' The Tag is read before being cleared below; after clearing, the origin screen could
            ' not be found.
            ribbonScreenFactory(.Tag).ExplorerBar.Enabled = True

            MainToolbarManager.Ribbon.SelectedTab = MainToolbarManager.Ribbon.Tabs(.Tag)
            .Visible = False
            .Tag = Nothing

            ' Restores the image, caption and enabled state, because SetRibbonTab may have renamed
            ' the button to "&Delete" or disabled it.
            With .Groups(0).Tools(0).SharedProps
                .AppearancesSmall.Appearance.Image = My.Resources.save_grid
                .Caption = "&Save"
                .Enabled = True
            End With

            ' Removes every group after the first, working backwards so indexes stay valid.
            For n As Integer = .Groups.Count - 1 To 1 Step -1
                .Groups.Remove(.Groups(n))
            Next

            ' View mode leaves the grid alone. Otherwise a refresh reloads modulesGrid, and the
            ' default tool state is reset only after a refreshed delete.
            If formMode <> "E" Then
                With ribbonScreenFactory.Item(MainToolbarManager.Ribbon.SelectedTab.Key)
                    If refreshGrid Then
                        ReloadGrid(modulesGrid)
                    End If
                    .GridOptions(hasAccessToEmployeeSearch)
                    If refreshGrid AndAlso formMode = "D" Then
                        .GridModeDefaultToolState(IIf(modulesGrid.Rows.Count >= 1, GridState.HasRecords, GridState.Empty), "")
                    End If
                End With
            End If

        End With

        RibbonForms.Pop()

    End Sub

#End Region

#Region "Grid Record Filter Search"
    ''' <summary>
    ''' Toggles the filter row. Turning it off also clears every band's column filters, so rows
    ''' hidden by old filters reappear.
    ''' </summary>
    Private Sub RecFilterSearch(grid As UltraGrid)
        If grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True Then
            grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.False
            Dim enumerator = grid.DisplayLayout.Bands.GetEnumerator

            While enumerator.MoveNext
                enumerator.Current.ColumnFilters.ClearAllFilters()
            End While

        Else
            grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True
            grid.DisplayLayout.Override.FilterUIType = FilterUIType.FilterRow
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Only a right-click on a cell of a grid whose entity is "PNLCAND" shows the "Change Stage"
    ''' menu. Grids with no Tag dictionary are ignored.
    ''' </summary>
    Private Sub modulesGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles modulesGrid.MouseUp
        Dim keys As Dictionary(Of String, String) = modulesGrid.Tag
        If Not keys Is Nothing Then
            Dim changeStageMenuItem As MenuItem = New MenuItem("Change Stage")
            Dim menuItemList() As MenuItem = {changeStageMenuItem}
            Dim cm As New ContextMenu(menuItemList)
            AddHandler changeStageMenuItem.Click, AddressOf ContextMenuChoice

            If e.Button = MouseButtons.Right And keys.Item("entity") = "PNLCAND" Then
                Dim p As Point = New Point(e.X, e.Y)
                Dim ele As UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(p)

                ' GetContext yields a cell only when the point lies over one, so clicks on headers
                ' or empty space show no menu.
                If TypeOf ele.GetContext(GetType(UltraGridCell)) Is UltraGridCell Then
                    cm.Show(modulesGrid, p)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the menu item's text, so the case label must match the caption created in
    ''' modulesGrid_MouseUp. The grid is reloaded after a stage change to show the new data.
    ''' </summary>
    Private Sub ContextMenuChoice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clickedItem As MenuItem = sender
        Dim feature As String = clickedItem.Text


        Select Case feature
            Case "Change Stage"
                InfragisticsGridFunctions.subStageChange(Me.modulesGrid, "")
                ReloadGrid(modulesGrid)
        End Select

    End Sub

    ''' <summary>
    ''' Lets outside code open an option through the same LoadOption path as the tree, with Nothing
    ''' as the last argument.
    ''' </summary>
    Public Sub ExternalFormLaunch(key As String, tag As Object, text As String)
        LoadOption(key, tag, text, Nothing)
    End Sub

    Private Sub CheckOfficeApp_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles checkOfficeAppsWorker.DoWork
        OfficeApps.AppsNotInstalled("modulesOfficeWord", "modulesOfficeExcel", "")
    End Sub

    ''' <summary>
    ''' Fills DVValidationCheck on a background worker; GetFieldsToValidate reads that dictionary
    ''' later.
    ''' </summary>
    Private Sub LoadDVForValidation_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles LoadDVForValidation.DoWork
        DVValidationCheck = GetValidationRulesFromDV()
    End Sub

    ''' <summary>
    ''' Trailing spaces are trimmed from the entity before lookup. Any exception, such as an unknown
    ''' entity or rules not yet loaded, yields Nothing.
    ''' </summary>
    Private Function GetFieldsToValidate(entity As String, Optional second As Boolean = False) As Dictionary(Of String, DVField)
        Try

            Return DVValidationCheck.Item(RTrim(entity))

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function GetValidationRulesFromDVTemp(entity As String) As Dictionary(Of String, DVField)
        Dim mxDV As New XmlDocument
        ' CodeBase is a URI, so Uri.LocalPath turns the assembly folder into a file path before
        ' "\Resources\DataVault.xml" is appended.
        Dim strFileName As String = New Uri(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.CodeBase)).LocalPath & "\Resources\DataVault.xml"
        Try
            mxDV.Load(strFileName)
        Catch ex As Exception
            Return Nothing
        End Try
        ' Matches the Entity element by its Name attribute. A missing file or unknown entity both
        ' return Nothing; otherwise its Field children go to GetFieldDictionary.
        Dim body As XmlNode = mxDV.SelectSingleNode("DataBaseVault/Body/Entity[@Name='" & entity & "']")
        If body IsNot Nothing Then
            Return GetFieldDictionary(body.SelectNodes("Field"))
        Else
            Return Nothing
        End If
    End Function

End Class
