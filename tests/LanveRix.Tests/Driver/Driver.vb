Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinTree

''' <summary>
''' Opens the desktop as SelvoZa does after login, without the login and its licence check (the
''' seeded administrator ADMIN of company SELV, database/start.sh), runs one job of the desktop
''' named on the command line through the desktop's own code, and writes what came of it as
''' name=value lines. The licence allows no module, so the modules job allows them by its own call.
''' </summary>
Module Driver

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private desktop As LanveRix.frmMain

    Function Main(ByVal args() As String) As Integer
        Try
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
            Dim objEnvironment As New JSEnvironmentObject.objEnvironment
            objEnvironment.ConnectionString(HRGlobalFunctions.BuildConnectionString("2", "127.0.0.1", "SELVOZA", "selvoza", "selvoza", "SQLOLEDB"), True)
            objEnvironment.CompanyCode = "SELV"
            objEnvironment.UserCode = "ADMIN"
            objEnvironment.HREnvironment.CompanyCode = "SELV"
            objEnvironment.HREnvironment.UserCode = "ADMIN"
            GlobalEnvironment.mobjEnvironment = objEnvironment
            Cache.Add("HESAONLY", False)
            HRDataFunctions.gSetParameter("ADMIN", "VAR", "EMP_ID", String.Empty)

            desktop = New LanveRix.frmMain
            desktop.Show()
            ' A HESA job is given the query engine's address (Driver.Hesa.vb).
            If args.Length > 1 Then Hesa(args(1))
            Application.DoEvents()
            GetType(Driver).GetMethod(args(0), BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, Nothing)
            If Not desktop.IsDisposed Then desktop.Dispose()
            Return 0
        Catch ex As Exception
            Console.WriteLine("error=" & ex.ToString().Replace(vbLf, " "))
            Return 1
        End Try
    End Function

    Private Sub Result(ByVal name As String, ByVal value As Object)
        Console.WriteLine(name & "=" & CStr(value))
    End Sub

    ''' <summary>The first value the SQL reads (or runs it).</summary>
    Private Function Sql(ByVal query As String) As String
        Return HRDataFunctions.gfncGetDataItemFromSQL(query, "", "")
    End Function

#Region "Reaching the desktop's private members the way its own handlers call them"

    Private Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim field As FieldInfo = target.GetType().GetField(name, Any)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType().GetProperty(name, Any).GetValue(target, Nothing)
    End Function

    Private Sub SetMember(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Any).SetValue(target, value)
    End Sub

    Private Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim method As MethodInfo = target.GetType().GetMethods(Any).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Return method.Invoke(target, args)
    End Function

    ' How many OnDialog watches are running: only the innermost one answers.
    Private watching As Integer

    ''' <summary>
    ''' Runs open; each modal window it shows is handed in turn to the next of actions (the last one
    ''' serving all that follow; with none, it is only closed), then closed if still open. A watch
    ''' started inside another's action answers alone while it runs. Returns what was shown, joined
    ''' with |, or Nothing: a message box's message, another window's name (its caption if it has none).
    ''' </summary>
    Private Function OnDialog(ByVal open As Action, ByVal ParamArray actions() As Action(Of Form)) As String
        Dim shown As New List(Of String)
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        watching += 1
        Dim depth As Integer = watching
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If watching <> depth Then Return
                                   ' The newest first: a message a screen gives as it loads is answered before the screen.
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                       If frm.Modal AndAlso frm.Visible AndAlso Not before.Contains(frm) Then
                                           before.Add(frm)
                                           Dim message As FieldInfo = frm.GetType().GetField("msgbox_text", Any)
                                           shown.Add(If(message IsNot Nothing, CStr(message.GetValue(frm)).Trim(), If(frm.Name = String.Empty, frm.Text, frm.Name)))
                                           If actions.Length > 0 Then actions(Math.Min(shown.Count, actions.Length) - 1)(frm)
                                           If Not frm.IsDisposed Then frm.Close()
                                           before.Remove(frm)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        open()
        timer.Stop()
        watching -= 1
        Return If(shown.Count = 0, Nothing, String.Join("|", shown))
    End Function

    ''' <summary>The modules loaded from their layouts as the shell loads them, handed to the desktop.</summary>
    Private Function LoadModules() As Dictionary(Of String, IDrarovikModule)
        Dim list As Dictionary(Of String, IDrarovikModule) = DrarovikModule.LoadModules("1")
        SetMember(Member(desktop, "DrarovikEnv"), "mModuleList", list)
        SetMember(desktop, "moduleList", list)
        Return list
    End Function

    Private Function FindControl(ByVal parent As Control, ByVal name As String) As Control
        Dim found As Control() = parent.Controls.Find(name, True)
        Return If(found.Length = 0, Nothing, found(0))
    End Function

    Private Function FindNode(ByVal nodes As IEnumerable(Of UltraTreeNode), ByVal key As String) As UltraTreeNode
        For Each node As UltraTreeNode In nodes
            If node.Key = key Then Return node
            Dim child As UltraTreeNode = FindNode(node.Nodes, key)
            If child IsNot Nothing Then Return child
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A left click on a grid's column header (or on that column's cell of the row given), or with onto
    ''' a drag of the header to that column's header (pressed, moved there and let go), sent to the grid
    ''' as the user's mouse reaches it.
    ''' </summary>
    Private Sub ClickHeader(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal column As String, Optional ByVal row As Integer = -1, Optional ByVal onto As String = Nothing)
        Dim at As Func(Of String, IntPtr) = Function(c)
                                                Dim cell As Rectangle = grid.GetCellDisplayRectangle(grid.Columns(c).Index, row, False)
                                                Return New IntPtr((cell.Y + 5) << 16 Or (cell.X + 5))
                                            End Function
        Run(grid, "WndProc", Message.Create(grid.Handle, &H201, New IntPtr(1), at(column)))
        If onto IsNot Nothing Then Run(grid, "WndProc", Message.Create(grid.Handle, &H200, New IntPtr(1), at(onto)))
        Run(grid, "WndProc", Message.Create(grid.Handle, &H202, IntPtr.Zero, at(If(onto, column))))
    End Sub

    ''' <summary>
    ''' A left click on a strip's or menu's item where it is drawn: the mouse moved, pressed and let go
    ''' over it, which a greyed strip or item ignores (Mono's PerformClick clicks it all the same); a box
    ''' shown there (a text box tool) takes the click itself. Returns the item that the mouse reached.
    ''' </summary>
    Private Function ClickItem(ByVal item As ToolStripItem) As ToolStripItem
        Dim at As New Point(item.Bounds.X + item.Width \ 2, item.Bounds.Y + item.Height \ 2)
        Dim hit As ToolStripItem = item.Owner.GetItemAt(at)
        Dim target As Control = item.Owner
        If TypeOf hit Is ToolStripControlHost Then target = CType(hit, ToolStripControlHost).Control : at.Offset(-target.Left, -target.Top)
        For Each name As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Run(target, name, New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0))
        Next
        Application.DoEvents()
        Return hit
    End Function

    ''' <summary>A left click near the left edge of the control (or of its part given, e.g. a tab's header), halfway down, sent to it as the mouse sends it; a greyed control takes none.</summary>
    Private Sub ClickOn(ByVal ctl As Control, Optional ByVal part As Rectangle = Nothing)
        If Not ctl.Enabled Then Return
        If part.IsEmpty Then part.Height = ctl.Height
        Dim at As New IntPtr((part.Y + part.Height \ 2) << 16 Or (part.X + 5))
        Run(ctl, "WndProc", Message.Create(ctl.Handle, &H201, New IntPtr(1), at))
        Run(ctl, "WndProc", Message.Create(ctl.Handle, &H202, IntPtr.Zero, at))
        Application.DoEvents()
    End Sub

    ''' <summary>A double click on the list's row, sent as the mouse sends it to the window that Mono's list takes the mouse in over its rows (its whole client area).</summary>
    Private Sub DoubleClickRow(ByVal list As ListView, ByVal row As ListViewItem)
        Dim target As Control = Member(list, "item_control")
        Dim at As New IntPtr((row.Bounds.Y + row.Bounds.Height \ 2) << 16 Or (row.Bounds.X + 5))
        For Each msg As Integer In {&H201, &H202, &H203, &H202}
            Run(target, "WndProc", Message.Create(target.Handle, msg, New IntPtr(If(msg = &H202, 0, 1)), at))
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>A left click on the header of the tab page (ClickOn its tab control there).</summary>
    Private Sub ClickTab(ByVal page As TabPage)
        Dim tabs As TabControl = page.Parent
        ClickOn(tabs, tabs.GetTabRect(tabs.TabPages.IndexOf(page)))
    End Sub

    ''' <summary>A click on the box (ClickOn), with over Home then Delete pressed over what it holds, then each character typed into it as the keyboard sends it to the box (key down, the character, key up).</summary>
    Private Sub TypeInto(ByVal box As Control, ByVal text As String, Optional ByVal over As Boolean = False)
        ClickOn(box)
        If over Then PressKey(box, 1, Keys.Home) : PressKey(box, box.Text.Length, Keys.Delete)
        For Each c As Char In text
            Dim key As New IntPtr(AscW(Char.ToUpper(c)))
            Run(box, "WndProc", Message.Create(box.Handle, &H100, key, IntPtr.Zero))
            Run(box, "WndProc", Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero))
            Run(box, "WndProc", Message.Create(box.Handle, &H101, key, IntPtr.Zero))
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>The key (Down unless given) pressed on the control times times, as the keyboard sends it (key down, key up).</summary>
    Private Sub PressKey(ByVal ctl As Control, ByVal times As Integer, Optional ByVal key As Keys = Keys.Down)
        For i As Integer = 1 To times
            Run(ctl, "WndProc", Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero))
            Run(ctl, "WndProc", Message.Create(ctl.Handle, &H101, New IntPtr(key), IntPtr.Zero))
        Next
        Application.DoEvents()
    End Sub

    Private ReadOnly Property Xml As LanveRix.XmlQueries
        Get
            Return Member(Member(desktop, "DrarovikEnv"), "Xml")
        End Get
    End Property

#End Region

#Region "Jobs"

    ''' <summary>Modules from their layout files; a System tree node opens its screen docked.</summary>
    Private Sub ModuleTree()
        Dim list As Dictionary(Of String, IDrarovikModule) = LoadModules()
        Result("recruitmentEnabled", list("Recruitment").BBL.IsEnabled)
        Result("systemName", list("SYSTEM").BBL.Name)

        Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
        bar.Groups.Clear()
        Run(desktop, "PopulateExplorerBar", list("SYSTEM").BBL, bar)
        Dim tree As UltraTree = bar.Groups(0).Container.Controls(0)
        Dim node As UltraTreeNode = FindNode(tree.Nodes, "GarraRia.frmDataImportCheck")
        Result("node", node.Text)

        Dim ribbon As Object = Member(desktop, "ribbonScreenFactory")("Modules")
        Run(desktop, "LoadOption", node.Key, node.Tag, node.Text, ribbon)
        Dim container As Control = ribbon.FormContainer
        Result("docked", String.Join(",", container.Controls.Cast(Of Control).Select(Function(c) c.GetType().Name)))
        ' A VB6 screen of the tree opens through its library's FormLauncher (GPADMFO).
        Dim locks As UltraTreeNode = FindNode(tree.Nodes, ".frmEADM012")
        Result("vb6Screen", OnDialog(Sub() Run(desktop, "LoadOption", locks.Key, locks.Tag, locks.Text, ribbon)))

        ' The HR record tree: HRRecord.bbl's items, each available through HRRecordFunctions.xml.
        Run(desktop, "PopulateHRRecordExplorerBar")
        Dim hrTree As UltraTree = Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0)
        Result("hrRecordNotes", FindNode(hrTree.Nodes, ".frmMADM010.A") IsNot Nothing)
        Result("hrRecordPersonal", FindNode(hrTree.Nodes, ".frmMPNL010.A") IsNot Nothing)
    End Sub

    ''' <summary>
    ''' Security Badges and P11 Management, then Personnel and Staff Development, each chosen by the
    ''' user's clicks on the File menu, its entry shown as the desktop's start shows a module that
    ''' the licence allows: the tab it opens, the tree's group and the tree's items.
    ''' </summary>
    Private Sub FileMenuModules()
        LoadModules()
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        For Each id As String In {"Security Badges", "P11 Management", "Personnel", "Staff Development"}
            ClickModule(id)
            Result(id & ".tab", manager.Ribbon.SelectedTab.Caption)
            Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
            Result(id & ".group", bar.Groups(0).Text)
            Dim tree As UltraTree = bar.Groups(0).Container.Controls(0)
            Dim items As List(Of UltraTreeNode) = tree.Nodes.Cast(Of UltraTreeNode).SelectMany(Function(n) Leaves(n)).ToList()
            Result(id & ".items", String.Join(",", items.Select(Function(n) n.Text)))
        Next
    End Sub

    ''' <summary>The nodes under node (or node itself) that hold no others: a tree's items.</summary>
    Private Function Leaves(ByVal node As UltraTreeNode) As IEnumerable(Of UltraTreeNode)
        If Not node.HasNodes Then Return {node}
        Return node.Nodes.Cast(Of UltraTreeNode).SelectMany(Function(n) Leaves(n))
    End Function

    ''' <summary>The selected employee's diary entries of a month fill the HR record calendar.</summary>
    Private Sub Diary()
        desktop.empId = "E100"
        Run(desktop, "PopulateEmployeeDiary", New Date(2026, 12, 1), New Date(2026, 12, 31))
        Result("appointments", Member(desktop, "selectedEmployeeDiary").CalendarInfo.Appointments.Count)
    End Sub

    ''' <summary>The HR record summary card of the selected employee.</summary>
    Private Sub Summary()
        desktop.empId = "E100"
        HRDataFunctions.gSetParameter("ADMIN", "VAR", "EMP_ID", "E100")
        Member(desktop, "MainToolbarManager").Tools("hrRecordShowEmployeeSummary").Checked = True
        Run(desktop, "UpdateEmployeeSummary")
        Dim card As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "empCard")
        Result("rows", card.Rows.Count)
        Result("employee", card.Rows(0).GetCellValue("EMP_ID"))
    End Sub

    ''' <summary>
    ''' HR Record > Employment History of an employee with two jobs: Edit on the first row (clicked)
    ''' opens its screen, whose Cancel reloads the list; a click on the second row then makes it active.
    ''' </summary>
    Private Sub EmploymentHistoryEditCancel()
        ShowHRRecord()
        desktop.SelectEmployee("E211")
        ClickNode(Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0), "GarraRia.frmGrid.PNLEMPHST..frmMPNL105.A")
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "hrRecordGrid")
        Result("listed", Listed("DESCRIPTION", grid))
        ClickRow(grid, "DESCRIPTION", "Teacher")
        Result("screen", OnDialog(Sub() ClickTool("HRRecord", "hrRecordEdit"), Sub(frm) CType(frm.CancelButton, Button).PerformClick()))
        ClickRow(grid, "DESCRIPTION", "Tutor")
        Result("active", grid.ActiveRow.GetCellValue("DESCRIPTION"))
    End Sub

    ''' <summary>
    ''' Another user holds the locks on an employee's Employment History row and on the employee:
    ''' what Edit on that row (clicked) and the employee's Personal Details each show.
    ''' </summary>
    Private Sub EditLockedByAnotherUser()
        HRDataFunctions.gDataUpdate("INSERT INTO ADMLOCK (LOCK_ID, KEY_ID, USER_ID) VALUES ('PNLEMPHST', '211', 'SELVOZA'), ('PNLEMPMST', 'E211', 'SELVOZA')")
        Try
            ShowHRRecord()
            desktop.SelectEmployee("E211")
            Dim tree As UltraTree = Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0)
            ClickNode(tree, "GarraRia.frmGrid.PNLEMPHST..frmMPNL105.A")
            ClickRow(Member(desktop, "hrRecordGrid"), "DESCRIPTION", "Teacher")
            Result("edit", OnDialog(Sub() ClickTool("HRRecord", "hrRecordEdit")))
            Result("personal", OnDialog(Sub() ClickNode(tree, ".frmMPNL010.A")))
        Finally
            HRDataFunctions.gDataUpdate("DELETE FROM ADMLOCK WHERE USER_ID = 'SELVOZA'")
        End Try
    End Sub

    ''' <summary>The custom fields of a selected record are saved; a missing mandatory one stops the save.</summary>
    Private Sub CustomFields()
        Run(desktop, "HRRecordClearUDFs")
        Run(desktop, "HRRecordGridRowSelected", "PNLEMPMST", "E101", True)
        Dim groups As UltraExplorerBar = Member(desktop, "hrRecordUDFGroups")
        Dim locker As TextBox = FindControl(groups, "UDF_1_1")
        Dim car As TextBox = FindControl(groups, "UDF_1_2")
        locker.Text = "L12"
        car.Text = "YO12 ABC"
        Run(desktop, "btnSave_Click", Nothing, EventArgs.Empty)
        Result("locker", HRUDFFunctions.gfncGetUDFData("1", "1", "E101"))
        Result("car", HRUDFFunctions.gfncGetUDFData("1", "2", "E101"))

        locker.Text = String.Empty
        car.Text = "CHANGED"
        Result("refused", OnDialog(Sub() Run(desktop, "btnSave_Click", Nothing, EventArgs.Empty)) IsNot Nothing)
        Result("carAfterRefusal", HRUDFFunctions.gfncGetUDFData("1", "2", "E101"))
    End Sub

    ''' <summary>
    ''' Employment History given a custom field that warns when empty, and a workflow action: with
    ''' the custom fields shown, a row clicked and its Save clicked with that field empty, the
    ''' warning answered No; the workflows then started for the row.
    ''' </summary>
    Private Sub CustomFieldWarningDeclined()
        HRDataFunctions.gDataUpdate("INSERT INTO ADMUDCAT (VARIATION_ID, CAT_SEQ_ID, ENTITY_ID, MODULE_ID, DESCRIPTION) VALUES ('SELV', 2, 'PNLEMPHST', 'PNL', 'Job extras')")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMUDDEF (CAT_SEQ_ID, UD_SEQ_ID, DESCRIPTION, TYPE_ID, MANDATORY, END_RANGE, THIRD_PARTY) VALUES (2, 1, 'Room', 'S', 'W', '10', 'N')")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMWFACTIONS (VARIATION_ID, CODE_ID, DESCRIPTION, AF_ID) VALUES ('SELV', 'JOBCHK', 'Job check', 'PNLEMPHST')")
        Try
            ShowHRRecord()
            Dim show As ToolStripItem = ToolButton("HRRecord", "hrRecordShowUDFs")
            If Not CType(show, ToolStripButton).Checked Then ClickItem(show)
            desktop.SelectEmployee("E211")
            ClickNode(Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0), "GarraRia.frmGrid.PNLEMPHST..frmMPNL105.A")
            ClickRow(Member(desktop, "hrRecordGrid"), "DESCRIPTION", "Teacher")
            Result("warning", OnDialog(Sub() ClickItem(Member(desktop, "hrRecordUDFSave")), Sub(box) box.DialogResult = DialogResult.No))
            Result("workflows", Sql("select count(*) from PNLEMPWFST where ACTION_ID = 'JOBCHK'"))
        Finally
            HRDataFunctions.gDataUpdate("DELETE FROM PNLEMPWFST WHERE ACTION_ID = 'JOBCHK'")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMWFACTIONS WHERE CODE_ID = 'JOBCHK'")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMUDDEF WHERE CAT_SEQ_ID = 2")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMUDCAT WHERE CAT_SEQ_ID = 2")
        End Try
    End Sub

    ''' <summary>The user's saved queries listed in the Queries bar, and one run into the grid.</summary>
    Private Sub Queries()
        Dim list As String = Xml.QueryList("ME", "Q")
        Run(desktop, "PopulateQueriesExplorerBar", list)
        Dim bar As UltraExplorerBar = Member(desktop, "queriesExplorerBar")
        Result("query", bar.Groups("STD ADMIN").Items("1001").Text)
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "queriesGrid")
        grid.Tag = New Dictionary(Of String, String) From {{"queryId", "1001"}}
        Result("state", Run(desktop, "LoadDataIntoGrid", grid).ToString())
        Result("rows", grid.Rows.Count)

        ' The query search lists the same queries and filters them on the typed text.
        Using search As New LanveRix.frmQueriesSearch
            search.GetArguments(list, Nothing)
            search.Show()
            Dim table As DataTable = CType(FindControl(search, "queriesGrid"), Object).DataSource
            FindControl(search, "txtSearch").Text = "All staff"
            Result("searchStaff", table.DefaultView.Count)
            FindControl(search, "txtSearch").Text = "payroll"
            Result("searchPayroll", table.DefaultView.Count)
        End Using

        ' Advanced options open as a dialog on the query through FormLauncher.
        Dim forms As LanveRix.FormLauncher = Member(Member(desktop, "DrarovikEnv"), "Forms")
        Result("advancedOptions", OnDialog(Sub() forms.LaunchDotNetForm("GarraRia", "frmAdvancedQueryOptions", Nothing, Nothing, "A", "ADMIN", "1001")))
    End Sub

    ''' <summary>A left click on the Queries bar's item of that text: the button pressed and let go on its label.</summary>
    Private Sub ClickQuery(ByVal bar As UltraExplorerBar, ByVal text As String)
        ClickOn(All(bar).First(Function(c) TypeOf c Is Label AndAlso c.Text = text))
    End Sub

    ''' <summary>The Queries tab selected, its STD ADMIN group shown and the query of that text clicked (ClickQuery); the Queries bar.</summary>
    Private Function OpenQuery(ByVal text As String) As UltraExplorerBar
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        manager.Ribbon.SelectedTab = manager.Ribbon.Tabs("Queries")
        Dim bar As UltraExplorerBar = Member(desktop, "queriesExplorerBar")
        bar.SelectedGroup = bar.Groups("STD ADMIN")
        ClickQuery(bar, text)
        Return bar
    End Function

    ''' <summary>
    ''' On the Queries tab, by the mouse: a saved query opens with its saved descending sort shown; its
    ''' SURNAME header is dragged to the first place and clicked, and Save Grid stores that order and
    ''' that sort alone. A column is sorted by a click on its header, then a second query without that
    ''' column is opened: the grid shows that query's rows and columns alone, and Save Grid stores its
    ''' columns' positions with no gap. The first query opened again shows what was saved.
    ''' </summary>
    Private Sub QueriesSortThenOther()
        ' A second query of 1001's table without its KNOWNAS column, under a code drawn as the program draws one.
        Dim code As String = HRGlobalDefinitions.GRID_ID()
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDH (USER_ID, CODE_ID, ENTITY_ID, DESCRIPTION, QUERY_TYPE, ACCESS_BY_ALL, APPLY_ACCESS_FILTER, GROUP_CODE) VALUES ('ADMIN', '" & code & "', 'PNLEMPMST', 'Staff names', 'Q', 'N', 'N', 'STD')")
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDD (USER_ID, CODE_ID, ITEM_ID, INCLUDE_YN, COLUMN_POSITION, QUERY_FUNCTION, QUERY_VALUE) VALUES ('ADMIN', '" & code & "', 'PNLEMPMST.EMP_ID', 'Y', 1, '', ''), ('ADMIN', '" & code & "', 'PNLEMPMST.SURNAME', 'Y', 2, '', ''), ('ADMIN', '" & code & "', 'PNLEMPMST.STATUS_ID', 'N', 3, '=', 'A')")
        ' 1001 shows SURNAME last, its KNOWNAS saved sorted descending.
        HRDataFunctions.gDataUpdate("INSERT INTO ADMGRIDD (USER_ID, CODE_ID, ITEM_ID, INCLUDE_YN, COLUMN_POSITION, QUERY_FUNCTION, QUERY_VALUE) VALUES ('ADMIN', '1001', 'PNLEMPMST.SURNAME', 'Y', 4, '', '')")
        HRDataFunctions.gDataUpdate("UPDATE ADMGRIDD SET COLUMN_SORTING = 'D' WHERE CODE_ID = '1001' AND ITEM_ID = 'PNLEMPMST.KNOWNAS'")
        Try
            Dim bar As UltraExplorerBar = OpenQuery("All staff")
            Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "queriesGrid")
            ' The headers in their shown order, each with the sort arrow it shows.
            Dim headers As Func(Of String) = Function() String.Join(",", grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).
                Select(Function(c) c.HeaderText & If(c.HeaderCell.SortGlyphDirection = SortOrder.None, "", " " & c.HeaderCell.SortGlyphDirection.ToString())))
            Result("opened", headers())
            ClickHeader(grid, "SURNAME", onto:="EMP_ID")
            ClickHeader(grid, "SURNAME")
            OnDialog(Sub() ClickTool("Queries", "queriesGridSave"))
            Result("savedLayout", Sql("select GROUP_CONCAT(CONCAT(ITEM_ID, ' ', COLUMN_POSITION, ' ', COLUMN_SORTING) ORDER BY COLUMN_POSITION) from ADMGRIDD where CODE_ID = '1001'"))
            ClickHeader(grid, "KNOWNAS")
            Result("sorted", grid.DisplayLayout.Bands(0).Columns("KNOWNAS").SortIndicator.ToString())

            ClickQuery(bar, "Staff names")
            Result("columns", headers())
            Result("rows", Listed("EMP_ID", grid))
            OnDialog(Sub() ClickTool("Queries", "queriesGridSave"))
            Result("saved", Sql("select GROUP_CONCAT(CONCAT(ITEM_ID, ' ', COLUMN_POSITION) ORDER BY ITEM_ID) from ADMGRIDD where CODE_ID = '" & code & "' and INCLUDE_YN = 'Y'"))

            ClickQuery(bar, "All staff")
            Result("reopened", headers())
            Result("reopenedRows", Listed("EMP_ID", grid))
        Finally
            HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDD WHERE CODE_ID = '" & code & "' OR (CODE_ID = '1001' AND ITEM_ID = 'PNLEMPMST.SURNAME')")
            HRDataFunctions.gDataUpdate("DELETE FROM ADMGRIDH WHERE CODE_ID = '" & code & "'")
            HRDataFunctions.gDataUpdate("UPDATE ADMGRIDD SET COLUMN_POSITION = CASE ITEM_ID WHEN 'PNLEMPMST.EMP_ID' THEN 1 WHEN 'PNLEMPMST.KNOWNAS' THEN 2 ELSE 3 END, COLUMN_WIDTH = NULL, COLUMN_SORTING = NULL, COLUMN_GROUPING = NULL WHERE CODE_ID = '1001'")
        End Try
    End Sub

    ''' <summary>A query's saved exports listed in the export screen.</summary>
    Private Sub Exports()
        Using frm As New LanveRix.frmQueryExportList
            frm.GetArguments("1001", "All staff", "EMP_ID" & vbCrLf & "E100" & vbCrLf, Xml)
            frm.Show()
            Application.DoEvents()
            Dim list As ListView = FindControl(frm, "lstExportList")
            Result("exports", String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
        End Using
    End Sub

    ''' <summary>
    ''' Exports on the Queries tab for a query with two saved exports: the second clicked in the
    ''' list, Delete clicked and answered Yes; then the list, which buttons stay on, what Edit
    ''' (clicked) shows, and the query's exports left in the database.
    ''' </summary>
    Private Sub ExportDeletedWhileAnotherRemains()
        HRDataFunctions.gDataUpdate("INSERT INTO ADMQEXPORT (QUERY_ID, EXPORT_REFERENCE, DESCRIPTION, CREATE_FILE, DOCUMENT_NAME) VALUES ('1001', 'X0002', 'Leavers', '/tmp/leavers.csv', '')")
        Try
            OpenQuery("All staff")
            OnDialog(Sub() ClickTool("Queries", "queriesExports"),
                Sub(frm)
                    Dim list As ListView = FindControl(frm, "lstExportList")
                    ClickOn(Member(list, "item_control"), list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Leavers").Bounds)
                    Result("asked", OnDialog(Sub() ClickOn(FindControl(frm, "btnDelete")), Sub(box) box.DialogResult = DialogResult.Yes))
                    Result("listed", String.Join(",", list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)))
                    Result("enabled", String.Join(",", {"btnEdit", "btnDelete", "btnAttachment", "btnExport"}.Where(Function(b) FindControl(frm, b).Enabled)))
                    ClickOn(FindControl(frm, "btnEdit"))
                    Result("editing", FindControl(frm, "txtExportName").Text)
                End Sub)
            Result("saved", Sql("select GROUP_CONCAT(DESCRIPTION ORDER BY EXPORT_REFERENCE) from ADMQEXPORT where QUERY_ID = '1001'"))
        Finally
            HRDataFunctions.gDataUpdate("DELETE FROM ADMQEXPORT WHERE QUERY_ID = '1001' AND EXPORT_REFERENCE = 'X0002'")
        End Try
    End Sub

    ''' <summary>A panel width saved as a preference is applied again from the saved preferences.</summary>
    Private Sub Preferences()
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Application.DoEvents()
        Dim split As SplitContainer = Member(desktop, "ModuleSplitContainer")
        Result("splitWidth", split.Width)
        split.SplitterDistance = 280
        Run(desktop, "SavePreferences")
        split.SplitterDistance = 120
        SetMember(desktop, "userPrefs", New LanveRix.Preferences("ADMIN"))
        Run(desktop, "SetLayoutPreferences")
        Result("width", split.SplitterDistance)
    End Sub

    ''' <summary>Ctrl+F9 shows the recorded errors in the notification centre, then marks them seen.</summary>
    Private Sub Notifications()
        Dim problem As Exception = Nothing
        Try
            Throw New InvalidOperationException("Grid could not be loaded")
        Catch ex As InvalidOperationException
            problem = ex
        End Try
        desktop.ErrorList = New Dictionary(Of Exception, String) From {{problem, "NEW"}}
        Result("shown", OnDialog(Sub() Run(desktop, "ProcessCmdKey", New Message, Keys.Control Or Keys.F9),
            Sub(centre)
                Dim list As ListView = FindControl(centre, "LstErrorList")
                Result("listed", list.Items(0).SubItems(1).Text)
                list.Items(0).Selected = True
                ' A double click on an error shows its details.
                Result("details", OnDialog(Sub() Run(centre, "LstErrorList_DoubleClick", list, EventArgs.Empty),
                    Sub(details) Result("summary", FindControl(details, "rtxtSummary").Text.Contains("Main Error Message: Grid could not be loaded"))))
            End Sub))
        Result("status", desktop.ErrorList(problem))
    End Sub

    ''' <summary>The feature toggles stay closed to a wrong validation password.</summary>
    Private Sub FeatureToggle()
        Using frm As New LanveRix.frmFeatureToggleValidate
            frm.Show()
            FindControl(frm, "txtPassword").Text = "not the key"
            Run(frm, "btnOk_Click", Nothing, EventArgs.Empty)
            Result("message", FindControl(frm, "lblError").Text)
            Result("open", frm.Visible)
        End Using
    End Sub

    ''' <summary>The feature toggles screen, opened as its gate opens it: what each search lists, named by the text the search box then holds.</summary>
    Private Sub FeatureToggleSearch()
        OnDialog(Sub() Member(desktop, "DrarovikEnv").Forms.LaunchDotNetForm("GarraRia", "frmFeatureToggles", Nothing, Nothing, "", "", ""),
            Sub(screen)
                For Each text As String In {"desk", "zzz"}
                    TypeInto(FindControl(screen, "txtSearch"), text)
                    ClickOn(FindControl(screen, "btnSearch"))
                    Result(FindControl(screen, "txtSearch").Text, String.Join(",", CType(FindControl(screen, "grdToggles"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value)))
                Next
            End Sub)
    End Sub

    ''' <summary>Closing the desktop saves the preferences and marks the user logged out.</summary>
    Private Sub ExitDesktop()
        DotNetFunctions.gsubMarkUserLoggedInStatus(True)
        HRDataFunctions.gSetParameter("ADMIN", "VAR", "MOD_OPT_W", "0")
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Application.DoEvents()
        Dim split As SplitContainer = Member(desktop, "ModuleSplitContainer")
        split.SplitterDistance = 260
        Result("loggedInBefore", HRDataFunctions.gfncGetDataItemFromSQL("select DATA_X from ADMUSER where USER_ID = 'ADMIN'", "", ""))
        desktop.Close()
        Result("width", HRDataFunctions.gGetParameter("ADMIN", "VAR", "MOD_OPT_W"))
        Result("loggedIn", HRDataFunctions.gfncGetDataItemFromSQL("select DATA_X from ADMUSER where USER_ID = 'ADMIN'", "", ""))
    End Sub

    ''' <summary>A saved query chosen as a dashboard item is shown on the dashboard with its rows.</summary>
    Private Sub Dashboard()
        Dim prefs As LanveRix.Preferences = Member(desktop, "userPrefs")
        prefs.DashboardItems("KPI1") = New LanveRix.DashboardItem("KPI1", "1001", True, True)
        Run(desktop, "LoadDashboard")
        Dim bar As UltraExplorerBar = Member(desktop, "dashboard0")
        Result("item", bar.Groups("KPI1").Text)
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = bar.Groups("KPI1").Container.Controls.OfType(Of Infragistics.Win.UltraWinGrid.UltraGrid).First()
        Result("rows", grid.Rows.Count)
    End Sub

#End Region

#Region "HR Record and the ribbon"

    ''' <summary>The HR Record tab selected, shown as the desktop shows it for its module, allowed by the job's own call.</summary>
    Private Sub ShowHRRecord()
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        manager.Ribbon.Tabs("HRRecord").Visible = LoadModules()("HRRecord").BBL.IsEnabled
        manager.Ribbon.SelectedTab = manager.Ribbon.Tabs("HRRecord")
        Application.DoEvents()
    End Sub

    ''' <summary>A left click on the node of that key in the tree, shown with its parents opened.</summary>
    Private Sub ClickNode(ByVal tree As UltraTree, ByVal key As String)
        Dim node As UltraTreeNode = FindNode(tree.Nodes, key)
        node.EnsureVisible()
        Dim at As New IntPtr((node.Bounds.Y + node.Bounds.Height \ 2) << 16 Or (node.Bounds.X + 5))
        Run(tree, "WndProc", Message.Create(tree.Handle, &H201, New IntPtr(1), at))
        Run(tree, "WndProc", Message.Create(tree.Handle, &H202, IntPtr.Zero, at))
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The employee search box of the HR Record tab is clicked, a surname typed and Enter pressed:
    ''' the employee list shows the employees found. Queries' Exceptions, clicked on a query, opens
    ''' its screen of the two queries.
    ''' </summary>
    Private Sub SearchAndExceptions()
        ShowHRRecord()
        Dim box As ToolStripTextBox = ClickTool("HRRecord", "hrRecordEmployeeFilter")
        box.Text = "Taylor"
        For Each key As Integer In {&H100, &H101}
            Run(box.Control, "WndProc", Message.Create(box.Control.Handle, key, New IntPtr(Keys.Enter), IntPtr.Zero))
        Next
        Result("found", Listed("SURNAME", Member(desktop, "hrRecordGrid")))

        OpenQuery("All staff")
        Result("exceptions", ToolScreen("Queries", "queriesExceptions", "queries"))
    End Sub

    ''' <summary>The screen that a click on a ribbon tool opens; its list's lines are given as the result name, joined with commas.</summary>
    Private Function ToolScreen(ByVal tab As String, ByVal key As String, ByVal name As String) As String
        Return OnDialog(Sub() ClickTool(tab, key), Sub(screen) Result(name, String.Join(",", All(screen).OfType(Of ListBox).First().Items.Cast(Of String))))
    End Function

    ''' <summary>Workflow on a row of the employee's Diary opens the workflow screen with the row's entity, employee and line.</summary>
    Private Sub DiaryWorkflow()
        ShowHRRecord()
        Run(desktop, "SelectEmployee", "E100", True)
        ClickNode(Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0), "GarraRia.frmGrid.PNLEMPDAY..frmMPNL109.A")
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "hrRecordGrid")
        Result("diary", Listed("DESCRIPTION", grid))
        ClickRow(grid, "DESCRIPTION", "Annual leave")
        Result("workflow", ToolScreen("HRRecord", "hrRecordWorkflow", "arguments"))
    End Sub

    ''' <summary>Each item of the HR Record tree, clicked for the selected employee, opens what it names.</summary>
    Private Sub HRRecordItems()
        ShowHRRecord()
        Run(desktop, "SelectEmployee", "E100", True)
        Dim tree As UltraTree = Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0)
        For Each key As String In {".frmMPNL010.A", ".frmMPNL102.A", ".frmMPAY020.A", ".frmMPAY227.A"}
            Result(key, OnDialog(Sub() ClickNode(tree, key)))
        Next
        ClickNode(tree, "GarraRia.frmGrid.PNLEMPHST..frmMPNL105.A")
        Result("history", Listed("DESCRIPTION", Member(desktop, "hrRecordGrid")))
    End Sub

    ''' <summary>
    ''' With neither payroll calculation nor session contracts in use (PAY PAYROLCALC and USESESSCON
    ''' off), and HRRecordFunctions.xml listing Diary after Pay and Notes after Session Contracts
    ''' (both without a Group), the HR Record tab shown: which of those four items its tree offers.
    ''' </summary>
    Private Sub HRRecordItemsAfterGroupedOnes()
        Dim file As String = DotNetFunctions.gfncGetAppRootPath() & "\HRRecord\Resources\HRRecordFunctions.xml"
        Dim original As String = IO.File.ReadAllText(file)
        Dim entry As Func(Of String, String) = Function(key) System.Text.RegularExpressions.Regex.Match(original, "  <Function>\s*<Key>" & key.Replace(".", "\.") & "</Key>[\s\S]*?</Function>\r?\n").Value
        Dim notes As String = entry(".frmMADM010.A"), diary As String = entry("GarraRia.frmGrid.PNLEMPDAY..frmMPNL109.A")
        IO.File.WriteAllText(file, original.Replace(notes, "").Replace(diary, "").Replace(entry(".frmMPAY020.A"), entry(".frmMPAY020.A") & diary).Replace(entry(".frmMPAY227.A"), entry(".frmMPAY227.A") & notes))
        HRDataFunctions.gSetParameter("", "PAY", "PAYROLCALC", "NO")
        HRDataFunctions.gSetParameter("", "PAY", "USESESSCON", "NO")
        Try
            ShowHRRecord()
            Dim tree As UltraTree = Member(desktop, "hrRecordExplorerBar").Groups(0).Container.Controls(0)
            Result("offered", String.Join(",", {".frmMPAY020.A", "GarraRia.frmGrid.PNLEMPDAY..frmMPNL109.A", ".frmMPAY227.A", ".frmMADM010.A"}.Where(Function(k) FindNode(tree.Nodes, k) IsNot Nothing)))
        Finally
            IO.File.WriteAllText(file, original)
            HRDataFunctions.gSetParameter("", "PAY", "PAYROLCALC", "YES")
            HRDataFunctions.gSetParameter("", "PAY", "USESESSCON", "YES")
        End Try
    End Sub

    ''' <summary>System's Data Import Check, clicked in its tree, is shown in the screens' container.</summary>
    Private Sub DataImportCheck()
        LoadModules()
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        Run(manager, "ToolClicked", manager.Ribbon.ApplicationMenu.ToolAreaLeft.Tools("SYSTEM"))
        ClickNode(Member(desktop, "modulesExplorerBar").Groups(0).Container.Controls(0), "GarraRia.frmDataImportCheck")
        Dim frm As Form = CType(Member(desktop, "ribbonScreenFactory")("Modules").FormContainer, Control).Controls.OfType(Of GarraRia.frmDataImportCheck).First()
        Result("shown", frm.Text & " " & frm.Visible)
    End Sub

#End Region

End Module
