' Moves user preferences between the saved settings object and the main form's splitters, ribbon
' toggles and explorer-bar trees, and builds each module's explorer-bar tree of permitted forms
' and report-server reports. SetLayoutPreferences and SavePreferences are a matched pair: the
' splitter widths, the HR record grid percentage and the toggle states written by one are read
' back by the other. PopulateExplorerBar creates every tree through ExplorerBarTreeContainer, and
' SetPreferences later recolours the first group's tree through the same SetTreeAppearance
' routine. AfterFormLoad and AfterGridLoad react to a form or grid being loaded by refreshing
' ribbon tools and explorer bars according to the form's name.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LanveRix.Desktop
Imports LanveRix.Desktop.Forms

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UIElement
Imports System.Collections.Generic
Imports GarraRia
Imports GarraRia.Modules

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the stored splitter positions and HR record display toggles to the form.
    ''' </summary>
    Private Sub SetLayoutPreferences()

        Me.ModuleSplitContainer.SplitterDistance = userPrefs.Modules.ExplorerBarWidth

        Dim csHRRecord As RibbonGroup = Me.MainToolbarManager.Ribbon.Tabs("HRRecord").Groups("hrRecordDisplayGroup")
        DirectCast(csHRRecord.Tools("hrRecordShowEmployeeSummary"), StateButtonTool).Checked = userPrefs.HRRecord.ShowEmployeeSummary
        DirectCast(csHRRecord.Tools("hrRecordShowOptions"), StateButtonTool).Checked = userPrefs.HRRecord.ShowExplorerBar
        Dim udfShow As Boolean = HRGlobalFunctions.INCLUDE_UDF()
        With DirectCast(csHRRecord.Tools("hrRecordShowUDFs"), StateButtonTool)
            ' The custom-fields toggle is checked only when the user preference is on and custom
            ' fields are included at all, so the button can never be shown checked while hidden.
            .Checked = If(userPrefs.HRRecord.ShowCustomFields, udfShow, False)
            .SharedProps.Visible = udfShow
        End With

        Me.HRRecordSplitContainer.SplitterDistance = userPrefs.HRRecord.ExplorerBarWidth
        ' The grid splitter is kept as a fraction of the container width, so it scales with the
        ' window; e.g. 0.4 on a 500-pixel container gives a distance of 200. SavePreferences
        ' divides back to get the fraction.
        Me.HRRecordGridSplitContainer.SplitterDistance = userPrefs.HRRecord.GridsSplitterPercentage * Me.HRRecordGridSplitContainer.Width

        Me.QueriesSplitContainer.SplitterDistance = userPrefs.Queries.ExplorerBarWidth

    End Sub

    ''' <summary>
    ''' Passes the current preferences to every ribbon screen, then re-colours the trees already
    ''' sitting in the modules and HR record explorer bars.
    ''' </summary>
    Private Sub SetPreferences()
        For Each rs As RibbonScreen In Me.ribbonScreenFactory.Values
            rs.UpdatePreferences(Me.userPrefs)
        Next

        If (Me.modulesExplorerBar.Groups.Count > 0 AndAlso
            Me.modulesExplorerBar.Groups.Item(0).Container IsNot Nothing) Then
            ' Only the first group's first control is recoloured; it must be an UltraTree, which
            ' holds for groups built by PopulateExplorerBar because the tree is the first control
            ' added to the container.
            SetTreeAppearance(Me.modulesExplorerBar.Groups.Item(0).Container.Controls(0))
        End If

        If (Me.hrRecordExplorerBar.Groups.Count > 0 AndAlso
            Me.hrRecordExplorerBar.Groups.Item(0).Container IsNot Nothing) Then
            SetTreeAppearance(Me.hrRecordExplorerBar.Groups.Item(0).Container.Controls(0))
        End If

    End Sub

    ''' <summary>
    ''' Captures the current layout into the preference object and then persists it with Save.
    ''' </summary>
    Private Sub SavePreferences()
        userPrefs.Modules.ExplorerBarWidth = Me.ModuleSplitContainer.Panel1.Width

        With DirectCast(MainToolbarManager.Ribbon.Tabs("HRRecord").Groups("hrRecordDisplayGroup"), RibbonGroup)
            ' The HR record panel width and grid fraction are only recorded while their toggles
            ' are checked, so a layout taken with those parts switched off doesn't overwrite the
            ' stored values.
            If DirectCast(.Tools("hrRecordShowOptions"), StateButtonTool).Checked Then
                userPrefs.HRRecord.ExplorerBarWidth = Me.HRRecordSplitContainer.Panel1.Width
            End If
            If DirectCast(.Tools("hrRecordShowEmployeeSummary"), StateButtonTool).Checked Then
                userPrefs.HRRecord.GridsSplitterPercentage = Me.HRRecordGridSplitContainer.SplitterDistance / Me.HRRecordGridSplitContainer.Width
            End If
        End With

        userPrefs.Queries.ExplorerBarWidth = Me.QueriesSplitContainer.Panel1.Width
        ' Group order is saved as the list of group keys in their current order; with no groups
        ' the previous order and header count are left unchanged.
        If Me.queriesExplorerBar.Groups.Count > 0 Then
            Dim groupOrder As New List(Of String)
            For Each grp As UltraExplorerBarGroup In Me.queriesExplorerBar.Groups
                groupOrder.Add(grp.Key)
            Next
            userPrefs.Queries.GroupsOrder = groupOrder
            userPrefs.Queries.NavMaxGroupHeaders = Me.queriesExplorerBar.NavigationMaxGroupHeaders
        End If


        userPrefs.Save()
    End Sub

    ''' <summary>
    ''' Sets a node's own image and a square image size, 16 by 16 pixels unless a size is given.
    ''' </summary>
    Private Sub SetTreeNodeImage(ByVal node As UltraTreeNode, ByVal img As Image, Optional ByVal size As Integer = 16)
        With node
            .Override.NodeAppearance.Image = img
            .Override.ImageSize = New Size(size, size)
        End With
    End Sub

    Private Sub SetParentNodeAppearance(ByVal node As UltraTreeNode)
        node.Override.NodeAppearance.FontData.Bold = DefaultableBoolean.True
    End Sub

    ''' <summary>
    ''' Uses the explorer-bar colour for both gradient ends of the tree and node backgrounds, giving
    ''' a flat fill, and the grid bar colour for hot-tracked and active nodes.
    ''' </summary>
    Private Sub SetTreeAppearance(ByVal tree As UltraTree)
        With tree
            .Appearance.BackColor = userPrefs.ExplorerBar.BackColour
            .Appearance.BackColor2 = userPrefs.ExplorerBar.BackColour

            With .Override
                .NodeAppearance.BackColor = userPrefs.ExplorerBar.BackColour
                .NodeAppearance.BackColor2 = userPrefs.ExplorerBar.BackColour
                .HotTracking = DefaultableBoolean.True
                .HotTrackingNodeAppearance.BackColor = userPrefs.Grid.BarColour
                .HotTrackingNodeAppearance.BackColor2 = userPrefs.Grid.BarColour
                .ActiveNodeAppearance.BackColor = userPrefs.Grid.BarColour
                .ActiveNodeAppearance.BackColor2 = userPrefs.Grid.BarColour
            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the borderless, fill-docked tree used inside each explorer-bar group; HideSelection
    ''' is off so the active node stays highlighted after focus leaves the tree.
    ''' </summary>
    Private Function ExplorerBarTreeContainer() As UltraTree
        Dim tree As New UltraTree
        With tree
            .BorderStyle = UIElementBorderStyle.None
            With .ColumnSettings
                .RootColumnSet = New UltraTreeColumnSet
            End With
            .Dock = DockStyle.Fill
            SetTreeAppearance(tree)
            .HideSelection = False
            .ShowLines = False
            .Visible = True
        End With

        Return tree
    End Function

    ''' <summary>
    ''' Caches access results per key: gfncAccessToForm is called only the first time a key is asked
    ''' for, and later calls return the stored result.
    ''' </summary>
    Private Function HasAccessToForm(ByVal key As String) As Boolean
        If Not mFormAccessList.ContainsKey(key) Then
            mFormAccessList.Add(key, HRAccessFunctions.gfncAccessToForm(key, "M", "BBL", "", DrarovikEnv.UserId))
        End If

        Return mFormAccessList(key)
    End Function

    ''' <summary>
    ''' Adds one control-container group, keyed and captioned by the module name, holding a tree of
    ''' category nodes, layout-group nodes and form nodes, followed by an optional report-server
    ''' branch. Layout is suspended for the whole build and resumed at the end.
    ''' </summary>
    Private Sub PopulateExplorerBar(ByVal jMod As DrarovikModule, ByVal exp As UltraExplorerBar)

        Dim nodeList As New Dictionary(Of String, UltraTreeNode)
        Dim newGrp As UltraExplorerBarGroup = exp.Groups.Add(jMod.Name, jMod.Name)
        newGrp.Settings.Style = GroupStyle.ControlContainer
        Dim newTree As UltraTree = ExplorerBarTreeContainer()
        newGrp.Container.Controls.Add(newTree)
        newTree.SuspendLayout() : newTree.BeginUpdate()

        Dim newNode As UltraTreeNode
        Dim frmCaption As String = String.Empty

        If jMod.HasCategories Then
            For Each cat As DrarovikModule.ModuleCategory In jMod.Categories
                ' Categories keyed "none" get no node; every other category becomes a bold
                ' top-level node that layout groups can be placed under.
                If cat.Key <> "none" Then
                    nodeList.Add(cat.Key, newTree.Nodes.Add(cat.Key, cat.Name))
                    SetTreeNodeImage(nodeList(cat.Key), Me.desktopModuleImages.Images(9))
                    SetParentNodeAppearance(nodeList(cat.Key))
                End If
            Next
        End If

        frmCaption = ""

        mFormAccess.Populate()
        Dim getGotApp As String = HRDataFunctions.gGetParameter("", "ADM", "GETGOT", "", "")
        Dim isGetGotApp As Boolean = False
        ' The applicants form is offered only when the parameter is non-empty and not "NO" in any
        ' letter case.
        If getGotApp.Length > 0 AndAlso getGotApp.ToUpper <> "NO" Then
            isGetGotApp = True
        End If

        ' Layout groups without items are skipped; a group with an empty category becomes a bold
        ' top-level node, otherwise it is added under its category node, so a non-empty category
        ' must match a key added above or the lookup throws.
        For Each grpl As DrarovikLayoutGroup In jMod.Groups("")
            If grpl.Items.Count < 1 Then Continue For
            Dim grp As String = grpl.Category

            If grp = String.Empty Then
                newNode = newTree.Nodes.Add(grpl.Key, grpl.Name)
                SetParentNodeAppearance(newNode)
            Else
                newNode = nodeList(grp).Nodes.Add(grpl.Key, grpl.Name)
            End If

            If grpl.ImageIndex <> -1 Then
                SetTreeNodeImage(newNode, desktopModuleImages.Images(grpl.ImageIndex))
            End If

            For Each gi As DrarovikLayoutGroupItem In grpl.Items
                Dim frm As String = gi.Key(DrarovikLayoutGroupItem.GroupItemKey.Two)

                ' For any form other than the applicants form the second test is always True, so
                ' only the access check decides whether it is listed.
                If mFormAccess.HasAccessToForm(frm) And If(frm <> "QuaneLia.frmGetGotApplicants", True, isGetGotApp) Then
                    Dim tagObject As New ExpBarTagItem

                    ' The caption comes from the access functions, falling back to the item's own
                    ' name when that returns empty.
                    frmCaption = HRAccessFunctions.gfncFormCaption(frm)
                    If frmCaption = String.Empty Then frmCaption = gi.Name
                    ' Locking items opening a form whose name starts with "GarraRia.frmGrid" lock
                    ' by entity and sequence id; other locking items lock by form and company.
                    If gi.HasLocking Then
                        If frm.StartsWith("GarraRia.frmGrid") Then
                            tagObject.FormLocking = FormLocking.EntityAndSeqId
                        Else
                            tagObject.FormLocking = FormLocking.FormAndCompany
                        End If
                    Else
                        tagObject.FormLocking = FormLocking.None
                    End If
                    tagObject.FormButtons = gi.MaintenanceButtons

                    ' Each form node is keyed by the form name and carries its locking mode and
                    ' maintenance buttons in its Tag for the click handler.
                    newNode.Nodes.Add(frm, frmCaption).Tag = tagObject
                End If
            Next

            ' A layout-group node left without any permitted forms is removed so the tree shows no
            ' empty branches.
            If Not newNode.HasNodes Then
                newNode.Remove()
            End If
        Next

        ' Categories are pruned after all groups are placed, because a category only becomes empty
        ' once each of its groups has been removed.
        If nodeList.Count >= 1 Then
            For Each key As String In nodeList.Keys
                If Not nodeList(key).HasNodes Then
                    nodeList(key).Remove()
                End If
            Next
        End If

        'SSRS reports
        Dim reportKey As String = moduleList(jMod.Id).GetReportKey
        If reportKey <> String.Empty Then
            Dim catalogItems As List(Of GarraRia.ReportService.CatalogItem) = ReportFunctions.GetModuleSSRSReports(jMod.Id)

            ' The report branch is built only when the module has a report key and the report
            ' service returns at least one catalog item.
            If catalogItems IsNot Nothing AndAlso catalogItems.Count >= 1 Then
                Dim defaultPath As String = GarraRia.Cache.Get(reportKey & "CUSTREP").Value

                Dim treeNodesDict As New Dictionary(Of String, UltraTreeNode)
                treeNodesDict.Add("SSRS", newTree.Nodes.Add("SSRS", "Reporting Services"))
                SetTreeNodeImage(treeNodesDict("SSRS"), desktopModuleImages.Images(9))

                For Each ci As GarraRia.ReportService.CatalogItem In catalogItems

                    ' The cached default path is stripped from the front of each catalog path and
                    ' the rest split into folders; e.g. a default of "/Custom/" and path
                    ' "/Custom/HR/Absence/Report1" gives HR, Absence and Report1, so HR is created
                    ' under the root node, Absence under HR, and the report is placed under
                    ' Absence.
                    Dim path() As String = ci.Path.Remove(0, defaultPath.Length).Split("/"c)
                    If path.Length >= 2 Then
                        For i As Integer = 0 To path.Length - 2
                            ' Folder nodes are looked up by folder name alone, so folders with the
                            ' same name at different depths share the first node created for that
                            ' name.
                            If Not treeNodesDict.ContainsKey(path(i)) Then
                                Dim parent As String = String.Empty
                                If i = 0 Then
                                    parent = "SSRS"
                                Else
                                    parent = path(i - 1)
                                End If

                                treeNodesDict.Add(path(i), treeNodesDict(parent).Nodes.Add(path(i), path(i)))
                                SetTreeNodeImage(treeNodesDict(path(i)), desktopModuleImages.Images(9))
                            End If
                        Next
                        ' A report with no folder segment goes straight under the root "Reporting
                        ' Services" node.
                        newNode = treeNodesDict(path(path.Length - 2))
                    Else
                        newNode = treeNodesDict("SSRS")
                    End If
                    ' Report nodes are keyed by the full catalog path, with no locking and no
                    ' maintenance buttons in their Tag.
                    With newNode.Nodes.Add(ci.Path, ci.Name)
                        Dim tagObject As New ExpBarTagItem
                        tagObject.FormLocking = FormLocking.None
                        tagObject.FormButtons = 0
                        .Tag = tagObject
                    End With
                Next
            End If
        End If
        newTree.EndUpdate() : newTree.ResumeLayout()

        AddHandler newTree.MouseUp, AddressOf UltraTree_NodeClick
    End Sub


    Private Sub BeforeFormLoad(ByVal formName As String)

    End Sub

    ''' <summary>
    ''' Runs form-specific follow-up by form name, then refreshes the HR record tab if it is
    ''' selected, then handles any pending report or query request left in the global variables.
    ''' </summary>
    Private Sub AfterFormLoad(ByVal formName As String, ByRef formContainer As Control)
        Select Case formName
            ' Rebuilds the HR record explorer bar and enables the three employee search tools only
            ' when the user has access to the search form.
            Case "FRMMADM101", "FRMMADM102"
                Me.PopulateHRRecordExplorerBar()
                Me.hasAccessToEmployeeSearch = HRAccessFunctions.gfncAccessToForm("PNLF0038", "C", "PNL", "", DrarovikEnv.UserId)
                With Me.MainToolbarManager
                    .Tools("hrRecordEmployeeSearch").SharedProps.Enabled = Me.hasAccessToEmployeeSearch
                    .Tools("hrRecordEmployeeFilter").SharedProps.Enabled = Me.hasAccessToEmployeeSearch
                    .Tools("hrRecordShowEmployeeGrid").SharedProps.Enabled = Me.hasAccessToEmployeeSearch
                End With
            Case "FRMMADM103"
                UpdateEmployeeSummary()
            Case "FRMEPAY002", "FRMMPNL306"
                SetFormCaption()
            Case "FRMMADM118"
                ' The modules bar is cleared first, so after PopulateExplorerBar the group at
                ' index 0 is the new group and its first control is the tree it created.
                Me.modulesExplorerBar.Groups.Clear()
                PopulateExplorerBar(DrarovikEnv.ModuleList("SYSTEM").BBL, Me.modulesExplorerBar)
                Dim helpTree As UltraTree = Me.modulesExplorerBar.Groups.Item(0).Container.Controls.Item(0)
                With helpTree.Nodes
                    If .Exists("Housekeeping") Then
                        .Item("Housekeeping").Expanded = True
                    End If
                End With
            Case "frmMPNL303"
                SelectEmployee(HRGlobalFunctions.EMP_ID, False)
            Case "frmSSRSDefinitions"
                With Me.MainToolbarManager
                    With .Tools("queriesNewSSRSReport").SharedProps
                        .Visible = String.Empty <> HRDataFunctions.gGetParameterViaNoteId("UK", "ADM", "SSRSRPTBDR", "")
                    End With
                End With
            Case "frmGetGotApplicantsV1"
                ' Remembers the currently selected tab key in the Form tab's Tag, shows and
                ' selects that tab, then disables all tabs except the last one in the collection
                ' and the modules bar.
                Dim sfForms As RibbonTab = Me.MainToolbarManager.Ribbon.Tabs("Form")
                With Me.MainToolbarManager.Ribbon
                    sfForms.Tag = .SelectedTab.Key
                    sfForms.Visible = True
                    .SelectedTab = sfForms
                End With

                For i As Integer = 0 To Me.MainToolbarManager.Ribbon.Tabs.Count - 2
                    Me.MainToolbarManager.Ribbon.Tabs(i).UIElement.Enabled = False
                Next

                Me.modulesExplorerBar.Enabled = False
                RibbonForms.Push(formContainer.Controls(0), "A", DotNetFunctions.MaintenanceFormButtons.Save)
        End Select

        If Me.MainToolbarManager.Ribbon.SelectedTab.Key = "HRRecord" Then
            Dim selId As String = HRGlobalFunctions.EMP_ID()
            ' A changed employee goes through SelectEmployee; otherwise only the caption and
            ' summary are refreshed. Custom fields are then cleared and filled again in either
            ' case.
            If Me.empId <> selId Then
                SelectEmployee(selId, False)
            Else
                SetFormCaption()
                UpdateEmployeeSummary()
            End If
            HRRecordClearUDFs()
            PopulateHRRecordUDFs()
            Me.MainToolbarManager.Tools("hrRecordWorkflow").SharedProps.Enabled = True
        End If

        ' A pending report opens the report viewer; otherwise a query request rebuilds the queries
        ' bar from the list keyed by the Queries tab's Tag, and the flag is reset to "N" so the
        ' rebuild happens only once.
        If GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("SSRSReport") <> String.Empty Then
            DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmReportViewer", Nothing, Nothing, "", "", "")
        ElseIf GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("AFQueryFromReport") = "Y" Then
            PopulateQueriesExplorerBar(DrarovikEnv.Xml.QueryList(CType(MainToolbarManager.Ribbon.Tabs("Queries").Tag, Object).ToString, GetQueryType))
            GlobalEnvironment.mobjEnvironment.HREnvironment.GlobalVariable("AFQueryFromReport") = "N"
        End If
    End Sub

    ''' <summary>
    ''' With no form name the first tool of the selected tab is disabled and the four HR record
    ''' maintenance tools get a False Tag; the payroll form refreshes the status list, and only when
    ''' that list already exists.
    ''' </summary>
    Private Sub AfterGridLoad(ByVal formName As String)
        If formName = String.Empty Then
            Me.MainToolbarManager.Ribbon.SelectedTab.Groups(0).Tools(0).SharedProps.Enabled = False
            Me.MainToolbarManager.Tools("hrRecordNew").SharedProps.Tag = False
            Me.MainToolbarManager.Tools("hrRecordEdit").SharedProps.Tag = False
            Me.MainToolbarManager.Tools("hrRecordDelete").SharedProps.Tag = False
            Me.MainToolbarManager.Tools("hrRecordView").SharedProps.Tag = False
        ElseIf formName = "frmMPAY037" Then
            Dim lstStatus As ComboBoxTool = CType(Me.MainToolbarManager.Tools("modulesWFStatus"), ComboBoxTool)
            If lstStatus.ValueList IsNot Nothing Then
                PopulateDDLFromStringArray(lstStatus, DrarovikEnv.Xml.FieldXRefs("PAYINPDET", "STATUS_ID"))
            End If
        End If

        If Me.MainToolbarManager.Ribbon.SelectedTab.Key = "HRRecord" Then HRRecordClearUDFs()
    End Sub

    ''' <summary>
    ''' Replaces the combo's value list from a string such as "A=Active;C=Closed", adding A with
    ''' text Active and C with text Closed; every ";" segment needs an "=" because its second part
    ''' is read as the display text.
    ''' </summary>
    Private Sub PopulateDDLFromStringArray(ByVal lstThis As ComboBoxTool, ByVal strArray As String)
        lstThis.ValueList = New Infragistics.Win.ValueList
        Dim strArrays As String() = Split(strArray, ";")

        For ptr As Integer = 0 To strArrays.Length - 1
            Dim newItemArr As String() = Split(strArrays(ptr), "=")
            lstThis.ValueList.ValueListItems.Add(New Infragistics.Win.ValueListItem(newItemArr(0), newItemArr(1)))
        Next
    End Sub
End Class
