' Opens application forms either from .NET assemblies through reflection or from COM components
' through late-bound calls, choosing for each library and form name whether to dock the form into
' a host control or show it modally. The .NET path loads the core assembly by name or asks the
' module list for a module's assembly, creates the form, then tests special cases in a fixed
' order. The COM path builds an XML argument string and passes it, with the stored environment
' object, to a FormLauncher object in a DLL chosen by form name. The locking overloads wrap that
' launch between gsubLocking and gsubUnLock and skip it when the lock is refused.
Imports GarraRia
Imports System.Text

Public Class FormLauncher

    ''' <summary>
    ''' Never read here except to pass unchanged to the COM launcher's gsubLaunchDLLForm and
    ''' fncGetForm.
    ''' </summary>
    Private environment As Object
    ''' <summary>
    ''' Its ModuleList resolves every library other than the core one to a loaded module and its
    ''' assembly.
    ''' </summary>
    Private drarovikEnv As DrarovikEnvironment

    Public Sub New(ByVal drarovikEnv As DrarovikEnvironment, ByVal environment As Object)
        Me.drarovikEnv = drarovikEnv
        Me.environment = environment
    End Sub

    Public Sub LaunchDotNetForm(ByVal library As String, ByVal formName As String, ByVal dock As Control, ByVal gridCB As Global.GarraRia.frmDrarovikMaint.gsubGridRefreshCallBack, Optional ByVal mode As String = "", Optional ByVal sequenceId As String = "", Optional ByVal entity As String = "")

        Dim myAssembly As Reflection.Assembly = Nothing
        Dim dockedPanel As Boolean = False
        Dim strFailedModule As String = ""

        If library = "GarraRia" Then
            myAssembly = Reflection.Assembly.Load(library)
        Else
            ' Core-library forms start undocked; a module's forms start docked when the module
            ' reports HasDockedForms.
            Dim myModule As GarraRia.Modules.IDrarovikModule = GarraRia.Modules.DrarovikModule.GetModuleByNameSpace(drarovikEnv.ModuleList, library)
            dockedPanel = myModule.HasDockedForms
            myAssembly = myModule.GetAssembly
        End If

        ' A name such as "frmX$PAY" becomes form "frmX" with failed module "PAY"; segments after
        ' the second are ignored.
        If formName.Contains("$") Then
            strFailedModule = formName.Split("$"c)(1)
            formName = formName.Split("$"c)(0)
        End If

        ' The type is looked up as library namespace plus form name, so the form class must sit in
        ' a namespace equal to the library name.
        Dim frmDotNet As Object = myAssembly.CreateInstance(library & "." & formName)
        frmDotNet.Visible = False
        GarraRia.HRScreenFunctions.gsubSetFormIcon(frmDotNet)

        ' With no arguments at all, the attachments form defaults to mode "A" and entity
        ' "COMPANY", so it later gets GetArguments("A", "", "COMPANY").
        If library = "GarraRia" And formName = "frmAttachments" And mode = "" And sequenceId = "" And entity = "" Then
            mode = "A"
            entity = "COMPANY"
        End If

        ' The parameters form is forced onto the modal path even when its module docks forms.
        If library = "QuaneLia" And formName = "frmParameters" Then dockedPanel = False
        ' Session Contracts' plain forms (frmPAYMIX, frmTest) have their own OK and open as dialogs.
        If library = "JSSessionContracts" AndAlso Not TypeOf frmDotNet Is GarraRia.frmDrarovikMaint Then dockedPanel = False

        ' This form is checked before the docked-panel path, so it is never cast to
        ' frmDrarovikMaint and gets no mode, key or grid callback.
        If library = "QuaneLia" And formName = "frmGetGotApplicants" Then
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        If dockedPanel Then
            ' Every form in a docked module must inherit frmDrarovikMaint, or DirectCast throws
            ' here.
            Dim myForm As GarraRia.frmDrarovikMaint = DirectCast(frmDotNet, GarraRia.frmDrarovikMaint)
            myForm.Mode = mode
            myForm.KeyValue = sequenceId
            myForm.GridCallBack = gridCB
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        ' This test comes after the docked-panel branch, so in a docking module this form is cast
        ' and handled there instead.
        If library = "JSWorkforceCensus" And formName = "frmCheckData" Then
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        If library = "JSFEWorkforce" And formName = "frmStaffChecks" Then
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        ' This form is docked and shown, as the two above.
        If library = "GarraRia" And formName = "frmDataImportCheck" Then
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        ' The GetArguments overload follows the arguments present: mode alone sends two, mode and
        ' entity three, and a failed module adds a fourth. An empty mode skips the call, and a
        ' failed module without an entity is dropped.
        If mode <> String.Empty Then
            If entity <> String.Empty Then
                If strFailedModule <> String.Empty Then
                    Call frmDotNet.GetArguments(mode, sequenceId, strFailedModule, entity)
                Else
                    Call frmDotNet.GetArguments(mode, sequenceId, entity)
                End If
            Else
                Call frmDotNet.GetArguments(mode, sequenceId)
            End If
        End If

        ' A form tagged "FORM_NOT_FOUND" at this point is not shown, nor one that its GetArguments
        ' has already shown as a dialog (closed, it has a DialogResult) or closed.
        If frmDotNet.tag <> "FORM_NOT_FOUND" AndAlso Not frmDotNet.IsDisposed AndAlso frmDotNet.DialogResult = DialogResult.None Then frmDotNet.ShowDialog()

    End Sub

    ''' <summary>
    ''' The two check forms are docked into dock and shown; any other form only receives the module
    ''' list and names, and nothing here shows it.
    ''' </summary>
    Public Sub LaunchDotNetFormWithMaintForm(ByVal library As String, ByVal formName As String, ByVal entity As String, ByVal strModule As String, ByVal maintForm As String, Optional ByVal dock As Control = Nothing)

        Dim myAssembly As Reflection.Assembly = Nothing

        If library = "GarraRia" Then
            myAssembly = Reflection.Assembly.Load(library)
        Else
            myAssembly = GarraRia.Modules.DrarovikModule.GetModuleByNameSpace(drarovikEnv.ModuleList, library).GetAssembly
        End If

        Dim frmDotNet As Object = myAssembly.CreateInstance(library & "." & formName)
        frmDotNet.Visible = False
        GarraRia.HRScreenFunctions.gsubSetFormIcon(frmDotNet)

        If formName = "frmCheckData" Or formName = "frmDataImportCheck" Then
            GarraRia.DotNetFunctions.gsubDockForm(frmDotNet, dock)
            frmDotNet.Show()
            frmDotNet.BringToFront()
            frmDotNet.Invalidate()
            Exit Sub
        End If

        frmDotNet.GetArguments(drarovikEnv.ModuleList, entity, strModule, maintForm)

    End Sub

    Public Sub LaunchDotNetGenericForm(ByVal entityName As String, ByVal moduleName As String, ByVal maintFormName As String)

        ' The generic form always comes from the core assembly; its arguments are set before
        ' ShowDialog, which blocks until it closes.
        Dim genericForm As Object = Reflection.Assembly.Load("GarraRia").CreateInstance("GarraRia.frmGeneric")
        GarraRia.HRScreenFunctions.gsubSetFormIcon(genericForm)
        genericForm.GetArguments(drarovikEnv.ModuleList, entityName, moduleName, maintFormName)
        genericForm.Visible = False
        genericForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' With args {"E","123"} the XML holds FORM_NAME, ARG_1 E, ARG_2 123 and NO_ARGS 2; with
    ''' Nothing it holds NO_ARGS 0. Values are inserted as plain text.
    ''' </summary>
    Public Sub LaunchVB6Form(ByVal formName As String, Optional ByVal args As String() = Nothing)

        Dim intArgCount As Integer = 0
        Dim xml As New System.Text.StringBuilder()
        Dim vb6 As Object
        Dim xmlArguments As String
        Dim intI As Integer

        formName = fncAlternateFormName(formName)
        ' The ProgID is the DLL name chosen from the mapped form name, followed by
        ' ".FormLauncher".
        vb6 = CreateObject(fncDLLName(formName) & ".FormLauncher")

        With xml
            .AppendLine("<Arguments>")
            .AppendLine("<FORM_NAME>" & formName & "</FORM_NAME>")
            If Not args Is Nothing Then
                For intI = 0 To args.Length - 1
                    xml.AppendLine("<ARG_" & intI + 1 & ">" & args(intI) & "</ARG_" & intI + 1 & ">")
                Next
                intArgCount = args.Length
            End If
            .AppendLine("<NO_ARGS>" & intArgCount & "</NO_ARGS>")
            .AppendLine("</Arguments>")
        End With

        xmlArguments = xml.ToString

        vb6.gsubLaunchDLLForm(xmlArguments, environment)

        ' The launcher is released only after gsubLaunchDLLForm returns.
        If System.Runtime.InteropServices.Marshal.IsComObject(vb6) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(vb6)

        ' After these forms return, data access and modulus are initialised again. Contains is
        ' case-sensitive, so the name must match these upper-case entries exactly; repeated
        ' entries do not change the test.
        Dim ModulusNotRequired As New Generic.List(Of String)
        With ModulusNotRequired
            .Add("FRMMADM110")
            .Add("FRMMADM007")
            .Add("FRMMADM101")
            .Add("FRMMADM102")
            .Add("FRMMADM103")
            .Add("FRMMADM118")
            .Add("FRMMADM101")
            .Add("FRMMADM102")
            .Add("FRMMADM103")
        End With

        If ModulusNotRequired.Contains(formName) Then
            With GarraRia.GlobalEnvironment.mobjEnvironment
                .HREnvironment.InitialiseDataAccess()
                .HREnvironment.InitialiseModulus()
            End With
        End If

    End Sub

    ''' <summary>
    ''' args(0) is the lock action and args(1) the key, so args needs at least two elements. The
    ''' unlock on entity runs only after the form returns, and a refused lock opens nothing.
    ''' </summary>
    Public Sub LaunchVB6GridMaintenanceForm(ByVal formName As String, ByVal entity As String, ByVal args As String())
        Dim blnCantLock As Boolean = False
        gsubLocking(args(0), entity, args(1), blnCantLock)
        If Not blnCantLock Then
            LaunchVB6Form(formName, args)
            gsubUnLock(entity)
        End If
    End Sub

    ''' <summary>
    ''' The action defaults to "A" without args, and the lock is keyed on the mapped form name and
    ''' the company.
    ''' </summary>
    Public Sub LaunchVB6Form(ByVal formName As String, ByVal companyId As String, Optional ByVal args As String() = Nothing)
        Dim blnCantLock As Boolean = False
        Dim action As String = "A"
        If Not args Is Nothing Then action = args(0)

        formName = fncAlternateFormName(formName)

        gsubLocking(action, formName, companyId, blnCantLock)
        If Not blnCantLock Then
            LaunchVB6Form(formName, args)
            gsubUnLock(formName)
        End If
    End Sub

    ''' <summary>
    ''' args(0) is read before any test, so args must be supplied with at least one element despite
    ''' being Optional.
    ''' </summary>
    Public Sub LaunchVB6Form(ByVal formName As String, ByVal entity As String, ByVal employeeId As String, Optional ByVal args As String() = Nothing)

        Dim blnCantLock As Boolean = False
        gsubLocking(args(0), entity, employeeId, blnCantLock)

        formName = fncAlternateFormName(formName)
        If Not blnCantLock Then
            LaunchVB6Form(formName, args)
            gsubUnLock(entity)
        End If

    End Sub

    ''' <summary>
    ''' Returns the args variable after the form's GetArguments, so a change made through a
    ''' by-reference parameter reaches the caller; otherwise the input XML comes back.
    ''' </summary>
    Public Function LaunchVB6FormDirect(ByVal formName As String, ByVal xmlArgs As String) As String

        Dim args As String = xmlArgs

        formName = fncAlternateFormName(formName)

        Dim vb6 As Object = CreateObject(fncDLLName(formName) & ".FormLauncher")
        Dim vb6Form As Object = vb6.fncGetForm(formName, environment)
        vb6Form.GetArguments(args)
        If System.Runtime.InteropServices.Marshal.IsComObject(vb6) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(vb6)

        Return args

    End Function

    ''' <summary>
    ''' "_REDIRECT" is nine characters, so "frmMPAY037_Redirect" becomes "frmMPAY037" in any case
    ''' and skips the substitution below. Otherwise a trimmed "FRMMPAY037" becomes "frmMPAY005" when
    ''' the PAY parameter EXWFFORM is "X"; other names come back untouched and untrimmed.
    ''' </summary>
    Private Function fncAlternateFormName(ByVal strFormName As String) As String

        If strFormName.ToUpper.EndsWith("_REDIRECT") Then
            strFormName = strFormName.Substring(0, strFormName.Length - 9)
            Return strFormName
        End If

        Select Case UCase(Trim(strFormName))
            Case "FRMMPAY037"
                If gGetParameter("", "PAY", "EXWFFORM", "", "") = "X" Then
                    Return "frmMPAY005"
                End If
        End Select

        Return strFormName

    End Function

End Class
