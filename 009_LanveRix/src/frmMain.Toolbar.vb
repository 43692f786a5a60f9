' Handles the main form's ribbon toolbar: it switches the tab control to match the selected ribbon
' tab, routes each tool click to a handler chosen by the tool's owning menu, ribbon tab or key,
' and runs grid and Office export commands. Ribbon tab selection fills the HR record and query
' explorer bars the first time only, and afterwards reuses their groups. Clicks on ribbon group
' tools go to per-tab handlers such as HomeToolClick, which loads a module into the Modules
' explorer bar and ribbon. GridToolClick and OfficeToolClick act on an UltraGrid passed in by the
' caller. The grid's Tag must hold the query parameters.
Imports GarraRia
Imports Microsoft.Reporting.WinForms
Imports GarraRia.Modules
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region

#Region " Private Variables "

#Region " Ribbons "
    '**************************************************************************
    'Ribbons used throughout the app
    '**************************************************************************

#End Region

#End Region

#Region " Toolbar Methods "

#Region " Button Clicks "

    Private Sub mainToolBar_AfterRibbonTabSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.RibbonTabEventArgs) Handles MainToolbarManager.AfterRibbonTabSelected
        Dim tabKey As String

        ' The ribbon tab and the tab control page stay paired: each ribbon tab key maps to one
        ' page, and the school name label on that page is shown again.
        tabKey = e.Tab.Key
        Select Case tabKey
            Case "HRRecord"
                ' The HR record explorer bar is filled only while it has no groups, so the photo,
                ' linked employees, summary and diary load on the first visit only. Each step is
                ' followed by a Profile call that records it under its own label.
                If hrRecordExplorerBar.Groups.Count <= 0 Then
                    SetEmployeePhoto()
                    Profile("EmpId SetEmployeePhoto", False)
                    PopulateLinkedEmployees()
                    Profile("EmpId PopulateLinkedEmployees", False)
                    UpdateEmployeeSummary()
                    Profile("EmpId UpdateEmployeeSummary", False)
                    PopulateEmployeeDiary()
                    Profile("EmpId PopulateSelectedEmployeeDiary", False)
                    PopulateHRRecordExplorerBar()
                End If

                mainTabControl.SelectedTab = mainTabControl.Tabs("tabHRRecord")
                ShowSchoolNameInBackground(lblSchoolNameHRRecord)
            Case "Queries"
                If queriesExplorerBar.Groups.Count <= 0 Then
                    ' The tab's Tag string and the current query type pick the query list, and the
                    ' list is loaded only while the explorer bar is empty.
                    PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(e.Tab.Tag.ToString, GetQueryType))
                End If

                mainTabControl.SelectedTab = mainTabControl.Tabs("tabQueries")
                ShowSchoolNameInBackground(lblSchoolNameQueries)
            Case "Modules"
                mainTabControl.SelectedTab = mainTabControl.Tabs("tabModules")
                ShowSchoolNameInBackground(lblSchoolNameModules)
            ' Home and DiaryReview both show the dashboard page, so they share one case.
            Case "Home", "DiaryReview"
                'The ribbon screen will already have been selected from the toolbar manager so just activate the related tab
                mainTabControl.SelectedTab = mainTabControl.Tabs("tabDashboard")
                ShowSchoolNameInBackground(lblSchoolNameFullScreen)
        End Select
    End Sub

#End Region

    '*******************************************************************************
    'Description: As the employee filter is a text editor which is not bordered 
    '             normally the text field changes on Enter keypress or focus change,
    '             as the text editor can span several tools the firing of the text 
    '             edit event cannot be immediate. Hence trap the Enter keypress and
    '             process the filter change.
    '*******************************************************************************
    Private Sub MainToolbarManager_ToolKeyUp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolKeyEventArgs) Handles MainToolbarManager.ToolKeyUp
        ' Only Enter triggers the filter. Other keys only edit the text and leave the employee
        ' list unchanged.
        If e.KeyCode = Keys.Enter Then
            Select Case e.Tool.Key
                Case "hrRecordEmployeeFilter"
                    FilterEmployeeList()
            End Select
        End If
    End Sub

#End Region

#Region " Toolbar Functions "

    Private Sub mainToolBar_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles MainToolbarManager.ToolClick
        ' Tools inside a drop-down menu are routed by the menu's key, and every menu branch ends
        ' with Exit Sub. All other tools are routed by their own key below.
        If e.Tool.OwnerIsMenu = True Then
            Select Case e.Tool.OwningMenu.Key
                Case "dashboardMenu"
                    'Click event of checkbox tools on dashboard menu used to turn dashboard items on/off
                    With CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool)
                        ' The checkbox state is written to both the user preference and the live
                        ' dashboard item, so the two stay in step without reloading the dashboard.
                        userPrefs.DashboardItems(.Key).Display = .Checked
                        dashboardItems(.Key).Visible = .Checked
                    End With

                    Exit Sub
                Case "hrRecordOfficeWord"
                    Select Case e.Tool.Key
                        Case "hrRecordCopyAddrToWord"
                            CopyAddrToWord()
                    End Select

                    Exit Sub
                Case "hrRecordLinkedEmployeeMenu"
                    If e.Tool.Key.StartsWith("linkedEmployee") Then
                        ' The fixed prefix "linkedEmployee" is 14 characters long, so
                        ' Substring(14) leaves the employee id. For example, "linkedEmployee4711"
                        ' gives "4711".
                        SelectEmployee(e.Tool.Key.Substring(14), True)
                    End If

                    Exit Sub
                Case "queriesNew"
                    Select Case e.Tool.Key
                        Case "queriesNewSQL"
                            CreateNewQuery("U")
                        Case "queriesNewAF"
                            CreateNewQuery("F")
                        Case "queriesNewSSRSReport"
                            Dim oResult As String = String.Empty
                            ' The returned string is used as a path or command and started
                            ' maximized through the shell.
                            Dim oFullPath As String = HRDataFunctions.gGetParameterViaNoteId("UK", "ADM", "SSRSRPTBDR", oResult)
                            Dim startInfo As ProcessStartInfo = New ProcessStartInfo(oFullPath)
                            startInfo.WindowStyle = ProcessWindowStyle.Maximized
                            Process.Start(startInfo)
                    End Select

                    Exit Sub
            End Select
        Else
            Select Case e.Tool.Key
                Case "Preferences"
                    ' The preferences dialog is modal, so SetPreferences and the save run only
                    ' after it closes. The new settings are applied to the UI before they are
                    ' saved.
                    Dim oPreferencesForm As New frmPreferences
                    oPreferencesForm.GetArguments(userPrefs, DrarovikEnv.SystemResourcesPath)
                    oPreferencesForm.ShowDialog()
                    oPreferencesForm.Dispose()

                    'Apply user prefs on UI
                    SetPreferences()

                    'Save the user's personal settings
                    userPrefs.Custom.Save()

                    Exit Sub
                Case "ChangeSchool"
                    Dim oChangeSchoolForm As New frmChangeSchool
                    oChangeSchoolForm.GetArguments(GlobalEnvironment.mstrConfigFile)
                    oChangeSchoolForm.ShowDialog()
                    ' ConnectionString, User, DBType and SelectedConfig are read from the dialog
                    ' before it is disposed. ApplyConfig runs only when the dialog reports that
                    ' the school changed.
                    If oChangeSchoolForm.SchoolChanged Then
                        ApplyConfig(oChangeSchoolForm.ConnectionString, oChangeSchoolForm.User, oChangeSchoolForm.DBType, oChangeSchoolForm.SelectedConfig, "")
                    End If
                    oChangeSchoolForm.Dispose()
                    Exit Sub
                Case "ChangePassword"
                    DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmChangePassword", Nothing, Nothing, "", "", "")
                    Exit Sub
                Case "Exit"
                    Me.Close()
                    Exit Sub
                Case "hrRecordEmployeeSearch"
                    ' The search form runs first, then EMP_ID() is read. A new id selects that
                    ' employee. The same id only refreshes the summary, because the employee's
                    ' data may have been edited.
                    DrarovikEnv.Forms.LaunchVB6Form("frmEADM005")
                    Dim sEmpId As String = EMP_ID()
                    If empId <> sEmpId Then
                        SelectEmployee(sEmpId, False)
                    Else
                        UpdateEmployeeSummary()
                    End If

                    Exit Sub
                Case "dashboardSettings"
                    Dim mdiQuery, mdiNotQuery As String
                    mdiQuery = String.Empty
                    mdiNotQuery = String.Empty

                    ' When the dashboard has no cached settings, the default ME and NOTME query
                    ' lists are passed to the dialog. Otherwise both strings stay empty.
                    If Cache.Get("dashboard") Is Nothing Then
                        'The user has not configured the dashboard settings yet, so make use of the default query id they have been given
                        mdiQuery = DrarovikEnv.Xml.QueryList("ME", GetQueryType)
                        mdiNotQuery = DrarovikEnv.Xml.QueryList("NOTME", GetQueryType)
                    End If

                    Dim oDashboardForm As New frmDashboard
                    oDashboardForm.GetArguments(mdiQuery, mdiNotQuery, userPrefs.DashboardItems)
                    oDashboardForm.ShowDialog()
                    'Reload the dashboard if the user has changed settings.
                    If oDashboardForm.DashboardItemsModified Then
                        LoadDashboard()
                    End If

                    oDashboardForm.Dispose()
                Case "helpButton"
                    DrarovikEnv.Forms.LaunchVB6Form("frmEADM024", HRGlobalVariables.VARIATION_ID())
                    Exit Sub
                Case Else
                    ' Application menu tools go to HomeToolClick. With no owning ribbon group,
                    ' their key must be a key of DrarovikEnv.ModuleList.
                    If (e.Tool.OwnerIsApplicationMenuArea) Then
                        HomeToolClick(e.Tool) : Exit Sub
                    End If

                    ' Ribbon group tools are passed to the handler for the tab that owns their
                    ' group. Tools outside any ribbon group fall to the key switch below.
                    If e.Tool.OwnerIsRibbonGroup = True Then
                        Select Case e.Tool.OwningRibbonGroup.Tab.Key
                            Case "Home"
                                HomeToolClick(e.Tool)
                                Exit Sub
                            Case "HRRecord"
                                HRRecordToolClick(e.Tool)
                                Exit Sub
                            Case "Queries"
                                QueriesToolClick(e.Tool)
                                Exit Sub
                            Case "Modules"
                                ModulesToolClick(e.Tool)
                                Exit Sub
                            Case "Form"
                                ' When the displayed form is the GetGot applicants form,
                                ' IsGetGotForm closes it and returns True, and FormToolClick is
                                ' skipped.
                                If IsGetGotForm() = True Then Exit Sub
                                FormToolClick(e.Tool)
                                Exit Sub
                            Case "DiaryReview"
                                DiaryReviewToolClick(e.Tool)
                                Exit Sub
                        End Select
                    Else
                        Select Case e.Tool.Key
                            Case "SysAdmin"
                                ' args(-1) declares an empty string array, so the VB6 form is
                                ' launched with no arguments.
                                Dim args(-1) As String
                                DrarovikEnv.Forms.LaunchVB6Form("frmEADM012", args)
                                Exit Sub
                            Case "Feature Toggles"
                                Dim oFeatureToggleValidateForm As New frmFeatureToggleValidate
                                oFeatureToggleValidateForm.ShowDialog()
                                oFeatureToggleValidateForm.Dispose()
                        End Select
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Tools in the homeDashboardGroup ribbon group are handled and the method exits. Every other
    ''' tool key is treated as a module key, and that module is loaded into the Modules ribbon and
    ''' explorer bar.
    ''' </summary>
    Private Sub HomeToolClick(ByVal tool As ToolBase)
        'Home tab called from App Menu
        If Not (tool.OwningRibbonGroup Is Nothing) Then
            Select Case tool.OwningRibbonGroup.Key
                Case "homeDashboardGroup"
                    Select Case tool.Key
                        Case "homeEmployeeSelect"
                            ' The dashboard's employee is selected only when one is set and
                            ' differs from the current employee.
                            If dashboardEmpId <> String.Empty And empId <> dashboardEmpId Then
                                SelectEmployee(dashboardEmpId, True)
                            End If
                        Case "homeDashboardRefresh"
                            LoadDashboard()
                    End Select

                    Exit Sub
            End Select
        End If

        ' tool.Key must be a key of DrarovikEnv.ModuleList. The module's BBL object drives the
        ' explorer bar content.
        Dim oModule As DrarovikModule = DrarovikEnv.ModuleList(tool.Key).BBL

        ' The old module's groups are cleared first, so PopulateExplorerBar does not add groups on
        ' top of them.
        modulesExplorerBar.Groups.Clear()

        Dim strCaption As String = tool.SharedProps.Caption
        PopulateExplorerBar(oModule, modulesExplorerBar)

        ' The tool caption is reused for the tab, the close group and its tooltip. For example, a
        ' caption of "Payroll" gives "Close the Payroll ribbon and display the Home ribbon."
        Dim mainTab As Infragistics.Win.UltraWinToolbars.RibbonTab = MainToolbarManager.Ribbon.Tabs("Modules")
        mainTab.Visible = True
        mainTab.Caption = strCaption
        Dim screenGroup As RibbonGroup = mainTab.Groups("modulesCloseGroup")
        screenGroup.Caption = strCaption
        screenGroup.Tools(0).SharedProps.ToolTipText = "Close the " & strCaption & " ribbon and display the Home ribbon."

        Dim newScreen As RibbonScreen = ribbonScreenFactory.Item(MainToolbarManager.Ribbon.Tabs("Modules").Key)
        'If previous documentation exists close forms
        If Not newScreen.FormContainer.Controls.Count <= 1 Then
            For Each control As Object In newScreen.FormContainer.Controls
                ' BaseType matches only direct subclasses of Form or frmDrarovikMaint. Deeper
                ' subclasses are left open.
                If control.GetType.BaseType Is GetType(Form) Then
                    CType(control, Form).Close()
                ElseIf control.GetType.BaseType Is GetType(frmDrarovikMaint) Then
                    CType(control, frmDrarovikMaint).Close()
                End If
            Next
        End If

        ' The Modules tab is selected only after it is made visible and filled. DefaultRibbonState
        ' then resets its tool states.
        MainToolbarManager.Ribbon.SelectedTab = MainToolbarManager.Ribbon.Tabs("Modules")

        mModulesRibbon.DefaultRibbonState()
    End Sub


    ''' <summary>
    ''' Closes the GetGot applicants form if it is the form currently displayed and restores the Modules ribbon.
    ''' </summary>
    Private Function IsGetGotForm() As Boolean
        Try
            ' The form is found by a fixed chain of child control indexes. If any index is out of
            ' range, the exception is caught and the function returns False.
            Dim oForm As Form = Me.Controls(0).Controls(0).Controls(2).Controls(0).Controls(1).Controls(0)
            ' When the name does not match, the function is left with its default result of False.
            If oForm.Name = "frmGetGotApplicantsV1" Then
                IsGetGotForm = True
                oForm.Close()
                oForm.Dispose()
                modulesExplorerBar.Enabled = True

                ' The modulesMaintGroup tools are set to state False before the Modules tab is
                ' shown again.
                mModulesRibbon.SetRibbonGroupToolsState("modulesMaintGroup", False, Nothing)
                Dim modulesTab As RibbonTab = MainToolbarManager.Ribbon.Tabs("Modules")
                With MainToolbarManager.Ribbon
                    ' The key of the tab selected at this point is stored in the Modules tab's
                    ' Tag, and then the Modules tab is selected.
                    modulesTab.Tag = .SelectedTab.Key
                    modulesTab.Visible = True
                    .SelectedTab = modulesTab
                End With
                ' The loop stops at Count - 2, so every ribbon tab except the last one is
                ' disabled.
                For i As Integer = 0 To MainToolbarManager.Ribbon.Tabs.Count - 2
                    MainToolbarManager.Ribbon.Tabs(i).UIElement.Enabled = False
                Next

            End If
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' The action is chosen by the tool key's suffix, so tools with any prefix reach the same code.
    ''' The first matching branch wins.
    ''' </summary>
    Private Sub GridToolClick(ByVal toolKey As String, ByVal grid As UltraWinGrid.UltraGrid)
        'Grid ribbon used by related ribbon screens

        'The tag property of the grid object holds the parameter values for all the custom query supporting code to function.
        Dim hshTableDef As Dictionary(Of String, String) = CType(grid.Tag, Dictionary(Of String, String))

        ' The query id comes from the grid's Tag dictionary. The grid is reloaded after the VB6
        ' definition form returns, so any saved changes show.
        If toolKey.EndsWith("GridDefine") = True Then
            'Grid definition
            DrarovikEnv.Forms.LaunchVB6Form("frmMADM002", New String() {hshTableDef.Item("queryId"), String.Empty})
            ReloadGrid(grid)

            Exit Sub
        ElseIf toolKey.EndsWith("GridSave") = True Then
            'Save grid definition
            Dim gridProperties As String = GetGridSchema(grid)

            ' GetGridSchema returns an empty string on failure. The schema is saved under the
            ' grid's queryId only when it is non-empty and RequestHasErrors reports no errors.
            If gridProperties <> String.Empty Then 'An error occured if string is empty
                If Not RequestHasErrors(gridProperties, True, "") Then
                    DrarovikEnv.Xml.QuerySaveDef(hshTableDef.Item("queryId"), String.Empty, String.Empty, gridProperties)

                    MsgBox("Grid definition saved.", MsgBoxStyle.Information, "Grid Definition")
                End If
            End If

            Exit Sub
        ElseIf toolKey.EndsWith("GridClear") = True Then
            'Clear grouping from grid
            grid.DisplayLayout.ClearGroupByColumns()
            Exit Sub
        ElseIf toolKey.EndsWith("GridPrint") = True Then
            'Print grid
            grid.Print(grid.DisplayLayout)
            Exit Sub
        ElseIf toolKey.EndsWith("GridPrintPreview") = True Then
            'Print grid preview
            grid.PrintPreview(grid.DisplayLayout)
            Exit Sub
        ElseIf toolKey.EndsWith("GridExpandAll") = True Then
            ' True makes the expand recursive, so all nested child bands open too. The collapse
            ' below uses the same flag.
            grid.Rows.ExpandAll(True)
            Exit Sub
        ElseIf toolKey.EndsWith("GridCollapseAll") = True Then
            grid.Rows.CollapseAll(True)
            Exit Sub
        ElseIf toolKey.EndsWith("GridEmployeeSelect") = True Then
            If Not grid.ActiveRow Is Nothing Then
                ' RTrim strips trailing padding from the cell, so "123   " becomes "123" before
                ' the id is compared with the current employee.
                Dim strEmpId As String = RTrim(grid.ActiveRow.GetCellValue("EMP_ID"))

                If strEmpId <> String.Empty Then
                    If empId = strEmpId Then
                        gsubMessage("This employee has already been selected.", "Select Employee", MsgBoxStyle.Exclamation)
                    Else
                        SelectEmployee(strEmpId, True)
                    End If
                End If
            End If
        ElseIf toolKey.EndsWith("RecFilterSearch") = True Then
            RecFilterSearch(grid)
        End If
    End Sub

    ''' <summary>
    ''' Word export writes the grid to a temporary CSV and opens it as a mail merge data source in a
    ''' new document. Excel export writes an .xls to the temp folder and opens it through the shell.
    ''' </summary>
    Private Sub OfficeToolClick(ByVal toolKey As String, ByVal grid As UltraWinGrid.UltraGrid)
        Dim oWordApp, oWordDoc As Object
        Dim oCSVData, oCSVFile As String

        If toolKey.EndsWith("OfficeWord") = True Then
            'Word
            If grid.Rows.Count > 0 Then
                oWordApp = CreateObject("Word.Application")
                With oWordApp
                    .ScreenUpdating = False
                    .Options.Pagination = False
                End With
                oWordDoc = oWordApp.Documents.Add

                'CSV Data
                If grid.DisplayLayout.Bands(0).CardView = True Then
                    'If grid is card view then only get 1st record
                    Dim oBuilder As New System.Text.StringBuilder
                    Dim oCol As UltraWinGrid.UltraGridColumn
                    ' In card view only the first record is used, one "Caption,Value" line per
                    ' visible column. Each pair is appended with a trailing comma, and that last
                    ' comma is replaced by a line break. For example, Name = Smith and Age = 40
                    ' give "Name,Smith" and "Age,40" on separate lines.
                    oCol = grid.DisplayLayout.Bands(0).GetFirstVisibleCol
                    Do
                        oBuilder.Append(oCol.Header.Caption & "," & grid.Rows(0).GetCellText(oCol) & ",")
                        oCol = oCol.GetRelatedVisibleColumn(UltraWinGrid.VisibleRelation.Next)
                        oBuilder.Replace(",", vbCrLf, oBuilder.Length - 1, 1)
                    Loop Until oCol Is Nothing
                    oCSVData = oBuilder.ToString
                Else
                    oCSVData = CreateCSVFromGrid(grid, False)
                    ' One character is removed from the end of the CSV text, the trailing line
                    ' break that CreateCSVFromGrid leaves.
                    oCSVData = oCSVData.Substring(0, oCSVData.Length - 1) 'Remove last carriage return
                End If

                Dim oPath As String = Path.GetTempPath
                Dim oFileID As Guid = Guid.NewGuid
                ' A new GUID in "d" format gives a unique hyphenated file name, so repeated
                ' exports do not overwrite one another.
                oCSVFile = oPath & oFileID.ToString("d") & ".csv"
                System.IO.File.WriteAllText(oCSVFile, oCSVData)

                With oWordDoc.MailMerge
                    .MainDocumentType = 0
                    'Utilises MS Jet OLE DB Driver
                    'http://msdn.microsoft.com/en-us/library/ms709353(VS.85).aspx
                    .OpenDataSource(Name:=oCSVFile, SQLStatement:="SELECT * FROM " & Path.GetFileName(oCSVFile))
                End With
                oWordDoc.Application.ScreenUpdating = True
                oWordApp.Visible = True

                oWordApp.Activate()
            End If

        ElseIf toolKey.EndsWith("OfficeExcel") = True Then
            'Excel
            Dim oPath As String = Path.GetTempPath
            Dim oFileID As Guid = Guid.NewGuid 'Unique name
            Dim oExcelDoc As String = oPath & oFileID.ToString("d") & ".xls"
            Dim dirInfo As New System.IO.DirectoryInfo(Path.GetTempPath)

            ' If the temp folder has the read-only attribute, a message is shown and nothing is
            ' exported.
            If (dirInfo.Attributes And IO.FileAttributes.ReadOnly) > 0 Then
                MsgBox("Directory '" & Path.GetTempPath & "' is readonly.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Export")
                Exit Sub
            End If

            ' Grid events are turned off during the export. The Finally block turns them back on
            ' even if Export throws.
            grid.EventManager.AllEventsEnabled = False
            Dim excelExport As New UltraWinGrid.ExcelExport.UltraGridExcelExporter
            'Handle invisible numeric columns (eg. SOP_HOUR_START) being exported to Excel
            AddHandler excelExport.SummaryRowExporting, AddressOf Me.ExcelExporter_SummaryRowExporting
            'Handle columns with non-standard date formats
            AddHandler excelExport.InitializeColumn, AddressOf Me.ExcelExporter_InitializeColumn
            'Handle cells with non-standard dates
            AddHandler excelExport.CellExporting, AddressOf Me.ExcelExporter_CellExporting

            Try
                excelExport.Export(grid, oExcelDoc)
            Finally
                grid.EventManager.AllEventsEnabled = True
            End Try

            ' The exported file is opened through its shell file association.
            Process.Start(oExcelDoc)
        End If

    End Sub

    Private Sub ExcelExporter_SummaryRowExporting(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ExcelExport.SummaryRowExportingEventArgs)
        ' Every summary row is cancelled, so no summaries reach the spreadsheet.
        e.Cancel = True
    End Sub

    Private Sub ExcelExporter_InitializeColumn(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ExcelExport.InitializeColumnEventArgs)
        ' Only columns formatted "HH:mm:ss" get an Excel format. Other formats are left to the
        ' exporter's default.
        If e.FrameworkFormatStr = "HH:mm:ss" Then
            e.ExcelFormatStr = "HH:mm:ss"
        End If
    End Sub

    Private Sub ExcelExporter_CellExporting(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ExcelExport.CellExportingEventArgs)
        Try
            ' Time cells are parsed and rewritten as "HH:mm:ss". A value that is Nothing or cannot
            ' be parsed is caught by the inner handler and exported unchanged. Any other error is
            ' logged to ErrorList.
            If Not e.GridColumn Is Nothing AndAlso e.GridColumn.Format = "HH:mm:ss" Then
                Try
                    Dim sTime As String = e.Value.ToString
                    If Not sTime Is Nothing AndAlso sTime <> "" Then
                        Dim tDateTime As DateTime = DateTime.Parse(sTime)
                        e.Value = tDateTime.ToString("HH:mm:ss")
                    End If
                Catch ex As Exception
                    'Ignore any DateTime related errors
                End Try
            End If
        Catch ex As System.Exception
            ErrorList.Add(ex, "Excel Exporter")
        End Try
    End Sub

#End Region

#Region " Misc handles "

    Private Sub ExplorerBar_ActiveItemChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles queriesExplorerBar.ActiveItemChanged
        ' A cleared selection resets the Queries ribbon to its default state. Otherwise the chosen
        ' item's key, tag and text are loaded.
        If e.Item Is Nothing Then
            mQueriesRibbon.DefaultRibbonState()
        Else
            LoadOption(e.Item.Key, e.Item.Tag, e.Item.Text, Nothing)
        End If
    End Sub

#End Region

End Class
