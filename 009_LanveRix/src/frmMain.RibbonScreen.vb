' Builds a per-entity field dictionary from an XML data vault, keeps explorer bar group containers
' sized to their bar, and defines RibbonScreen, an abstract base that ties one ribbon tab, an
' explorer bar, a grid and a form container together, with ModulesRibbon as its concrete "Modules"
' screen. A selected option key is first split by ParseBBLKey into the shared BBL dictionary, and
' later steps read and extend that dictionary: PrepareGrid, SetMaintenanceOptions,
' SetAdditionalMaintenanceOptions and GridMode. ParseBBLKey must run before each GridMode, because
' it is the only step that clears BBL and the later steps use Dictionary.Add, which throws on a
' key already present. Ribbon tools are switched per group through SetRibbonGroupTools, while user
' colour preferences reach the bar and the grid through UpdatePreferences.
Imports GarraRia.EnumFunctions
Imports GarraRia
Imports LanveRix.Desktop.Grids
Imports LanveRix.Desktop.Forms
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.IO
Imports System.Reflection

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Junk"

    ''' <summary>
    ''' Method used to load the datavault
    ''' </summary>
    Private Function GetValidationRulesFromDV() As Dictionary(Of String, Dictionary(Of String, DVField))

        Dim xmlDoc As New Xml.XmlDocument
        ' CodeBase is a URI rather than a plain path, so the directory name is passed through Uri
        ' to get a local file path before the Resources folder and file name are appended.
        Dim dataVaultUri As String = New Uri(Path.GetDirectoryName(Assembly.GetExecutingAssembly().CodeBase)).LocalPath + "\Resources\DataVault.xml"
        Dim s1 As String = ""
        ' The parameter value is read as a comma-separated list of entity names, and only those
        ' entities are loaded from the vault.
        Dim datavaultsThatHaveTableValidation As String = HRDataFunctions.gGetParameter("UK", "ADM", "TABSTOVAL", s1, "")
        Dim finalDictionary As New Dictionary(Of String, Dictionary(Of String, DVField))
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNodeText As New System.Text.StringBuilder
        Try
            ' A missing or malformed vault file makes the method return Nothing instead of an
            ' empty dictionary, so callers must allow for both results.
            xmlDoc.Load(dataVaultUri)
        Catch ex As Exception
            Return Nothing
        End Try
        ' The names are joined into a single XPath predicate, and the trailing " or " (4
        ' characters) is cut off. For example, "PAYCON,PNLCAND" gives
        ' DataBaseVault/Body/Entity[@Name='PAYCON' or @Name='PNLCAND']. The names are not trimmed,
        ' so "A, B" matches " B" with its leading space.
        If datavaultsThatHaveTableValidation.Length > 0 Then
            For Each tempItem As String In datavaultsThatHaveTableValidation.Split(",")
                xmlNodeText.Append($"@Name='{tempItem}' or ")
            Next
            xmlNodeList = xmlDoc.SelectNodes(String.Format("DataBaseVault/Body/Entity[{0}]", xmlNodeText.ToString.Substring(0, xmlNodeText.ToString.Length - 4)))
        Else
            Return Nothing
        End If
        ' Any exception raised while reading entities is absorbed here, so the caller gets the
        ' entities gathered up to that point.
        Try
            For Each item As Xml.XmlNode In xmlNodeList
                If Not item Is Nothing Then
                    Dim tables As Dictionary(Of String, DVField) = GetFieldDictionary(item.SelectNodes("Field"))
                    ' When the vault holds several entities with the same name, only the first one
                    ' is kept.
                    If Not finalDictionary.ContainsKey(item.Attributes("Name").Value.ToString()) Then
                        finalDictionary.Add(item.Attributes("Name").Value.ToString(), tables)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Return finalDictionary
    End Function

    ''' <summary>
    ''' Turns each Field node into a DVField keyed by its Name attribute. Child elements that are
    ''' missing become empty strings through CheckNullNode, so every property always holds a string.
    ''' </summary>
    Private Function GetFieldDictionary(nodes As Xml.XmlNodeList) As Dictionary(Of String, DVField)
        Dim tempDictionary As New Dictionary(Of String, DVField)
        Dim tmpDv As DVField

        For Each item As Xml.XmlNode In nodes
            tmpDv = New DVField
            tmpDv.Name = CheckNullNode(item.Attributes("Name"))
            tmpDv.Type = CheckNullNode(item.SelectSingleNode("Type"))
            tmpDv.Length = CheckNullNode(item.SelectSingleNode("Length"))
            tmpDv.Precision = CheckNullNode(item.SelectSingleNode("Precision"))
            tmpDv.XRefEnt = CheckNullNode(item.SelectSingleNode("XRefEntity"))
            tmpDv.XRefList = CheckNullNode(item.SelectSingleNode("XRefList"))
            tmpDv.Scale = CheckNullNode(item.SelectSingleNode("Scale"))
            tmpDv.PrimaryKey = CheckNullNode(item.SelectSingleNode("PrimaryKey"))

            ' A duplicate field name keeps its first definition. A Field with no Name attribute
            ' fails on .Value, and the catch in GetValidationRulesFromDV then ends that load
            ' early.
            If Not tempDictionary.ContainsKey(item.Attributes("Name").Value.ToString()) Then
                tempDictionary.Add(item.Attributes("Name").Value.ToString(), tmpDv)
            End If
        Next
        Return tempDictionary
    End Function

    ''' <summary>
    ''' Accepts Object so that both an attribute lookup and a SelectSingleNode result can pass
    ''' through it. Nothing, or a node without text, yields String.Empty.
    ''' </summary>
    Private Function CheckNullNode(item As Object) As String
        If item Is Nothing Then
            Return String.Empty
        Else
            Dim localItem As Xml.XmlNode = CType(item, Xml.XmlNode)
            If Not localItem.InnerText Is Nothing Then
                Return localItem.InnerText.ToString
            Else
                Return String.Empty
            End If
        End If
    End Function

#End Region

    ''' <summary>
    ''' Returns the text before the first space, for example "Payroll Admin" becomes "Payroll". A
    ''' name with no space is returned unchanged, and a name with a leading space gives an empty
    ''' string.
    ''' </summary>
    Private Function GetGroupId(groupname As String) As String
        If groupname.IndexOf(" ") > -1 Then
            groupname = groupname.Substring(0, groupname.IndexOf(" "))
        End If
        Return groupname
    End Function

    ''' <summary>
    ''' Pairs a form locking setting with a set of maintenance form buttons in one object.
    ''' </summary>
    Public Class ExpBarTagItem
        Public Property FormLocking As FormLocking
        Public Property FormButtons As DotNetFunctions.MaintenanceFormButtons
    End Class

    Private Sub kpiLayout_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles kpiLayout.Paint

    End Sub

    Private Sub ExplorerBar_Paint(sender As Object, e As PaintEventArgs) Handles hrRecordExplorerBar.Paint, modulesExplorerBar.Paint
        ' The first paint measures the space between the bar and a group's container (the group
        ' headers); later paints keep each container, and the tree in it, filling the rest.
        Dim bar As UltraExplorerBar = CType(sender, UltraExplorerBar)
        For Each group As UltraExplorerBarGroup In bar.Groups
            If group.Container Is Nothing Then Continue For
            ' The measuring flag and the gap are fields shared by both explorer bars, so whichever
            ' bar paints first sets the gap used for both. For example, a bar of 600 with a
            ' container of 480 gives a gap of 120, and a later bar height of 700 then sizes
            ' containers to 580.
            If Not spaceBetweenInnerAndOuterElementsFound Then
                spaceBetweenGroupInnerOuterElement = bar.Height - group.Container.Height
                spaceBetweenInnerAndOuterElementsFound = True
            End If
            ' Math.Max stops the height from going negative when the bar is shorter than the
            ' measured gap.
            Dim height As Integer = Math.Max(0, bar.Height - spaceBetweenGroupInnerOuterElement)
            ' The height is only assigned when it differs, so a paint with an unchanged size does
            ' not resize the container again.
            If group.Container.Height <> height Then group.Container.Height = height
        Next
    End Sub

    ''' <summary>
    ''' Base for one ribbon tab screen. Name is the ribbon tab key, BBL holds the parsed option key,
    ''' and subclasses supply the ribbon, grid and tool states for each stage of selecting an
    ''' option.
    ''' </summary>
    Private MustInherit Class RibbonScreen

        ''' <summary>
        ''' A predicate run on a cell value to decide whether ChangeGridHighlightColour recolours
        ''' that row.
        ''' </summary>
        Delegate Function CompareGridColumn(ByVal val As Object) As Boolean

        Friend mEnv As DrarovikEnvironment
        Friend mToolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
        Private mName As String
        Private mExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Private mGrid As Infragistics.Win.UltraWinGrid.UltraGrid
        ''' <summary>
        ''' The same dictionary instance is kept for the life of the screen. It is cleared and
        ''' refilled in place, so any holder of the reference, such as Grid.Tag after PrepareGrid,
        ''' sees later changes.
        ''' </summary>
        Private mBbl As Dictionary(Of String, String)
        ''' <summary>
        ''' Written into BBL under "queryType" on every parse.
        ''' </summary>
        Private mQueryType As String
        Private mFormContainer As Windows.Forms.Control

        Public Sub New(ByVal name As String, ByVal env As DrarovikEnvironment, ByVal toolbarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal explorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar, ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal formContainer As Windows.Forms.Control, queryType As String)
            mName = name
            mEnv = env
            mToolbarManager = toolbarManager
            mExplorerBar = explorerBar
            mGrid = grid
            mFormContainer = formContainer
            mQueryType = queryType
            mBbl = New Dictionary(Of String, String)
        End Sub

        Public MustOverride Sub DefaultRibbonState()

        Public MustOverride Sub PrepareGrid(ByVal optionKey As String)

        Public Sub SetMaintenanceOptions(ByVal gridCaption As String)
            ' A query id, when one is present, goes in front of a non-empty caption. For example,
            ' queryId "17" with "Employees" gives "(17) Employees". An empty caption stays empty.
            If gridCaption <> String.Empty And BBL.ContainsKey("queryId") Then
                gridCaption = "(" + BBL("queryId") + ") " + gridCaption
            End If
            Grid.Text = gridCaption
            Grid.Visible = True
        End Sub

        Public Overridable Sub SetAdditionalMaintenanceOptions()

        End Sub

        Public MustOverride Sub GridMode(ByVal state As GridState, ByVal optionKey As String, ByVal optionText As String, ByVal maintFormLocking As String, ByVal maintFormButtons As DotNetFunctions.MaintenanceFormButtons)

        Public MustOverride Sub GridModeDefaultToolState(ByVal state As GridState, Optional ByVal optionKey As String = "")

        Public MustOverride Sub GridOptions(ByVal hasAccessToEmployeeSearch As Boolean)

        Protected Sub SetRibbonGroupTools(ByVal group As String, ByVal state As Boolean, Optional ByVal exceptions() As String = Nothing)
            ' Each tool in the named group of this screen's tab is set to state, and tools whose
            ' key is in exceptions get the opposite. localState restores state after each tool so
            ' that one inversion does not carry over. For example, False with {"modulesNew"}
            ' disables every tool except modulesNew, which is enabled.
            For Each tl As Infragistics.Win.UltraWinToolbars.ToolBase In mToolbarManager.Ribbon.Tabs.Item(Name).Groups(group).Tools
                Dim localState As Boolean = state
                If Not exceptions Is Nothing Then
                    For Each exceptionKey As String In exceptions
                        If exceptionKey = tl.Key Then
                            state = Not state
                            Exit For
                        End If
                    Next
                End If
                tl.SharedProps.Enabled = state
                state = localState
            Next
        End Sub

        ''' <summary>
        ''' Changes the highlight colour of a grid row cell based on the value of its appended attachment count column
        ''' </summary>
        ''' <param name="colName">Name of the column to change highlight colour of</param>
        ''' <param name="highlightColour">Colour of the text</param>
        Public Sub ChangeGridHighlightColour(colName As String, highlightColour As Color, compareCB As CompareGridColumn)
            ' Nothing happens when band 0 has no such column. Only data rows are visited, so
            ' group-by rows are skipped.
            If Grid.DisplayLayout.Bands(0).Columns.Exists(colName) Then
                Dim hiddenWFColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = Grid.DisplayLayout.Bands(0).Columns(colName)
                For Each tempRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Grid.Rows.GetRowEnumerator(Infragistics.Win.UltraWinGrid.GridRowType.DataRow, Nothing, Nothing)
                    ' The colour is only ever set, never cleared, so rows that fail the test keep
                    ' whatever fore colour they already had.
                    If compareCB.Invoke(tempRow.GetCellValue(hiddenWFColumn)) Then
                        tempRow.Appearance.ForeColor = highlightColour
                    End If
                Next
            End If
        End Sub

        Public Overridable Sub ParseBBLKey(ByVal key As String)
            key = BBLExceptions(key)

            ' The key is dot-separated. Segment 0 is the library, and segment 1 is the form name,
            ' optionally followed by a query. For example, "Lib.frmX-EMP_ID=5" gives formName
            ' frmX, fieldId EMP_ID, queryFunction "=" and queryValue 5.
            Dim items As String() = key.Split(".")

            ' The dictionary is cleared first, because this and later steps use Add, which throws
            ' on a key that is already present.
            BBL.Clear()
            BBL.Add("queryType", mQueryType)
            BBL.Add("library", items(0))

            If items(1).Contains("-") Then
                Dim formNameWithQuery As String() = items(1).Split("-")
                BBL.Add("formName", formNameWithQuery(0))

                Dim character As Char
                ' The first operator found wins, tested in the order '<', '>', '='. Only the parts
                ' before and after the first hyphen are used.
                For Each character In "<>=".ToCharArray()
                    If formNameWithQuery(1).Contains(character) Then
                        Exit For
                    End If
                Next

                Dim fieldIdValue As String() = formNameWithQuery(1).Split(character)
                BBL.Add("fieldId", fieldIdValue(0))
                BBL.Add("queryFunction", character)
                BBL.Add("queryValue", fieldIdValue(1))
            Else
                BBL.Add("formName", items(1))
            End If

            ' Three segments add a one-character form mode (for example "Lib.frmX.A") or a report
            ' name. Longer keys add entity, module and maintForm, plus a form mode from a sixth
            ' segment, as in "Lib.frmList.PAYCON.PAY.frmMPAY037.E".
            If items.Length = 3 Then
                If items(2).Length = 1 Then
                    BBL.Add("formMode", items(2))
                Else
                    BBL.Add("report", items(2))
                End If
            ElseIf items.Length > 3 Then
                BBL.Add("entity", items(2))
                BBL.Add("module", items(3))
                BBL.Add("maintForm", items(4))

                If items.Length > 5 Then
                    BBL.Add("formMode", items(5))
                End If
            End If
        End Sub

        Private Shared Function BBLExceptions(ByVal key As String) As String
            Return key
        End Function

        ''' <summary>
        ''' The grid options method fills in the logic for whether the group options (Expand all and Collapse All), Employee Selection,
        ''' and Select All should be enabled.
        ''' </summary>
        ''' <param name="expandAll">Expand all key in the framework</param>
        ''' <param name="collapseAll">Collapse all key in the framework</param>
        ''' <param name="selectEmployee">Select Employee key in the framework</param>
        ''' <param name="hasAccessToEmployeeSearch">Does the current employee have access to the employee search</param>
        Protected Sub GridOptions(ByVal expandAll As String, ByVal collapseAll As String, _
                                 ByVal selectEmployee As String, ByVal hasAccessToEmployeeSearch As Boolean)
            ' Expand and collapse make sense only while the grid shows group-by rows, so both
            ' tools follow that state.
            If Grid.Rows.IsGroupByRows Then
                mToolbarManager.Tools(expandAll).SharedProps.Enabled = True
                mToolbarManager.Tools(collapseAll).SharedProps.Enabled = True
            Else
                mToolbarManager.Tools(expandAll).SharedProps.Enabled = False
                mToolbarManager.Tools(collapseAll).SharedProps.Enabled = False
            End If

            ' Without an EMP_ID column in band 0, employee selection is disabled whatever the
            ' user's access.
            mToolbarManager.Tools(selectEmployee).SharedProps.Enabled = If(Grid.DisplayLayout.Bands(0).Columns.Exists("EMP_ID"),
                                                                           hasAccessToEmployeeSearch, False)
        End Sub

        ''' <summary>
        ''' Default values for the grid, setting visibility and removing data sources
        ''' </summary>
        Protected Sub GridDefaultState()
            With Grid
                .DataSource = Nothing
                .Tag = Nothing
                .Text = String.Empty
                .DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
                .DisplayLayout.GroupByBox.Hidden = True

                ' Searches all child levels and removes only the first match named lblEmptyGrid.
                Dim results As Windows.Forms.Control() = Grid.Controls.Find("lblEmptyGrid", True)
                If results.Length > 0 Then
                    Grid.Controls.Remove(results(0))
                End If
                ' The row-count label is found by naming convention ("lbl" plus the grid name,
                ' such as lblmodulesGrid) three parents up. The collection returns Nothing when
                ' the label is absent, and the hrRecordGrid label is left visible.
                Dim rowCountLbl As Windows.Forms.Label = CType(Grid.Parent.Parent.Parent.Controls("lbl" & Grid.Name), Windows.Forms.Label)
                If Not rowCountLbl Is Nothing And Grid.Name <> "hrRecordGrid" Then
                    rowCountLbl.Visible = False
                End If
            End With
        End Sub

        Private Sub SetExplorerBarAppearance(ByVal app As Infragistics.Win.AppearanceBase, ByVal color As Color)
            ' Giving both gradient colours the same value produces a flat fill.
            app.BackColor = color
            app.BackColor2 = color
        End Sub

        Public Sub UpdatePreferences(ByVal userPrefs As Preferences)
            ExplorerBar.Style = userPrefs.ExplorerBar.BarStyle
            ExplorerBar.GroupSettings.Style = userPrefs.ExplorerBar.GroupStyle

            With ExplorerBar.GroupSettings
                ' Both the large and the small appearance sets are updated, so the colours hold
                ' whichever item size the bar uses.
                SetExplorerBarAppearance(.AppearancesLarge.ItemAreaAppearance, userPrefs.ExplorerBar.BackColour)
                SetExplorerBarAppearance(.AppearancesSmall.ItemAreaAppearance, userPrefs.ExplorerBar.BackColour)
            End With

            With ExplorerBar.ItemSettings
                SetExplorerBarAppearance(.AppearancesLarge.Appearance, userPrefs.ExplorerBar.BackColour)
                ' Active and hot-tracked items use the grid bar colour, which matches the selected
                ' and active grid rows below.
                SetExplorerBarAppearance(.AppearancesLarge.ActiveAppearance, userPrefs.Grid.BarColour)
                SetExplorerBarAppearance(.AppearancesLarge.HotTrackAppearance, userPrefs.Grid.BarColour)

                SetExplorerBarAppearance(.AppearancesSmall.Appearance, userPrefs.ExplorerBar.BackColour)
                SetExplorerBarAppearance(.AppearancesSmall.ActiveAppearance, userPrefs.Grid.BarColour)
                SetExplorerBarAppearance(.AppearancesSmall.HotTrackAppearance, userPrefs.Grid.BarColour)
            End With

            With Grid
                .DisplayLayout.CaptionAppearance.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
                .DisplayLayout.CaptionAppearance.BackColor = userPrefs.ExplorerBar.BackColour

                With .DisplayLayout.Override

                    With .SelectedRowAppearance
                        .ImageBackground = Nothing
                        .BackColor = userPrefs.Grid.BarColour
                        .ForeColor = Color.Black
                        .BorderAlpha = Infragistics.Win.Alpha.Opaque
                    End With

                    With .ActiveRowAppearance
                        .ImageBackground = Nothing
                        .BackColor = userPrefs.Grid.BarColour
                        .ForeColor = Color.Black
                        .BorderAlpha = Infragistics.Win.Alpha.Opaque
                    End With

                    .RowPreviewAppearance.ForeColor = userPrefs.Grid.NotesTextColour
                    .RowSelectors = Infragistics.Win.DefaultableBoolean.False

                    ' The row and cell border styles are switched together, so the grid lines come
                    ' and go as one.
                    If userPrefs.Grid.Lines Then
                        .BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
                        .BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
                    Else
                        .BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
                        .BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
                    End If

                End With
                ' Rows flagged by the hidden columns are re-tinted after the colours change.
                ' Workflow runs second, so a row flagged by both ends up in the workflow colour.
                ChangeGridHighlightColour("HIDDEN_ATTACH_COUNT", userPrefs.Grid.AttachmentsTextColour, AddressOf AttachCompare)
                ChangeGridHighlightColour("HIDDEN_WF", userPrefs.Grid.WorkflowTextColour, AddressOf WorkflowCompare)
                Dim rowCountLbl As Windows.Forms.Label = CType(Grid.Parent.Parent.Parent.Controls("lbl" & Grid.Name), Windows.Forms.Label)
                ' Unlike GridDefaultState, the label is shown here even on hrRecordGrid, and it
                ' takes the bar's back colour.
                If Not rowCountLbl Is Nothing Then
                    rowCountLbl.Visible = True
                    rowCountLbl.BackColor = userPrefs.ExplorerBar.BackColour
                End If
            End With
        End Sub

        ''' <summary>
        ''' An attachment count above zero flags the row.
        ''' </summary>
        Private Function AttachCompare(v As Object) As Boolean
            Return CInt(v) > 0
        End Function

        ''' <summary>
        ''' The workflow cell value is converted to Boolean and used directly as the flag.
        ''' </summary>
        Private Function WorkflowCompare(v As Object) As Boolean
            Return CBool(v)
        End Function

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property ExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
            Get
                Return mExplorerBar
            End Get
        End Property

        Public ReadOnly Property Grid As Infragistics.Win.UltraWinGrid.UltraGrid
            Get
                Return mGrid
            End Get
        End Property

        Public ReadOnly Property FormContainer As Windows.Forms.Control
            Get
                Return mFormContainer
            End Get
        End Property

        Public ReadOnly Property BBL As Dictionary(Of String, String)
            Get
                Return mBbl
            End Get
        End Property

    End Class


    Partial Private Class ModulesRibbon
        Inherits RibbonScreen

        Public Sub New(ByVal env As DrarovikEnvironment, ByVal toolBarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal explorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar, ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal formContainer As Windows.Forms.Control)
            ' "Modules" is the ribbon tab key used by every group lookup, and "A" becomes BBL's
            ' queryType.
            MyBase.New("Modules", env, toolBarManager, explorerBar, grid, formContainer, "A")
            ' Group headers are hidden both in the navigation area and on the groups themselves,
            ' so the bar shows only its content.
            explorerBar.NavigationMaxGroupHeaders = 0
            explorerBar.GroupSettings.HeaderVisible = Infragistics.Win.DefaultableBoolean.False
        End Sub

        Public Overrides Sub DefaultRibbonState()
            ' Resets the grid, disables the tools in the maintenance, grid and office groups, and
            ' hides the option-specific groups, which SetAdditionalMaintenanceOptions later shows
            ' again per entity.
            GridDefaultState()

            SetRibbonGroupToolsState("modulesMaintGroup", False)
            SetRibbonGroupToolsState("modulesGridGroup", False)
            With mToolbarManager.Ribbon.Tabs.Item(Name)
                .Groups.Item("modulesDisplayGroup").Visible = False
                .Groups.Item("modulesSearchGroup").Visible = False
                .Groups.Item("modulesOtherGroup").Visible = False
                .Groups.Item("modulesWFStatusGroup").Visible = False
                .Groups.Item("modulesApplicationGroup").Visible = False
            End With

            SetRibbonGroupToolsState("modulesOfficeGroup", False)
            ' The Tag on the notes and attachment tools is set to True per entity in
            ' SetAdditionalMaintenanceOptions, so clearing it here removes the previous entity's
            ' marker.
            With mToolbarManager.Tools.Item("modulesNotesEdit").SharedProps
                .Enabled = False
                .Tag = Nothing
            End With

            With mToolbarManager.Tools.Item("modulesAttach").SharedProps
                .Caption = "Attachments"
                .Enabled = False
                .Tag = Nothing
            End With

            mToolbarManager.Tools.Item("Application").SharedProps.Enabled = False
        End Sub

        Public Overrides Sub PrepareGrid(ByVal optionKey As String)
            ' Stores a reference to the live BBL dictionary, not a snapshot of it.
            Grid.Tag = BBL
        End Sub

        Public Overrides Sub SetAdditionalMaintenanceOptions()
            Dim displayGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = mToolbarManager.Ribbon.Tabs(Name).Groups("modulesDisplayGroup")
            Dim otherGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = mToolbarManager.Ribbon.Tabs(Name).Groups("modulesOtherGroup")
            Dim searchGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = mToolbarManager.Ribbon.Tabs(Name).Groups("modulesSearchGroup")
            Dim applicationGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = mToolbarManager.Ribbon.Tabs(Name).Groups("modulesApplicationGroup")
            Dim wfStatusGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup = mToolbarManager.Ribbon.Tabs(Name).Groups("modulesWFStatusGroup")

            ' BBL("entity") exists only for keys with five or more segments, and a missing key
            ' throws. Entities not listed leave the ribbon as GridModeDefaultToolState set it.
            Select Case BBL("entity")
                Case "PAYINPDET"
                    If BBL("maintForm") = "frmMPAY037" Then
                        wfStatusGroup.Visible = True
                    End If
                Case "PNLEMPACD"
                    otherGroup.Visible = True
                    With mToolbarManager.Tools("modulesAttach").SharedProps
                        .Caption = "Attachments"
                        .Tag = True
                    End With
                Case "PAYCON"
                    ' These Add calls rely on ParseBBLKey having cleared BBL, since the keys must
                    ' not already exist.
                    BBL.Add("searchForm", "frmEPAY007")
                    BBL.Add("searchFormMode", "A")

                    displayGroup.Visible = True
                    otherGroup.Visible = True
                    mToolbarManager.Tools("modulesNotesEdit").SharedProps.Tag = True
                    searchGroup.Visible = True
                Case "PNLVACANT"
                    BBL.Add("searchForm", "frmMPNL122")
                    BBL.Add("searchFormMode", "A")

                    displayGroup.Visible = True
                    otherGroup.Visible = True
                    mToolbarManager.Tools("modulesNotesEdit").SharedProps.Tag = True
                    With mToolbarManager.Tools("modulesAttach").SharedProps
                        .Caption = "Attachments"
                        .Tag = True
                    End With

                    searchGroup.Visible = True
                Case "PNLCAND"
                    otherGroup.Visible = True
                    ' This inverts the default state: every maintenance tool is enabled and
                    ' modulesNew is disabled, whereas GridModeDefaultToolState left only
                    ' modulesNew enabled.
                    SetRibbonGroupToolsState("modulesMaintGroup", True, {"modulesNew"})
                    mToolbarManager.Tools("modulesNotesEdit").SharedProps.Tag = True
                    With mToolbarManager.Tools("modulesAttach").SharedProps
                        .Caption = "Attachments"
                        .Tag = True
                    End With
                    If HRDataFunctions.gGetParameter("", "PNL", "SSAPPFORM", "", "").Length > 0 Then
                        applicationGroup.Visible = True
                        ' The Exists check means the Application tool is added to the group only
                        ' once, however often this entity is selected.
                        If Not applicationGroup.Tools.Exists("Application") Then
                            applicationGroup.Tools.AddTool("Application").InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
                        End If
                    End If
                Case "PNLSDEVENT"
                    BBL.Add("searchForm", "frmMPNL130")
                    BBL.Add("searchFormMode", Nothing)

                    displayGroup.Visible = True
                    otherGroup.Visible = True
                    mToolbarManager.Tools("modulesNotesEdit").SharedProps.Tag = True
                    searchGroup.Visible = True
                Case "PAYORGS"
                    ' For users other than officers, the whole maintenance group is disabled,
                    ' including the modulesNew tool that the default state had enabled.
                    If HRGlobalVariables.USER_TYPE <> HRGlobalVariables.UserType.cOFFICER Then
                        SetRibbonGroupToolsState("modulesMaintGroup", False)
                    End If
            End Select
        End Sub

        Public Overrides Sub GridMode(ByVal state As GridState, ByVal optionKey As String, ByVal optionText As String, ByVal maintFormLocking As String, ByVal maintFormButtons As DotNetFunctions.MaintenanceFormButtons)
            ' The order matters: default tool states first, then the caption, then entity
            ' overrides that adjust those defaults, then the BBL additions, which need a freshly
            ' cleared dictionary.
            GridModeDefaultToolState(state, "")
            SetMaintenanceOptions(optionText)
            SetAdditionalMaintenanceOptions()

            Dim rowCountLbl As Windows.Forms.Label = CType(Grid.Parent.Parent.Parent.Controls("lblmodulesGrid"), Windows.Forms.Label)
            rowCountLbl.Visible = True

            BBL.Add("maintFormLocking", maintFormLocking)
            ' The buttons enum is stored as its numeric text, so a value of 3 is stored as "3".
            BBL.Add("maintFormButtons", CStr(CInt(maintFormButtons)))
        End Sub

        Public Overrides Sub GridModeDefaultToolState(ByVal state As GridState, Optional ByVal optionKey As String = "")
            SetRibbonGroupToolsState("modulesMaintGroup", False, {"modulesNew"})
            SetRibbonGroupToolsState("modulesGridGroup", True)
            ' Office tools are enabled, and any keys that OfficeApps.AppsNotInstalled returns are
            ' inverted to disabled. BBL must already hold "entity".
            SetRibbonGroupToolsState("modulesOfficeGroup", True, OfficeApps.AppsNotInstalled("modulesOfficeWord", "modulesOfficeExcel", BBL.Item("entity")))
            SetRibbonGroupToolsState("modulesDisplayGroup", True)
            SetRibbonGroupToolsState("modulesOtherGroup", False)
            mToolbarManager.Tools("modulesAttach").SharedProps.Caption = "Attachments"
        End Sub

        ''' <summary>
        ''' Publicly exposes the protected SetRibbonGroupTools for this screen's tab.
        ''' </summary>
        Public Sub SetRibbonGroupToolsState(ByVal group As String, ByVal state As Boolean, Optional ByVal exceptions() As String = Nothing)
            SetRibbonGroupTools(group, state, exceptions)
        End Sub

    End Class

End Class
