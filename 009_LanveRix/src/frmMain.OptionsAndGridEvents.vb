' Loads the option chosen in the navigation tree into the current ribbon tab, either as a static
' child form or as a data grid, and switches the whole session to a new connection and
' configuration. ApplyConfig rebuilds the environment, selects a company (calling itself with the
' earlier settings when that fails), then resets the tabs, explorer bars and the three grids. The
' three grids share one set of event handlers. Row set-up colours rows and restores the remembered
' active row, group-by rows get corrected item counts and subtotals, and the mouse handlers share
' the gridInDragMode flag so a left press and move drags the rows out as CSV.
Option Strict Off
Option Explicit On

Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.DotNetFunctions
Imports GarraRia.InfragisticsGridFunctions
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports GarraRia
Imports LanveRix.Desktop.Grids
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Fields "

    ' Used to interact with HR.DLL

    ' Used to store global user preferences

    'Ribbon Screens

    ' Advanced Query Options toolbar button
    ' Print Crystal Report toolbar button
    'Filter the Search toolbar button

    'Need to know if a grid is in drag mode so it only runs the MouseMove event once

    Private Sub UltraTree_NodeClick(sender As Object, e As MouseEventArgs)
        ' The node comes from the click coordinates, so a click on empty tree space gives Nothing
        ' and does nothing.
        Dim n As UltraTreeNode = CType(sender, UltraTree).GetNodeFromPoint(e.X, e.Y)

        If Not n Is Nothing Then
            'mouse click activates a module
            If n.HasNodes Then
                'If user clicks master folder node, then default ribbon selections before drop down
                'so the screen options appropriate to the type of screen are available.
                ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key).DefaultRibbonState()

                If MainToolbarManager.Ribbon.SelectedTab.Key = "HRRecord" Then
                    ' The user-defined fields are cleared before they are filled again, so values
                    ' from an earlier record do not remain on the HRRecord tab.
                    HRRecordClearUDFs()
                    PopulateHRRecordUDFs()
                End If

            Else

                ' A left click loads the node by its key, tag and text. A right click looks up a
                ' help reference for the key, and an empty reference shows nothing.
                If e.Button = MouseButtons.Left Then
                    LoadOption(n.Key, n.Tag, n.Text)
                ElseIf e.Button = MouseButtons.Right Then
                    Dim helpFile As String = Nothing

                    helpFile = gfncGetHelpFileRef(n.Key)

                    If helpFile <> String.Empty Then
                        gsubDisplayHelp(helpFile)
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the ribbon screen is named "modules" (any case). A key containing
    ''' frmGrid.PAYORGS shows the bureau group and hides grid define and save. Any other key
    ''' reverses this, so moving away from that grid restores the buttons.
    ''' </summary>
    Private Sub SetUpBureauOptions(ribbon As RibbonScreen, key As String)
        If ribbon.Name.ToLower = "modules" Then
            If key.Contains("frmGrid.PAYORGS") Then
                MainToolbarManager.Ribbon.Tabs("Modules").Groups("modulesBureau").Visible = True
                MainToolbarManager.Tools("modulesGridDefine").SharedProps.Visible = False
                MainToolbarManager.Tools("modulesGridSave").SharedProps.Visible = False
            Else
                MainToolbarManager.Ribbon.Tabs("Modules").Groups("modulesBureau").Visible = False
                MainToolbarManager.Tools("modulesGridDefine").SharedProps.Visible = True
                MainToolbarManager.Tools("modulesGridSave").SharedProps.Visible = True
            End If
        End If
    End Sub

    Private Sub LoadOption(key As String, tag As Object, text As String, Optional ribbon As RibbonScreen = Nothing)

        ' ToList takes a snapshot first, so closing a form does not change the collection being
        ' looped over. Only the first form with this name is closed.
        For Each openForm As Form In Application.OpenForms.OfType(Of Form).ToList
            If openForm.Name = "frmGetGotApplicants" Then
                openForm.Close()
                Exit For
            End If
        Next

        ' Without an explicit ribbon screen, the one for the selected ribbon tab is used.
        If ribbon Is Nothing Then
            ribbon = ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key)
        End If
        ' The tag is expected to be an ExpBarTagItem, which supplies the FormLocking and
        ' FormButtons values used below.
        Dim exp As ExpBarTagItem = CType(tag, ExpBarTagItem)
        SetUpBureauOptions(ribbon, key)
        With ribbon
            .DefaultRibbonState()

            ' ParseBBLKey fills the BBL dictionary that every following step reads, so it must run
            ' before them.
            .ParseBBLKey(key)
            ' Any form name other than frmGrid takes the static-form path: BeforeFormLoad,
            ' LoadForm into the screen's container, then AfterFormLoad, in that order.
            If .BBL("formName") <> "frmGrid" Then
                'Load static form as child of selected tab
                BeforeFormLoad(.BBL("formName"))
                LoadForm(.BBL, False, exp.FormLocking, ribbon.FormContainer, Nothing)
                AfterFormLoad(.BBL("formName"), ribbon.FormContainer)
            Else
                .PrepareGrid(key)

                'Load static form as child of selected tab
                Dim state As GridState = LoadDataIntoGrid(.Grid)
                ' NoData stops here, before the toolbar buttons are enabled or any highlighting is
                ' done.
                If state = GridState.NoData Then Exit Sub

                ' An empty grid gets the empty message. Any other state removes a message left
                ' over from an earlier load.
                If state = GridState.Empty Then
                    AddEmptyGridMessage(.Grid)
                Else
                    RemoveEmptyGridMessage(.Grid)
                End If

                .GridMode(state, key, text, exp.FormLocking, exp.FormButtons)

                AdvQueryOptions.SharedProps.Enabled = True
                PrintCrystal.SharedProps.Enabled = True
                HRRecFilterSearch.SharedProps.Enabled = True
                QRecFilterSearch.SharedProps.Enabled = True
                MRecFilterSearch.SharedProps.Enabled = True

                ' Highlighting is skipped for empty grids. The primaryKey entry is optional, and
                ' an empty string is passed when BBL has no such entry.
                If state <> GridState.Empty Then
                    Dim keyValue As String = String.Empty
                    If .BBL.ContainsKey("primaryKey") Then
                        keyValue = .BBL("primaryKey")
                    End If

                    GridHighlightAttachments(.Grid, .BBL("entity"), keyValue, empId, userPrefs.Grid.AttachmentsTextColour)
                    GridHighlightWorkFlows(.Grid, .BBL("entity"), keyValue, empId, userPrefs.Grid.WorkflowTextColour)
                End If


                .GridOptions(hasAccessToEmployeeSearch)

                ' AfterGridLoad gets the maintForm entry when BBL has one, otherwise "frmQuery".
                If Not .BBL.ContainsKey("maintForm") Then
                    AfterGridLoad("frmQuery")
                Else
                    'reloaded a maint form (probably saved)
                    AfterGridLoad(.BBL("maintForm"))
                End If
            End If
        End With
    End Sub

    Public Sub ApplyConfig(ByVal strConnectionString As String, ByVal strUser As String, ByVal strDbType As String, ByVal strSelectedConfig As String, Optional strPreviousCompany As String = "")
        ' The current environment values are saved before anything is replaced, so they can be
        ' applied again if company selection fails.
        Dim strUserCode As String = GlobalEnvironment.mobjEnvironment.UserCode
        Dim strEnvConnection As String = GlobalEnvironment.mobjEnvironment.ConnectionString
        Dim strEnvDBType As String = GlobalEnvironment.mobjEnvironment.DatabaseType
        Dim strEnvConfig As String = GlobalEnvironment.mstrConfigFile
        Dim strEnvCompany As String = GlobalEnvironment.mobjEnvironment.CompanyCode
        Dim strConfig As String
        Dim strOrgID As String
        Dim strOrgName As String

        ' The old environment is released as a COM object before SetEnvironment puts a new one in
        ' its place.
        If System.Runtime.InteropServices.Marshal.IsComObject(GlobalEnvironment.mobjEnvironment) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(GlobalEnvironment.mobjEnvironment)

        SetEnvironment(strConnectionString, strUser, strDbType)
        GlobalEnvironment.mstrConfigFile = strSelectedConfig
        ' The user code from the previous environment, not strUser, is written to the new
        ' environment and to its HR environment as both UserCode and WORKGROUP.
        GlobalEnvironment.mobjEnvironment.UserCode = strUserCode
        GlobalEnvironment.mobjEnvironment.HREnvironment.UserCode = strUserCode
        GlobalEnvironment.mobjEnvironment.HREnvironment.WORKGROUP = strUserCode

        'Now we have to do various housekeeping
        'Set user code in object
        GlobalEnvironment.mobjEnvironment.HREnvironment.InitialiseCaptions()

        GlobalEnvironment.mobjEnvironment.HREnvironment.InitialiseDataAccess(strUserCode)

        DrarovikEnv = New DrarovikEnvironment

        ' Set registry fields with organisation name and ID on admuser database
        strOrgID = gGetParameter(String.Empty, "JSE", "ORG_ID", "", "")
        ' The organisation ID and name are read from parameters and written under the current
        ' user's registry key.
        strOrgName = gGetParameter(String.Empty, "JSE", "ORG_NAME", "", "")

        Registry.SetValue("HKEY_CURRENT_USER\Software\Drarovik\Organisation", "ID", strOrgID)
        Registry.SetValue("HKEY_CURRENT_USER\Software\Drarovik\Organisation", "Name", strOrgName)
        'Default Config in case there are no Grids

        If Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location).Contains("Drarovik") Then
            ' The default config file name depends on the executing assembly's folder path:
            ' config.xml for one folder name, PSconfig.xml for any other.
            strConfig = gGetParameter("UK", "JSE", "CONFIG_XML", "", "config.xml")
        Else
            strConfig = gGetParameter("UK", "JSE", "CONFIG_XML", "", "PSconfig.xml")
        End If

        GlobalEnvironment.mobjEnvironment.HREnvironment.SetConfigFile(strConfig)

        ' Get organisation data from HR.dll
        If Not SelectCompany(strPreviousCompany) Then
            ' On failure the method calls itself with the saved connection, database type, config
            ' file and company, then leaves this call without doing the resets below.
            ApplyConfig(strEnvConnection, strUserCode, strEnvDBType, strEnvConfig, strEnvCompany)
            Exit Sub
        End If

        ' Populate the org class with org data
        GlobalEnvironment.mobjEnvironment.HREnvironment.InitialiseModulus()

        'Set org properties
        HRGlobalVariables.CurrentUserSettings.CustomSQLCreator = HRDataFunctions.gfncBoolean(gfncGetDataItemFromSQL("SELECT CUSTOM_SQL FROM ADMUSER WHERE USER_ID = '" & Replace(USER_ID(), "'", "''") & "'", "", ""))

        ' The dashboard tab is selected before the old child forms are closed and the grids are
        ' reset.
        mainTabControl.SelectedTab = mainTabControl.Tabs("tabDashboard")

        'clear form for any existing forms
        Dim ribbonScreen As RibbonScreen
        Try
            ribbonScreen = ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key)
            ' Open child forms are closed only when the container holds more than one control.
            ' Only types whose direct base is Form or frmDrarovikMaint are matched.
            If ribbonScreen.FormContainer.Controls.Count > 1 Then
                ' The controls are copied with ToList before Close runs on them, and any exception
                ' in this clean-up is ignored.
                For Each ctl As Object In ribbonScreen.FormContainer.Controls.Cast(Of Object).ToList
                    If ctl.GetType.BaseType Is GetType(Form) Then
                        CType(ctl, Form).Close()
                    ElseIf ctl.GetType.BaseType Is GetType(frmDrarovikMaint) Then
                        CType(ctl, frmDrarovikMaint).Close()
                    End If
                Next
            End If

        Catch e As Exception

        End Try

        ' The ribbon goes back to the Home tab after the forms on the previous tab's container are
        ' closed.
        MainToolbarManager.Ribbon.SelectedTab = MainToolbarManager.Ribbon.Tabs("Home")

        ' clear explorer bar groups
        hrRecordExplorerBar.Groups.Clear()
        queriesExplorerBar.Groups.Clear()

        'reset hrRecordGrid
        Try
            ' Clearing the EMP_ID parameter for the user means no employee stays selected. The
            ' "reset" tag is set before the employee filter and reload run.
            gSetParameter(DrarovikEnv.UserId, "VAR", "EMP_ID", String.Empty)

            hrRecordGrid.Tag = "reset"

            FilterEmployeeList()
            ReloadGrid(hrRecordGrid)
        Catch ex As Exception

        End Try


        'reset modulesGrid
        Try
            ' Each grid reset has its own Try block, so a failure in one does not stop the others.
            modulesGrid.Tag = "reset"
            ReloadGrid(modulesGrid)
        Catch ex As Exception

        End Try


        Try
            ' The queries grid is only cleared, not reloaded.
            queriesGrid.DataSource = Nothing
            queriesGrid.Text = ""
            queriesGrid.Refresh()
        Catch ex As Exception

        End Try

        ' Loadpage runs last, after every reset above.
        Loadpage()

    End Sub

    ''' <summary>
    ''' Reads the ERROR argument from the XML result. A non-empty value is returned through
    ''' errorMsg, optionally shown in a message box, and makes the result True.
    ''' </summary>
    Private Function RequestHasErrors(ByVal xmlResult As String, Optional ByVal displayMsg As Boolean = True, Optional ByRef errorMsg As String = "") As Boolean
        errorMsg = gfncGetArgument(xmlResult, "ERROR")
        If errorMsg <> String.Empty Then
            If displayMsg Then
                MsgBox(errorMsg, MsgBoxStyle.Exclamation, "Error")
            End If
            Return True
        End If
        Return False

    End Function

    Private Sub Grid_AfterSelectChange(sender As Object, e As AfterSelectChangeEventArgs) Handles hrRecordGrid.AfterSelectChange, modulesGrid.AfterSelectChange, queriesGrid.AfterSelectChange
        ' Only row selections update the count label; cell and column selections are ignored. The
        ' label name is "lbl" plus the grid name, for example "lblmodulesGrid".
        If e.Type.Name = "UltraGridRow" Then
            Dim grid As UltraGrid = CType(sender, UltraGrid)
            Dim strLbl As String = "lbl" & grid.Name
            UpdateGridCountLabel(grid, strLbl, True)

        End If
    End Sub

    Private Sub Grid_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles hrRecordGrid.InitializeLayout, modulesGrid.InitializeLayout, queriesGrid.InitializeLayout
        Dim grid As UltraGrid = CType(e.Layout.Grid, UltraGrid)
        Dim strLbl As String = "lbl" & e.Layout.Grid.Name
        ' The same label naming as AfterSelectChange is used, with the flag set to False.
        UpdateGridCountLabel(grid, strLbl, False)

    End Sub

    Private Sub Grid_InitializeRow(sender As Object, e As InitializeRowEventArgs) Handles hrRecordGrid.InitializeRow, modulesGrid.InitializeRow, queriesGrid.InitializeRow

        ' Re-initialized rows are skipped, so colouring and active-row matching run once per row.
        If Not e.ReInitialize Then


            Dim grid As UltraGrid = CType(sender, UltraGrid)
            Dim objRow As UltraGridRow = e.Row

            ' If the grid row has attachments, change text color if the user has set it in preferences.
            If grid.DisplayLayout.Bands(0).Columns.Exists("HIDDEN_ATTACH_COUNT") Then
                If CInt(objRow.GetCellValue("HIDDEN_ATTACH_COUNT")) > 0 Then
                    objRow.Appearance.ForeColor = userPrefs.Grid.AttachmentsTextColour
                End If
            End If

            ' If the grid row has workflows, change text color if the user has set it in preferences.
            If grid.DisplayLayout.Bands(0).Columns.Exists("HIDDEN_WF") Then
                ' The workflow check runs after the attachment check, so a row with both gets the
                ' workflow colour.
                If CInt(objRow.GetCellValue("HIDDEN_WF")) > 0 Then
                    objRow.Appearance.ForeColor = userPrefs.Grid.WorkflowTextColour
                End If
            End If

            ' When the remembered key column is missing, the row is matched by index and activated
            ' at once. When the column exists, the cell's string value is compared and the
            ' matching row is only stored in activeRow.
            If activeGridSettings.grid IsNot Nothing Then
                If Not grid.DisplayLayout.Bands(0).Columns.Exists(activeGridSettings.keyField) Then
                    If objRow.Index = activeGridSettings.activeRowIndex Then
                        grid.ActiveRow = objRow
                    End If
                Else
                    If activeGridSettings.keyFieldValue = objRow.GetCellValue(activeGridSettings.keyField).ToString Then
                        activeGridSettings.activeRow = objRow
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Grid_InitalizeGroupByRow(sender As Object, e As InitializeGroupByRowEventArgs) Handles hrRecordGrid.InitializeGroupByRow, modulesGrid.InitializeGroupByRow, queriesGrid.InitializeGroupByRow
        If Not e.ReInitialize Then

            Dim grid As UltraGrid = CType(sender, UltraGrid)
            Dim iItemCount As Integer = 0
            ' The count starts from the direct children. Each nested group-by row adds the number
            ' in its "(n items)" text, minus 1 for itself. Two subgroups of 3 and 4 items give 2 +
            ' 2 + 3 = 7.
            iItemCount = e.Row.Rows.Count

            For Each childRow As UltraGridRow In e.Row.Rows
                If childRow.IsGroupByRow Then

                    iItemCount += CInt(Regex.Match(childRow.Description, "\((\d+) (items?)\)").Groups(1).Value) - 1

                End If
            Next

            ' The description is rewritten only when nested groups changed the count, using "item"
            ' for 1 and "items" otherwise.
            If iItemCount <> e.Row.Rows.Count Then
                e.Row.Description = Regex.Replace(e.Row.Description, "\(\d+ (items?)\)", "(" & iItemCount & " " & IIf(iItemCount > 1, "items", "item") & ")")
            End If

            ' grid.Tag must be a Dictionary(Of String, String) here. subTotalColumns holds entries
            ' separated by "-!-", each made of a grid column and a display name joined by a dot,
            ' for example "SALARY.Salary-!-HOURS.Hours".
            If CType(grid.Tag, Dictionary(Of String, String)).ContainsKey("subTotalColumns") Then
                Dim strSubTotalCols As String = CType(grid.Tag, Dictionary(Of String, String))("subTotalColumns")

                If strSubTotalCols <> String.Empty Then
                    Dim strColsArray() As String
                    Dim strCols As New List(Of String)
                    Dim strDBCols As New List(Of String)
                    Dim dSumTotals As New List(Of Decimal)


                    For Each str As String In Split(strSubTotalCols, "-!-")
                        strColsArray = str.Split(CChar("."))

                        strCols.Add(strColsArray(0))
                        strDBCols.Add(strColsArray(1))
                        dSumTotals.Add(0)

                    Next

                    ' Nested group-by rows add the subtotal they show in their own description as
                    ' "(Name: value)". Leaf rows add their cell values, and DBNull cells are
                    ' skipped.
                    For Each childRow As UltraGridRow In e.Row.Rows
                        If childRow.IsGroupByRow Then
                            For iX As Integer = 0 To strCols.Count - 1

                                dSumTotals(iX) += CDec(Regex.Match(childRow.Description, "\(" & Regex.Escape(strDBCols(iX)) & ": (-?\d+(\.\d*)?)\)", RegexOptions.Multiline).Groups(1).Value)


                            Next
                        Else
                            For iX As Integer = 0 To strCols.Count - 1
                                If Not IsDBNull(childRow.GetCellValue(strCols(iX))) Then
                                    dSumTotals(iX) += CDec(childRow.GetCellValue(strCols(iX)))
                                End If
                            Next

                        End If
                    Next

                    Dim sSumTotal As String = String.Empty
                    For iX As Integer = 0 To strCols.Count - 1
                        ' Each total is appended as " (Name: total)", the same pattern read from
                        ' nested rows, so totals build up level by level. Leaf values 10 and 5.5
                        ' give " (Salary: 15.5)".
                        sSumTotal &= " (" & strDBCols(iX) & ": " & dSumTotals(iX) & ")"
                    Next

                    e.Row.Description += sSumTotal
                End If
            End If
        End If
    End Sub

    Private Sub Grid_AfterSortChange(sender As Object, e As BandEventArgs) Handles hrRecordGrid.AfterSortChange, modulesGrid.AfterSortChange, queriesGrid.AfterSortChange
        ' Reapply Mouse Click infamous code
        Dim ribbonScreen = ribbonScreenFactory(MainToolbarManager.Ribbon.SelectedTab.Key)
        ' Sorting rebuilds the rows, so the screen's grid options are applied again.
        ribbonScreen.GridOptions(hasAccessToEmployeeSearch)
    End Sub

    Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs) Handles hrRecordGrid.MouseDown, modulesGrid.MouseDown, queriesGrid.MouseDown
        ' Start drag mode when a row is pressed with the left button
        If e.Button = MouseButtons.Left Then
            ' Drag mode starts only when the press lands on a data row or a group-by row, not on
            ' headers or scrollbars.
            Dim ui As UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(e.Location)
            If ui IsNot Nothing Then
                If TypeOf ui.SelectableItem Is UltraGridGroupByRow OrElse TypeOf ui.SelectableItem Is UltraGridRow Then
                    gridInDragMode = True
                End If
            End If
        End If
    End Sub

    Private Sub Grid_MouseUp(sender As Object, e As MouseEventArgs) Handles hrRecordGrid.MouseUp, modulesGrid.MouseUp, queriesGrid.MouseUp
        ' Clear the mouse button status (useful for events that cancel the mouse function)
        If e.Button = MouseButtons.Left Then
            ' Releasing the left button resets the active row appearance and clears drag mode.
            CType(sender, UltraGrid).DisplayLayout.Override.ActiveRowAppearance.Reset()
            gridInDragMode = False
        End If
    End Sub

    Private Sub Grid_MouseMove(sender As Object, e As MouseEventArgs) Handles hrRecordGrid.MouseMove, modulesGrid.MouseMove, queriesGrid.MouseMove
        Dim grid As UltraGrid = CType(sender, UltraGrid)
        ' Drag the grid contents out as CSV
        If e.Button = MouseButtons.Left AndAlso gridInDragMode Then
            ' An empty grid starts no drag. The flag is cleared after DoDragDrop, so each press
            ' gives at most one drag.
            If grid.Rows.Count >= 1 Then

                Dim strCSV As String = CreateCSVFromGrid(grid, True)

                ' The CSV text is sent as UTF-8 bytes in a memory stream, stored under the
                ' comma-separated-value format with auto-conversion allowed.
                Dim byteArray() As Byte = Encoding.UTF8.GetBytes(strCSV)
                Dim stream As MemoryStream = New MemoryStream(byteArray)

                Dim d As New DataObject()

                d.SetData(DataFormats.CommaSeparatedValue, True, stream)

                grid.DoDragDrop(d, DragDropEffects.Copy)

                gridInDragMode = False
            End If
        End If
    End Sub

    Private Sub Grid_InitializePrint(sender As Object, e As CancelablePrintEventArgs) Handles hrRecordGrid.InitializePrint, modulesGrid.InitializePrint, queriesGrid.InitializePrint
        ' The printout is fitted to one page wide, and more than 6 columns (for example 7)
        ' switches it to landscape.
        e.DefaultLogicalPageLayoutInfo.FitWidthToPages = 1
        If e.PrintLayout.Bands(0).Columns.Count > 6 Then
            e.PrintDocument.DefaultPageSettings.Landscape = True
        End If

        'Allows us to select the printer
        If PrinterSettings.InstalledPrinters.Count > 1 Then
            Dim pd As New PrintDialog With {.Document = e.PrintDocument}
            e.Cancel = (pd.ShowDialog() = DialogResult.Cancel)
        End If
    End Sub

    Private Sub Grid_InitializePrintPreview(sender As Object, e As CancelablePrintPreviewEventArgs) Handles hrRecordGrid.InitializePrintPreview, modulesGrid.InitializePrintPreview, queriesGrid.InitializePrintPreview

        ' Preview uses the same page-width, landscape and printer-choice rules as printing.
        e.DefaultLogicalPageLayoutInfo.FitWidthToPages = 1
        If e.PrintLayout.Bands(0).Columns.Count > 6 Then
            e.PrintDocument.DefaultPageSettings.Landscape = True
        End If

        'Allows us to select the printer
        If PrinterSettings.InstalledPrinters.Count > 1 Then
            Dim pd As New PrintDialog() With {.Document = e.PrintDocument}
            e.Cancel = (pd.ShowDialog() = DialogResult.Cancel)
        End If

    End Sub

#End Region

End Class
