Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports GarraRia

''' <summary>The HESA module's jobs, each run on its screens as opened by the desktop.</summary>
Partial Module Driver

    ''' <summary>System Definitions: the institution's UKPRN and the employee reference field saved.</summary>
    Private Sub SystemDefinitions()
        Result("shown", Open("frmRegistry", Sub(frm)
                                                 frm.Controls.Find("txtUKPRN", True)(0).Text = "10007777"
                                                 frm.Controls.Find("cboRES_FIELD", True)(0).Text = "EMP_ID"
                                                 Handler(frm, "cmdOK_Click")
                                             End Sub))
        Result("ukprn", HRDataFunctions.gGetParameter("", "PNL", "UKPRN"))
        Result("resField", HRDataFunctions.gGetParameter("", "PNL", "RES_FIELD"))
    End Sub

    ''' <summary>Test Web Service: the query engine is reached and lists templates.</summary>
    Private Sub TestWebService()
        Open("frmTestWebService", Sub(frm)
                                      Handler(frm, "cmdTest_Click")
                                      Result("status", Member(frm, "objStatusLabel").Text)
                                  End Sub)
    End Sub

    ''' <summary>Browser View: a template looked up, its rows shown, then refreshed.</summary>
    Private Sub BrowserView()
        Dim frm As Object = Activator.CreateInstance(Modules.DrarovikModule.GetModuleByNameSpace(Member(Member(desktop, "DrarovikEnv"), "ModuleList"), "IXVITRA").GetAssembly().GetType("IXVITRA.frmBrowserView"))
        GlobalEnvironment.mobjParentWindow = desktop
        frm.GetArguments()
        OnDialog(Sub() Handler(frm, "cmdTemplateLookup_Click"), Sub(lookup)
                                                                     Dim list As ListBox = lookup.Controls.OfType(Of ListBox).First()
                                                                     list.SelectedIndex = list.FindStringExact("Staff names")
                                                                     lookup.DialogResult = DialogResult.OK
                                                                 End Sub)
        Result("template", Member(frm, "txtQUERY_ID").Text)
        Result("rows", Member(frm, "gexMain").RowCount)
        Data("update PNLEMPMST set SURNAME = 'Refreshed' where EMP_ID = 'E101'")
        Handler(frm, "cmdRefresh_Click")
        Member(frm, "gexMain").Row = 1
        Result("refreshed", Member(frm, "gexMain").GetValue("SURNAME") & "," & Member(frm, "gexMain").RowCount)
        frm.Dispose()
    End Sub

End Module
