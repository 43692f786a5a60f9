' Defines the ribbon screens nested in frmMain, plus helpers for Office detection, explorer bar
' drawing and form access. ModulesRibbon, HRRecordRibbon and QueriesRibbon each derive from
' RibbonScreen and override its hooks. DefaultRibbonState resets tools when no grid is shown.
' PrepareGrid hands the shared BBL dictionary to the grid through its Tag. GridMode then sets
' tools for the loaded grid. Per-tool permission flags are kept in each tool's SharedProps.Tag,
' apart from its Enabled state. OfficeApps probes Word and Excel through COM, caches the results,
' and returns the Office tool keys to pass as group exceptions.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinToolbars
Imports GarraRia
Imports System.IO.Path
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Partial Private Class ModulesRibbon
        Inherits RibbonScreen

        ''' <summary>
        ''' Report keys are those starting with "/" or those HRGlobalFunctions.isURL accepts. For
        ''' these, BBL is rebuilt to open frmReportViewer from the GarraRia library, and the path is
        ''' passed through the SSRSReport global variable. For example, "/Finance/Summary" becomes
        ''' "&lt;REPORT_PATH&gt;/Finance/Summary&lt;/REPORT_PATH&gt;". Any other key goes to the
        ''' base parser.
        ''' </summary>
        Public Overrides Sub ParseBBLKey(key As String)
            If key.StartsWith("/") OrElse HRGlobalFunctions.isURL(key) Then
                ' BBL is emptied before the Adds so that no keys from the previously selected item
                ' remain.
                BBL.Clear()
                BBL.Add("queryType", "A")
                BBL.Add("library", "GarraRia")
                BBL.Add("formName", "frmReportViewer")
                GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport") = "<REPORT_PATH>" & key & "</REPORT_PATH>"
            Else
                MyBase.ParseBBLKey(key)
            End If
        End Sub

        Public Overrides Sub GridOptions(hasAccessToEmployeeSearch As Boolean)
            ' Supplies the tool keys this ribbon uses for expand all, collapse all and employee
            ' select. The base GridOptions applies them.
            MyBase.GridOptions("modulesGridExpandAll", "modulesGridCollapseAll", "modulesGridEmployeeSelect", hasAccessToEmployeeSearch)
        End Sub
    End Class
    Private Class HRRecordRibbon
        Inherits RibbonScreen

        ''' <summary>
        ''' Maps a maintenance form name, read from BBL("maintForm"), to four comma-separated flags
        ''' in the order New, Edit, Delete, View. A flag means allowed only when it is exactly "T".
        ''' </summary>
        Private gridMaintenanceExceptions As Dictionary(Of String, String)


#Region "Construction"

        Public Sub New(env As DrarovikEnvironment, toolBarManager As UltraToolbarsManager, explorerBar As UltraExplorerBar, grid As UltraGrid, formContainer As Control)
            ' Registers this screen under the name "HRRecord" with the code "S" passed to the base
            ' constructor.
            MyBase.New("HRRecord", env, toolBarManager, explorerBar, grid, formContainer, "S")

            ' Hides the explorer bar's navigation group headers, so only its items are shown.
            explorerBar.NavigationMaxGroupHeaders = 0
            explorerBar.GroupSettings.HeaderVisible = Infragistics.Win.DefaultableBoolean.False

            gridMaintenanceExceptions = New Dictionary(Of String, String)
            gridMaintenanceExceptions.Add("frmMPAY020", "F,T,T,T") 'History: New(False) Edit(True) Delete(True) View(True)
            gridMaintenanceExceptions.Add("frmEPAY001", "F,F,F,T") 'Viewer screens - View only
            gridMaintenanceExceptions.Add("frmEPAY002", "F,F,F,T")
            gridMaintenanceExceptions.Add("frmEPAY003", "F,F,F,T")
            ' frmMPNL301 allows New and blocks Edit, Delete and View.
            gridMaintenanceExceptions.Add("frmMPNL301", "T,F,F,F")

        End Sub
#End Region

        ''' <summary>
        ''' Resets the ribbon to its no-grid state. The New, Edit, Delete and View tags are cleared
        ''' so that permission flags from an earlier grid do not carry over.
        ''' </summary>
        Public Overrides Sub DefaultRibbonState()
            Dim hasEmployeeSearch, hasLinkedEmployeeSearch As Boolean

            GridDefaultState()

            SetRibbonGroupToolsState("hrRecordMaintGroup", False)
            With mToolbarManager
                .Tools("hrRecordNew").SharedProps.Tag = Nothing
                .Tools("hrRecordEdit").SharedProps.Tag = Nothing
                .Tools("hrRecordDelete").SharedProps.Tag = Nothing
                .Tools("hrRecordView").SharedProps.Tag = Nothing
            End With

            SetRibbonGroupToolsState("hrRecordGridGroup", False)

            ' Leaves the display group enabled, with hrRecordShowNotes passed as its one
            ' exception.
            SetRibbonGroupToolsState("hrRecordDisplayGroup", True, New String() {"hrRecordShowNotes"})

            ' The linked-employee menu's Enabled value is read before the employee group is
            ' updated. It is written back afterwards, because updating the group changes it.
            hasLinkedEmployeeSearch = mToolbarManager.Tools("hrRecordLinkedEmployeeMenu").SharedProps.Enabled
            hasEmployeeSearch = mToolbarManager.Tools("hrRecordEmployeeFilter").SharedProps.Enabled
            If hasEmployeeSearch Then
                SetRibbonGroupToolsState("hrRecordEmployeeGroup", True)
            Else
                'when trying to remove the last filter option the SetRibbonGroupToolsState 
                'messes with the seriously with the linkedemployee ribbon state
                SetRibbonGroupToolsState("hrRecordEmployeeGroup", True, New String() {"hrRecordEmployeeFilter"})
            End If
            'it fixes the seriously messed up state
            mToolbarManager.Tools("hrRecordLinkedEmployeeMenu").SharedProps.Enabled = hasLinkedEmployeeSearch

            ' Attach is listed as an exception and is then enabled and flagged outright. This
            ' keeps it available when no grid is loaded.
            SetRibbonGroupToolsState("hrRecordOtherGroup", False, New String() {"hrRecordAttach"})

            mToolbarManager.Tools("hrRecordDiary").SharedProps.Tag = Nothing
            mToolbarManager.Tools("hrRecordNotesEdit").SharedProps.Tag = Nothing
            With mToolbarManager.Tools("hrRecordAttach")
                .SharedProps.Enabled = True
                .SharedProps.Tag = True
            End With

            ' If Word is present, the Office group is enabled with Excel as an exception;
            ' otherwise the whole group is turned off. isWordAvailable caches its result, so only
            ' the first call launches Word.
            If OfficeApps.isWordAvailable Then
                SetRibbonGroupToolsState("hrRecordOfficeGroup", True, New String() {"hrRecordOfficeExcel"})
            Else
                SetRibbonGroupToolsState("hrRecordOfficeGroup", False)
            End If

            mToolbarManager.Tools("hrRecordAttach").SharedProps.Caption = "Attachments"

            ' Assumes the container's first control is a SplitContainer; CType throws if it is
            ' not. Collapsing Panel2 hides the second pane while no grid is active.
            CType(FormContainer.Controls(0), SplitContainer).Panel2Collapsed = True

        End Sub

        ''' <summary>
        ''' Makes selected rows look like the active row and stores BBL in the grid's Tag, where the
        ''' grid reads its parameters.
        ''' </summary>
        Public Overrides Sub PrepareGrid(optionKey As String)
            With Grid.DisplayLayout.Override
                .MaxSelectedRows = -1
                .SelectedRowAppearance.BackColor = .ActiveRowAppearance.BackColor
            End With

            Grid.Tag = BBL
        End Sub


        ''' <summary>
        ''' The tool state is set before the maintenance options for the given option text. The grid
        ''' label is then shown, and the form locking and button settings are added to BBL.
        ''' </summary>
        Public Overrides Sub GridMode(state As Desktop.Grids.GridState, optionKey As String, optionText As String, maintFormLocking As String, maintFormButtons As DotNetFunctions.MaintenanceFormButtons)

            GridModeDefaultToolState(state)

            SetMaintenanceOptions(optionText)

            Dim label As Label

            ' The label must exist three parents above the grid under this exact name. Otherwise
            ' label is Nothing and setting Visible fails.
            label = DirectCast(Grid.Parent.Parent.Parent.Controls("lblhrRecordGrid"), Label)
            label.Visible = True

            BBL.Add("maintFormLocking", maintFormLocking)
            ' CStr on the enum stores its numeric value as text.
            BBL.Add("maintFormButtons", CStr(maintFormButtons))

        End Sub

        ''' <summary>
        ''' Expects at least four entries. Each tool's Tag becomes True only when its entry is
        ''' exactly "T", so "F,T,T,T" gives New False and Edit, Delete and View True.
        ''' </summary>
        Private Sub SetGridMaintenanceExceptionsToolsState(options As String())
            With mToolbarManager
                .Tools("hrRecordNew").SharedProps.Tag = options(0) = "T"
                .Tools("hrRecordEdit").SharedProps.Tag = options(1) = "T"
                .Tools("hrRecordDelete").SharedProps.Tag = options(2) = "T"
                .Tools("hrRecordView").SharedProps.Tag = options(3) = "T"
            End With
        End Sub

        ''' <summary>
        ''' There are three cases. With formMode "E", only View is flagged. When maintForm appears
        ''' in gridMaintenanceExceptions, its flags are used and New is enabled only if its flag
        ''' allows it. Otherwise every flag is True and New is the only exception in the maintenance
        ''' group. BBL must hold "formMode", and also "maintForm" when formMode is not "E".
        ''' </summary>
        Public Overrides Sub GridModeDefaultToolState(state As Desktop.Grids.GridState, Optional optionKey As String = "")
            If BBL("formMode") = "E" Then

                SetGridMaintenanceExceptionsToolsState(New String() {"F", "F", "F", "T"})

                SetRibbonGroupToolsState("hrRecordMaintGroup", False)

            ElseIf gridMaintenanceExceptions.ContainsKey(BBL("maintForm")) Then

                ' For maintForm "frmEPAY001", "F,F,F,T" splits into four entries, leaving New
                ' disabled and only View flagged.
                SetGridMaintenanceExceptionsToolsState(gridMaintenanceExceptions(BBL("maintForm")).Split(","c))

                SetRibbonGroupToolsState("hrRecordMaintGroup", False)
                mToolbarManager.Tools("hrRecordNew").SharedProps.Enabled = CType(mToolbarManager.Tools("hrRecordNew").SharedProps.Tag, Boolean)
            Else
                SetGridMaintenanceExceptionsToolsState(New String() {"T", "T", "T", "T"})

                SetRibbonGroupToolsState("hrRecordMaintGroup", False, New String() {"hrRecordNew"})
            End If

            SetRibbonGroupToolsState("hrRecordGridGroup", True)

            SetRibbonGroupToolsState("hrRecordDisplayGroup", True)
            SetRibbonGroupToolsState("hrRecordOtherGroup", True)

            ' Diary and notes editing are flagged only when the entity's table has the given
            ' field. For entity "X", the checks are "X.REVIEW_DATE" and "X.NOTE_ID".
            mToolbarManager.Tools("hrRecordDiary").SharedProps.Tag = HRDataFunctions.gfncFieldExists(BBL("entity") & ".REVIEW_DATE")
            mToolbarManager.Tools("hrRecordAttach").SharedProps.Tag = True
            mToolbarManager.Tools("hrRecordNotesEdit").SharedProps.Tag = HRDataFunctions.gfncFieldExists(BBL("entity") & ".NOTE_ID")

            ' The keys of Office tools whose application is missing are passed as exceptions to
            ' the enabled Office group.
            SetRibbonGroupToolsState("hrRecordOfficeGroup", True, OfficeApps.AppsNotInstalled("hrRecordOfficeWord", "hrRecordOfficeExcel"))
        End Sub

        ''' <summary>
        ''' Public wrapper around the base SetRibbonGroupTools, used by this ribbon's own state
        ''' methods.
        ''' </summary>
        Public Sub SetRibbonGroupToolsState(group As String, state As Boolean, Optional exceptions As String() = Nothing)
            MyBase.SetRibbonGroupTools(group, state, exceptions)
        End Sub


        Public Overrides Sub GridOptions(hasAccessToEmployeeSearch As Boolean)
            MyBase.GridOptions("hrRecordGridExpandAll", "hrRecordGridCollapseAll", "hrRecordGridEmployeeSelect", hasAccessToEmployeeSearch)
        End Sub

    End Class
    Private Class QueriesRibbon
        Inherits RibbonScreen


#Region "Construction"

        Public Sub New(env As DrarovikEnvironment, toolBarManager As UltraToolbarsManager, explorerBar As UltraExplorerBar, grid As UltraGrid, formContainer As Control)
            ' Registers this screen under the name "Queries" with the code "Q".
            MyBase.new("Queries", env, toolBarManager, explorerBar, grid, formContainer, "Q")
        End Sub

#End Region

        ''' <summary>
        ''' The checked explorer item is preferred, then the active one. A numeric key marks a node
        ''' of the query tree. Together with whether the selected tab's Tag is "ME", this picks one
        ''' of four states for the maintenance group.
        ''' </summary>
        Public Overrides Sub DefaultRibbonState()
            GridDefaultState()

            ' Stays Nothing when neither item is set, which falls into the non-query branch below.
            Dim item As UltraExplorerBarItem = Nothing
            If ExplorerBar.CheckedItem IsNot Nothing Then
                item = ExplorerBar.CheckedItem
            ElseIf ExplorerBar.ActiveItem IsNot Nothing Then
                item = ExplorerBar.ActiveItem
            End If
            'If it is the query tree
            If item IsNot Nothing AndAlso IsNumeric(item.Key) Then
                ' SelectedTab.Tag must be set, since ToString is called on it.
                If mToolbarManager.Ribbon.SelectedTab.Tag.ToString = "ME" Then                   'maintenance tab
                    SetRibbonGroupToolsState("queriesMaintGroup", True, New String() {"queriesView"})

                Else                                                                                                'query tab
                    SetRibbonGroupToolsState("queriesMaintGroup", True, New String() {"queriesNew", "queriesView"})
                End If
            Else
                If mToolbarManager.Ribbon.SelectedTab.Tag.ToString = "ME" Then                  'maintenance tab
                    SetRibbonGroupToolsState("queriesMaintGroup", False, New String() {"queriesNew"})
                Else
                    SetRibbonGroupToolsState("queriesMaintGroup", False)
                End If
            End If

            SetRibbonGroupToolsState("queriesGridGroup", False)

            SetRibbonGroupToolsState("queriesOptionsGroup", False, New String() {"queriesOptions"})

            SetRibbonGroupToolsState("queriesDetailsGroup", False)

            ' Clears the view-record flag left by a previous query grid; GridModeDefaultToolState
            ' sets it again.
            mToolbarManager.Tools("queriesViewRecord").SharedProps.Tag = Nothing

            SetRibbonGroupToolsState("queriesOfficeGroup", False)

        End Sub

        Public Overrides Sub PrepareGrid(optionKey As String)
            ' The selected option key becomes the query id that the grid reads through Grid.Tag.
            BBL("queryId") = optionKey
            Grid.Tag = BBL
        End Sub

        ''' <summary>
        ''' Unlike HRRecordRibbon, this passes optionKey through, because query editability depends
        ''' on it. It also sets the maintenance options only after showing the label.
        ''' </summary>
        Public Overrides Sub GridMode(state As Desktop.Grids.GridState, optionKey As String, optionText As String, maintFormLocking As String, maintFormButtons As DotNetFunctions.MaintenanceFormButtons)
            GridModeDefaultToolState(state, optionKey)

            Dim label As Label

            label = DirectCast(Grid.Parent.Parent.Parent.Controls("lblqueriesGrid"), Label)
            label.Visible = True

            SetMaintenanceOptions(optionText)
        End Sub

        ''' <summary>
        ''' On the maintenance tab, maintenance and grid tools are enabled. On the query tab they
        ''' depend on whether mEnv.Xml reports the query as editable. A read-only query disables
        ''' maintenance and lists the define and save grid tools as exceptions.
        ''' </summary>
        Public Overrides Sub GridModeDefaultToolState(state As Desktop.Grids.GridState, Optional optionKey As String = "")
            If mToolbarManager.Ribbon.SelectedTab.Tag.ToString = "ME" Then                  'maintenance tab
                SetRibbonGroupToolsState("queriesMaintGroup", True, New String() {"queriesView"})
                SetRibbonGroupToolsState("queriesGridGroup", True)
            Else                                                                                                'query tab
                If mEnv.Xml.QueryIsEditable(optionKey) Then
                    SetRibbonGroupToolsState("queriesMaintGroup", True, New String() {"queriesNew", "queriesView"})
                    SetRibbonGroupToolsState("queriesGridGroup", True)
                Else
                    SetRibbonGroupToolsState("queriesMaintGroup", False)
                    SetRibbonGroupToolsState("queriesGridGroup", True, New String() {"queriesGridDefine", "queriesGridSave"})
                End If
            End If

            SetRibbonGroupToolsState("queriesOptionsGroup", True)

            SetRibbonGroupToolsState("queriesDetailsGroup", False)

            'View record and Edit record tools can be used on query results only in two situations:
            '1 - Query result view when we are processing recorns in a grid to be edited
            '2 - Query result view related with maintenance or through links with standard screens
            Dim enableZoomRecord As Boolean = (BBL("entity") <> "PNLEMPMST") AndAlso
                                              BBL.ContainsKey("primaryKey") AndAlso
                                              Grid.DisplayLayout.Bands(0).Columns.Exists(BBL("primaryKey"))
            ' Zoom is flagged only when the entity is not PNLEMPMST, BBL has a primaryKey, and
            ' band 0 has a column of that name. AndAlso ensures BBL("primaryKey") is read only
            ' once the key is known to exist.
            With mToolbarManager.Tools
                .Item("queriesViewRecord").SharedProps.Tag = enableZoomRecord
                .Item("queriesEditRecord").SharedProps.Tag = enableZoomRecord
            End With

            ' Passes the tool keys of missing Office applications as exceptions to the enabled
            ' Office group.
            SetRibbonGroupToolsState("queriesOfficeGroup", True, OfficeApps.AppsNotInstalled("queriesOfficeWord", "queriesOfficeExcel"))
        End Sub

        Public Sub SetRibbonGroupToolsState(group As String, state As Boolean, Optional exceptions As String() = Nothing)
            MyBase.SetRibbonGroupTools(group, state, exceptions)
        End Sub

        Public Overrides Sub GridOptions(hasAccessToEmployeeSearch As Boolean)

            MyBase.GridOptions("queriesGridExpandAll", "queriesGridCollapseAll", "queriesGridEmployeeSelect", hasAccessToEmployeeSearch)

        End Sub

        ''' <summary>
        ''' BBL always restarts with an empty queryId, which PrepareGrid fills in later. A numeric
        ''' key such as "42" opens frmGrid. Any other key is treated as a report path for
        ''' frmReportViewer, as in ModulesRibbon.
        ''' </summary>
        Public Overrides Sub ParseBBLKey(key As String)

            BBL.Clear()
            BBL.Add("queryId", String.Empty)
            If IsNumeric(key) Then
                BBL.Add("formName", "frmGrid")
            Else
                BBL.Add("library", "GarraRia")
                BBL.Add("formName", "frmReportViewer")
                GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport") = "<REPORT_PATH>" & key & "</REPORT_PATH>"
            End If

        End Sub

    End Class

    ''' <summary>
    ''' Holds only shared members; the private constructor blocks instances.
    ''' </summary>
    Private Class OfficeApps

        Private Sub New()
        End Sub

        Public Shared Function isWordAvailable() As Boolean
            ' A Static Object keeps the result for the life of the process. Nothing means Word has
            ' not been probed yet, and once set, the Boolean is returned without starting Word
            ' again.
            Static isAvailable As Object
            If isAvailable Is Nothing Then
                Try
                    Dim testWord As Object
                    ' Starts Word through late-bound COM and then quits and releases it. Any
                    ' exception along the way, including Word not being registered, records False.
                    testWord = CreateObject("Word.Application")
                    testWord.Quit()
                    If Marshal.IsComObject(testWord) Then Marshal.ReleaseComObject(testWord)
                    isAvailable = True
                Catch ex As Exception
                    isAvailable = False
                End Try
            End If

            Return CBool(isAvailable)
        End Function

        ''' <summary>
        ''' Same probe and cache as isWordAvailable, applied to Excel.
        ''' </summary>
        Public Shared Function isExcelAvailable() As Boolean
            Static isAvailable As Object
            If isAvailable Is Nothing Then
                Try
                    Dim testExcel As Object
                    testExcel = CreateObject("Excel.Application")
                    testExcel.Quit()
                    If Marshal.IsComObject(testExcel) Then Marshal.ReleaseComObject(testExcel)
                    isAvailable = True
                Catch ex As Exception
                    isAvailable = False
                End Try
            End If
            Return CBool(isAvailable)
        End Function

        ''' <summary>
        ''' The results are cached a second time in the "WordInstall" and "ExcelInstall" global
        ''' variables as "TRUE" or "FALSE". An empty value triggers the COM probe. Any exception
        ''' counts that application as missing. The return value lists the tool names to except.
        ''' </summary>
        Public Shared Function AppsNotInstalled(wordName As String, excelName As String, Optional entity As String = "") As String()

            Dim isWordInstall As Boolean = False
            Dim isExcelInstall As Boolean = False

            Try
                ' A stored value other than "TRUE", such as "FALSE", leaves the application marked
                ' missing without probing again.
                If Len(GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("WordInstall")) > 0 Then
                    If GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("WordInstall") = "TRUE" Then
                        isWordInstall = True
                    End If
                Else
                    If isWordAvailable() Then
                        GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("WordInstall") = "TRUE"
                        isWordInstall = True
                    Else
                        GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("WordInstall") = "FALSE"
                    End If
                End If
            Catch ex As Exception
                isWordInstall = False
            End Try
            Try
                If Len(GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("ExcelInstall")) > 0 Then
                    If GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("ExcelInstall") = "TRUE" Then
                        isExcelInstall = True
                    End If
                Else
                    If isExcelAvailable() Then
                        GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("ExcelInstall") = "TRUE"
                        isExcelInstall = True
                    Else
                        GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("ExcelInstall") = "FALSE"
                    End If
                End If
            Catch ex As Exception
                isExcelInstall = False
            End Try

            'Exceptions
            AppsNotInstalled = Nothing
            ' Both missing returns both names, and one missing returns its name. With both
            ' installed, entity PNLVACANT or PNLCAND still returns the Word name. Otherwise the
            ' result is Nothing. The calls in this file pass no entity, so they get Nothing when
            ' both applications are present.
            If Not isWordInstall And Not isExcelInstall Then
                AppsNotInstalled = {wordName, excelName}
            ElseIf Not isWordInstall Then
                AppsNotInstalled = {wordName}
            ElseIf Not isExcelInstall Then
                AppsNotInstalled = {excelName}

                'PNLVACANT and PNLCAND
            ElseIf entity = "PNLVACANT" Or entity = "PNLCAND" Then
                AppsNotInstalled = {wordName}

            End If

        End Function
    End Class

    ''' <summary>
    ''' A creation filter for the explorer bar that removes the quick customize button from the
    ''' navigation overflow area.
    ''' </summary>
    Private Class ExplorerBarHideQuickCustomizeButtonFilter
        Implements IUIElementCreationFilter

        ''' <summary>
        ''' Runs after the child elements are built. The button is removed only when the parent is
        ''' the overflow button area and the button is found among its descendants.
        ''' </summary>
        Public Sub AfterCreateChildElements(parent As Infragistics.Win.UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements
            Dim buttonAreaElement As NavigationOverflowButtonAreaUIElement = TryCast(parent, NavigationOverflowButtonAreaUIElement)

            If buttonAreaElement IsNot Nothing Then
                Dim quickCustomizeButtonElement As NavigationOverflowQuickCustomizeButtonUIElement = TryCast(buttonAreaElement.GetDescendant(GetType(NavigationOverflowQuickCustomizeButtonUIElement)), NavigationOverflowQuickCustomizeButtonUIElement)

                If quickCustomizeButtonElement IsNot Nothing Then
                    buttonAreaElement.ChildElements.Remove(quickCustomizeButtonElement)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returning False lets the default child elements be created, and AfterCreateChildElements
        ''' then trims them.
        ''' </summary>
        Public Function BeforeCreateChildElements(parent As Infragistics.Win.UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
            Return False
        End Function
    End Class

    Partial Private Class FormAccess
        Private Populated As Boolean
        Private dtWorkGroup As DataTable
        Private dtUser As DataTable
        Private dtEveryone As DataTable
        ''' <summary>
        ''' Keyed by string, holding a Boolean for each entry. The constructor creates it empty and
        ''' sets Populated to False, while the three DataTables stay Nothing.
        ''' </summary>
        Private FormAccessList As Dictionary(Of String, Boolean)

#Region "Initialization"

        Public Sub New()
            Populated = False
            FormAccessList = New Dictionary(Of String, Boolean)
        End Sub

#End Region

    End Class

End Class
