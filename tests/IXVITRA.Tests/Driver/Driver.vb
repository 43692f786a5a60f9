Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms
Imports GarraRia
Imports GarraRia.Modules

''' <summary>
''' Opens the desktop as SelvoZa does after login, without the login and its licence check (the
''' seeded administrator ADMIN of company SELV), with the query engine web service at the address
''' given after the job name (as the login sets it from WebRef). Runs one job of the HESA module
''' named on the command line, opening its screens through the desktop's FormLauncher, and writes
''' what came of it as name=value lines. The modules are allowed by the driver's own call.
''' </summary>
Partial Module Driver

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private desktop As LanveRix.frmMain
    Private answering As Integer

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

            GlobalEnvironment.mobjWSCredentials = New AgressoWebService.WSCredentials With {.Username = "HESA", .Client = "SELV"}
            GlobalEnvironment.mobjWebService = New AgressoWebService.QueryEngineService200606DotNet With {.Url = args(1)}
            GlobalEnvironment.mobjWebService.GetTemplateList(String.Empty, String.Empty, GlobalEnvironment.mobjWSCredentials)
            GlobalEnvironment.mbolWebServiceLoggedIn = True

            desktop = New LanveRix.frmMain
            desktop.Show()
            Dim list As Dictionary(Of String, IDrarovikModule) = DrarovikModule.LoadModules("1")
            SetMember(Member(desktop, "DrarovikEnv"), "mModuleList", list)
            SetMember(desktop, "moduleList", list)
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

    Private Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim field As FieldInfo = target.GetType().GetField(name, Any)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType().GetProperty(name, Any).GetValue(target, Nothing)
    End Function

    Private Sub SetMember(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, Any).SetValue(target, value)
    End Sub

    ''' <summary>Runs a handler of a form the way its button or box would.</summary>
    Private Sub Handler(ByVal target As Object, ByVal name As String)
        target.GetType().GetMethod(name, Any).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Runs open; the first modal window it shows is handed to action and closed. Returns its name (or caption).</summary>
    Private Function OnDialog(ByVal open As Action, Optional ByVal action As Action(Of Form) = Nothing) As String
        Dim shown As String = Nothing
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If frm.Modal AndAlso Not before.Contains(frm) Then
                                           timer.Stop()
                                           shown = If(frm.Name = String.Empty, frm.Text, frm.Name)
                                           If action IsNot Nothing Then action(frm)
                                           If Not frm.IsDisposed Then frm.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        open()
        timer.Stop()
        Return shown
    End Function

    ''' <summary>Runs open, answering OK to each message box it shows; returns their texts.</summary>
    Private Function Answer(ByVal open As Action) As String
        Dim messages As New List(Of String)
        answering += 1
        Dim depth As Integer = answering
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If answering <> depth Then Return
                                   For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       Dim ok As Button = box.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                                       If box.Modal AndAlso Not before.Contains(box) AndAlso ok IsNot Nothing AndAlso box.GetType().Name.Contains("MessageBox") Then
                                           Dim text As FieldInfo = box.GetType().GetField("msgbox_text", Any)
                                           messages.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))).Trim())
                                           ok.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        open()
        timer.Stop()
        answering -= 1
        Return String.Join("|", messages)
    End Function

    ''' <summary>Runs a private method of a form, as its own handlers do.</summary>
    Private Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethods(Any).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length).Invoke(target, args)
    End Function

    ''' <summary>Opens a HESA screen as the desktop does (FormLauncher); work runs on it while it is shown. Returns how many times it was shown.</summary>
    Private Function Open(ByVal formName As String, ByVal work As Action(Of Object), Optional ByVal mode As String = "", Optional ByVal code As String = "", Optional ByVal launch As Action = Nothing) As Integer
        Dim forms As LanveRix.FormLauncher = Member(Member(desktop, "DrarovikEnv"), "Forms")
        If launch Is Nothing Then launch = Sub() forms.LaunchDotNetForm("IXVITRA", formName, Nothing, Nothing, mode, code)
        Dim times As Integer = 0
        Dim again As Action(Of Form) = Nothing
        again = Sub(frm)
                    times += 1
                    If times = 1 Then
                        ' Activated, as the window system raises it when the dialog takes the focus (Xvfb has no window manager to do so).
                        Run(frm, "OnActivated", EventArgs.Empty)
                        work(frm)
                    End If
                End Sub
        Dim timer As New Timer With {.Interval = 300}
        Dim seen As New List(Of Form)
        AddHandler timer.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If frm.Modal AndAlso frm.Name = formName AndAlso Not seen.Contains(frm) Then
                                           seen.Add(frm)
                                           timer.Stop()
                                           again(frm)
                                           If Not frm.IsDisposed Then Answer(Sub() frm.Close())
                                           seen.Remove(frm)
                                           timer.Start()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Answer(launch)
        timer.Stop()
        Return times
    End Function

    Private Function Data(ByVal sql As String) As String
        Return HRDataFunctions.gfncGetDataItemFromSQL(sql, "", "")
    End Function

End Module
