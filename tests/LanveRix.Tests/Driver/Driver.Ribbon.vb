Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia

''' <summary>A module list on the Modules tab, opened and used by the mouse: its ribbon and its Attachments.</summary>
Partial Module Driver

    ''' <summary>The module chosen by the user's clicks on the File menu, then its tree's item of that key clicked.</summary>
    Private Sub ClickList(ByVal moduleId As String, ByVal key As String)
        LoadModules()
        ClickModule(moduleId)
        ClickNode(Member(desktop, "modulesExplorerBar").Groups(0).Container.Controls(0), key)
    End Sub

    ''' <summary>The module chosen by the user's clicks on the File menu, its entry shown as the desktop shows a module that the licence allows.</summary>
    Private Sub ClickModule(ByVal moduleId As String)
        Dim manager As Object = Member(desktop, "MainToolbarManager")
        manager.Tools(moduleId).SharedProps.Enabled = True
        manager.Tools(moduleId).SharedProps.Visible = True
        manager.Ribbon.ApplicationMenu.ToolAreaLeft.Tools(moduleId).InstanceProps.Visible = Infragistics.Win.DefaultableBoolean.True
        Dim file As ToolStripDropDownButton = CType(Member(manager, "mMenuStrip"), ToolStrip).Items(0)
        ClickItem(file)
        ClickItem(file.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Visible AndAlso i.Text = manager.Tools(moduleId).SharedProps.Caption))
    End Sub

    ''' <summary>
    ''' Vacancies opened and a vacancy clicked: its Notes and Attachments tools, each shown, enabled and under the mouse on
    ''' the ribbon's shown page; then Close on the Modules tab: the ribbon's tab and the desktop's shown page.
    ''' </summary>
    Private Sub ListRibbonThenClose()
        ClickList("Recruitment", "GarraRia.frmGrid.PNLVACANT.QuaneLia.frmVacancy")
        ClickRow(Member(desktop, "modulesGrid"), "CODE_ID", "VAC001")
        Dim page As TabPage = CType(Member(Member(desktop, "MainToolbarManager"), "mTabs"), TabControl).SelectedTab
        For Each key As String In {"modulesNotesShow", "modulesNotesEdit", "modulesAttach"}
            Dim item As ToolStripItem = ToolButton("Modules", key)
            Result(key, item IsNot Nothing AndAlso item.Visible AndAlso item.Enabled AndAlso page.Contains(item.Owner) AndAlso
                   item.Owner.GetItemAt(item.Bounds.X + item.Width \ 2, item.Bounds.Y + item.Height \ 2) Is item)
        Next
        ClickTool("Modules", "modulesClose")
        Result("ribbon", Member(desktop, "MainToolbarManager").Ribbon.SelectedTab.Key)
        Dim pages As TabControl = Member(desktop, "mainTabControl")
        Result("shown", String.Join(",", pages.TabPages.Cast(Of TabPage).Where(Function(p) p.Visible).Select(Function(p) p.Tag.Key)))
    End Sub

    ''' <summary>
    ''' Attachments clicked on a vacancy, a candidate not appointed, a visitor's accident and E100's accident, each row
    ''' clicked in its list: the screen that each opens, where Add takes a file from its file dialog and Close is
    ''' clicked; then the row's caption, the document's owner and what the screen lists as it opens again. The job stops on an error as a screen closes.
    ''' </summary>
    Private Sub ListAttachments()
        Dim seqId As String = NewAccident("Una Reed")
        EmployeeAccident().Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Dim file As String = IO.Path.GetTempFileName()
        Dim grid As Infragistics.Win.UltraWinGrid.UltraGrid = Member(desktop, "modulesGrid")
        Dim rows As String(,) = {{"Recruitment", "GarraRia.frmGrid.PNLVACANT.QuaneLia.frmVacancy", "CODE_ID", "VAC001"},
                                 {"Recruitment", "GarraRia.frmGrid.PNLCAND.QuaneLia.frmCandidate", "CAN_SURNAME", "Walker"},
                                 {"Accident Recording", "GarraRia.frmGrid.PNLEMPACD.JSAccidentRecording.frmAccidentRecord", "ACC_NAME", "Una Reed"},
                                 {"Accident Recording", "GarraRia.frmGrid.PNLEMPACD.JSAccidentRecording.frmAccidentRecord", "EMP_ID", "E100"}}
        For n As Integer = 0 To 3
            ClickList(rows(n, 0), rows(n, 1))
            ClickRow(grid, rows(n, 2), rows(n, 3))
            Result(rows(n, 3), AttachFile(file))
            Result(rows(n, 3) & ".caption", ToolButton("Modules", "modulesAttach").Text)
            Result(rows(n, 3) & ".owner", Sql("SELECT EMP_ID FROM PNLEMPDOC ORDER BY SEQ_ID DESC"))
            OnDialog(Sub() ClickTool("Modules", "modulesAttach"), Sub(screen) Result(rows(n, 3) & ".listed", Member(screen, "grdMain").Rows.Count))
        Next
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPACD WHERE SEQ_ID = '" & seqId & "' OR EMP_ID = 'E100'", "")
        HRDataFunctions.gfncExecute("DELETE FROM PNLEMPDOC WHERE DOCUMENT_NAME = ?", "", file)
        IO.File.Delete(file)
    End Sub

    ''' <summary>Attachments clicked on the row selected: Add and Close clicked with the mouse, the file opened in the dialog. What was shown.</summary>
    Private Function AttachFile(ByVal file As String) As String
        Return OnDialog(Sub() ClickTool("Modules", "modulesAttach"), Sub(screen)
            OnDialog(Sub() ClickOn(Member(screen, "cmdAdd")), ChooseFile(file, "Open"))
            ClickOn(Member(screen, "cmdClose"))
        End Sub)
    End Function

    ''' <summary>A file dialog answered as the user answers it: the file's path typed into its name box, then its button (Open, Save) clicked.</summary>
    Private Function ChooseFile(ByVal file As String, ByVal button As String) As Action(Of Form)
        Return Sub(dialog)
                   TypeInto(All(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown), file)
                   ClickOn(All(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button))
               End Sub
    End Function

End Module
