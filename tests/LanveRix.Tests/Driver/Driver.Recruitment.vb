Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>The Recruitment module's jobs (issue 20), its screens opened as the desktop opens them.</summary>
Partial Module Driver

    ''' <summary>The desktop's modules, Recruitment among them, as the shell loads them; its form launcher.</summary>
    Private Function Recruitment() As LanveRix.FormLauncher
        Dim list As Dictionary(Of String, IDrarovikModule) = DrarovikModule.LoadModules("1")
        SetMember(Member(desktop, "DrarovikEnv"), "mModuleList", list)
        SetMember(desktop, "moduleList", list)
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Application.DoEvents()
        Return Member(Member(desktop, "DrarovikEnv"), "Forms")
    End Function

    Private ReadOnly Property Docked As Control
        Get
            Return Member(desktop, "ribbonScreenFactory")("Modules").FormContainer
        End Get
    End Property

    ''' <summary>Pumps the desktop's messages until done answers True (or ten seconds pass).</summary>
    Private Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do While Not done() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A Recruitment form docked by the launcher as a grid opens it (mode, key), its record loaded.</summary>
    Private Function OpenDocked(ByVal form As String, ByVal mode As String, Optional ByVal key As String = "") As frmDrarovikMaint
        Recruitment().LaunchDotNetForm("QuaneLia", form, Docked, AddressOf desktop.MaintenanceFormClosedCallBack, mode, key, "")
        Dim frm As frmDrarovikMaint = Docked.Controls(0)
        WaitFor(Function() mode = "I" OrElse FindControl(frm, "txtCODE_ID").Text <> String.Empty)
        Return frm
    End Function

    Private Function Sql(ByVal query As String) As String
        Return HRDataFunctions.gfncGetDataItemFromSQL(query, "", "")
    End Function

    ''' <summary>The Modules tab shows the Recruitment tree and the desktop stays responsive.</summary>
    Private Sub RecruitmentTree()
        Recruitment()
        Dim bar As UltraExplorerBar = Member(desktop, "modulesExplorerBar")
        Dim list As Dictionary(Of String, IDrarovikModule) = Member(desktop, "moduleList")
        bar.Groups.Clear()
        Run(desktop, "PopulateExplorerBar", list("SYSTEM").BBL, bar)
        Run(desktop, "PopulateExplorerBar", list("Recruitment").BBL, bar)
        Member(desktop, "mainTabControl").SelectedTab = Member(desktop, "mainTabControl").Tabs("tabModules")
        Dim paints As Integer = 0
        AddHandler bar.Paint, Sub() paints += 1
        Dim until As Date = Now.AddSeconds(2)
        Do While Now < until
            Application.DoEvents()
        Loop
        Result("groups", bar.Groups.Count)
        Result("paints", paints)
    End Sub

    ''' <summary>A new vacancy saved from the docked vacancy screen; one without a code refused.</summary>
    Private Sub VacancyInsert()
        Dim frm As frmDrarovikMaint = OpenDocked("frmVacancy", "I")
        FindControl(frm, "txtCODE_ID").Text = "VAC900"
        FindControl(frm, "txtDESCRIPTION").Text = "Teacher of Art"
        frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)
        Result("description", Sql("SELECT DESCRIPTION FROM PNLVACANT WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'VAC900'"))
        Result("closed", frm.IsDisposed)

        frm = OpenDocked("frmVacancy", "I")
        FindControl(frm, "txtDESCRIPTION").Text = "No code"
        Result("refused", OnDialog(Sub() frm.Ribbon_ToolClick(DotNetFunctions.MaintenanceFormButtons.Save)))
        Result("stored", Sql("SELECT COUNT(*) FROM PNLVACANT WHERE DESCRIPTION = 'No code'"))
    End Sub

End Module
