Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Drawing.Graphics

Public Module DotNetFunctions

    ''' <summary>
    ''' Help references are appended straight after these URLs, so each must end with a slash.
    ''' </summary>
    Private Const JANEHR_WEBSITE As String = "http://help-one.example/"
    Private Const PS_WEBSITE As String = "http://help-two.example/"

    ''' <summary>
    ''' Times from the first call, or from the last call made with resetTimer; the Static start
    ''' survives between calls, so the first call prints zero.
    ''' </summary>
    Public Sub Profile(ByVal log As String, Optional ByVal resetTimer As Boolean = False)
        Static start As Long = -1
        If resetTimer Or start = -1 Then start = Now.Ticks
        Dim endTime As Long = Now.Ticks
        Dim duration As Long
        Try
            duration = endTime - start
        Catch ex As OverflowException
            Exit Sub
        End Try
        ' Now.Ticks counts 100-nanosecond intervals, so 10,000,000 ticks is one second; 25,000,000
        ' ticks prints 2.5s.
        Dim seconds As Double = (duration / 10000000.0)
        Console.WriteLine(log & ": " & seconds.ToString & "s (" & duration.ToString & "ns) seconds")
    End Sub

    'gfncGetApplicationCaption - gets the application caption

    Public Function gfncGetApplicationCaption() As String

        '**********************************************

        gfncGetApplicationCaption = mobjEnvironment.HREnvironment.Config("caption")

    End Function

    '********************************************************************************
    '*  Function Name : gfncGetHelpFileRef
    '* 
    '*     Called By : gfncHelpFile
    '*     Calls     : Nothing
    '*     Called    : Nothing
    '* 
    '*
    '* Description : Returns a prepared help reference.
    '*
    '*                     
    '*****************************************************************************
    Public Function gfncGetHelpFileRef(ByVal strItemKey As String) As String

        Dim strAnswer As String
        Dim strItemArray() As String

        ' The key needs at least one dot, or reading index 1 throws. "A.Page" gives "Page",
        ' "A.Page.htm" gives "Page.htm", and any parts after the third are dropped.
        strItemArray = strItemKey.Split(".")

        Select Case strItemArray.Length
            Case 2
                strAnswer = strItemArray(1)
            Case Else
                strAnswer = strItemArray(1) & "." & strItemArray(2)
        End Select

        gfncGetHelpFileRef = strAnswer

    End Function

    '********************************************************************************
    '*  procedure Name : gsubDisplayHelp
    '* 
    '*     Called By : gsubDisplayHelp
    '*     Calls     : Nothing
    '*     Called    : Nothing
    '* 
    '*
    '* Description : Displays a help file. 
    '*
    '*                     
    '*****************************************************************************
    Public Sub gsubDisplayHelp(ByVal strHelpFileRef As String)

        Dim strHelpPath As String
        Dim strHelpParamKey As String

        Const strPARAM_AREA = "UK"
        Const strPARAM_MODULE = "ADM"
        Const strPARAM_KEY = "HELP_LOC"

        strHelpParamKey = ""

        ' An empty result means no local help folder is configured, and the web fallback below is
        ' used.
        strHelpPath = gGetParameter(strPARAM_AREA, strPARAM_MODULE, strPARAM_KEY, strHelpParamKey, "")

        If strHelpPath <> String.Empty Then ' There is a setting for the help location
            strHelpPath = Path.Combine(strHelpPath, strHelpFileRef)
            ' A configured folder that lacks this file also falls back to the web site rather than
            ' failing.
            If Not File.Exists(strHelpPath) Then
                strHelpPath = String.Empty
            End If
        End If

        If strHelpPath = String.Empty Then
            Dim processName As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            ' The site is chosen by a case-sensitive match on the folder of the running assembly,
            ' not on the process name.
            If processName.Contains("Drarovik") Then
                strHelpPath = JANEHR_WEBSITE + strHelpFileRef
            Else
                strHelpPath = PS_WEBSITE + strHelpFileRef
            End If
        End If

        ' Process.Start hands a file path or URL to the shell's default handler; a failure only
        ' shows a message and is not raised.
        Try
            System.Diagnostics.Process.Start(strHelpPath)
        Catch ex As Exception
            MsgBox("'" & strHelpPath & "' could not be loaded.", MsgBoxStyle.Exclamation, "Help")
        End Try

    End Sub

    '********************************************************************************
    '* Function : gfncGetConfigPath
    '* 
    '*     Called By : 
    '*     Calls     :
    '*     Called    : 
    '*
    '* Description : This will determine which app data folder
    '*               to use in this particular runtime environment.
    '*               As agresso was upgraded from .Net to .Net
    '*               the the separate folder fo testing purposes
    '*               the calls have to be made dynamically. 
    '*                     
    '*****************************************************************************
    Public Function gfncGetConfigPath(Optional ByVal configFile As String = "SelvoZa.exe.config") As String
        '-----------------------------------------------------------------------
        Dim userAppDataPath As String
        Dim commonAppDataPath As String
        Dim appSystemPath As String

        userAppDataPath = gfncGetUserAppDataPath()
        commonAppDataPath = gfncGetCommonAppDataPath()
        appSystemPath = gfncGetAppSystemPath()

        ' Precedence is per-user, then all-users, then the System folder; the folder is returned,
        ' not the file, and an empty string means no copy was found.
        If (File.Exists(Path.Combine(userAppDataPath, configFile))) Then
            Return userAppDataPath
        ElseIf (File.Exists(Path.Combine(commonAppDataPath, configFile))) Then
            Return commonAppDataPath
        ElseIf (File.Exists(Path.Combine(appSystemPath, configFile))) Then
            Return appSystemPath
        Else
            Return String.Empty
        End If

    End Function

    '********************************************************************************
    '* Function : gfncGetUserAppDataPath
    '* 
    '*     Called By : gfncGetConfigPath
    '*     Calls     :
    '*     Called    : 
    '*
    '* Description : This will determine which app data folder
    '*               to use in this particular runtime environment.
    '*               As agresso was upgraded from VB"6" to .Net
    '*               the the separate folder for testing purposes
    '*               the calls have to be made dynamically. 
    '*                     
    '* Notes: This has to be done as a part of the production environment 
    '*        setup as a seperate 'Agresso_User_App_Data' folder will be 
    '*        created by default under .Net. 
    '*****************************************************************************
    Public Function gfncGetUserAppDataPath() As String

        Dim userAppDataPath As String

        userAppDataPath = Application.UserAppDataPath
        ' Application.UserAppDataPath ends in a product-version folder; cutting the last segment
        ' gives a folder that stays the same across versions.
        userAppDataPath = userAppDataPath.Substring(0, userAppDataPath.LastIndexOf(Path.DirectorySeparatorChar))

        Return userAppDataPath

    End Function

    '********************************************************************************
    '* Function : gfncGetCommonAppDataPath
    '* 
    '*     Called By : gfncGetConfigPath
    '*     Calls     :
    '*     Called    : 
    '*
    '* Description : This will determine which app data folder
    '*               to use in this particular runtime environment.
    '*               As agresso was upgraded from VB"6" to .Net
    '*               the the separate folder for testing purposes
    '*               the calls have to be made dynamically. 
    '*                     
    '* Notes: This has to be done as a part of the production environment 
    '*        setup as a seperate 'Agresso_User_App_Data' folder will be 
    '*        created by default under .Net. 
    '*****************************************************************************
    Public Function gfncGetCommonAppDataPath() As String

        Dim commonAppDataPath As String

        commonAppDataPath = Application.CommonAppDataPath
        ' Same trim as for the user path: the trailing version folder is dropped.
        commonAppDataPath = commonAppDataPath.Substring(0, commonAppDataPath.LastIndexOf(Path.DirectorySeparatorChar))

        Return commonAppDataPath

    End Function

    ''' <summary>
    ''' The executable is expected one folder below the application root, so "&lt;root&gt;\&lt;exe
    ''' folder&gt;" gives "&lt;root&gt;".
    ''' </summary>
    Public Function gfncGetAppRootPath() As String
        Return Directory.GetParent(Application.StartupPath).FullName
    End Function

    Public Function gfncGetAppSystemPath() As String
        ' The trailing backslash is kept so callers can append file names directly.
        Return Path.Combine(gfncGetAppRootPath, "System\")
    End Function

    Public Function gfncGetAppSystemResourcesPath() As String
        Return Path.Combine(gfncGetAppRootPath, "System", "Resources") & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Retrieves a fully qualified path for a resource file (e.g. rpt file)
    ''' </summary>
    ''' <param name="strResourceName">it will look for file with this name</param>
    ''' <param name="strModule">If a module is specified it will look in the res folder for that module</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function gfncGetResource(ByVal strResourceName As String, Optional ByVal strModule As String = "") As String
        ' Without a module, the shared path is returned whether or not the file exists.
        If strModule = String.Empty Then
            Return Path.Combine(gfncGetAppSystemResourcesPath(), strResourceName)
        End If

        ' A file in the module's own Resources folder takes priority over the shared one.
        Dim strPath As String = Path.Combine(gfncGetAppRootPath(), strModule + "\Resources\" + strResourceName)
        If (File.Exists(strPath)) Then
            Return strPath
        End If

        ' The shared fallback is not checked for existence either.
        Return Path.Combine(gfncGetAppSystemResourcesPath(), strResourceName)
    End Function

    Public Sub gsubUpdateQLSEKOptions(ByVal strModuleName As String, ByVal bolEnabled As Boolean)

        Dim strValue As String

        If bolEnabled Then
            strValue = "Yes"
        Else
            strValue = "No"
        End If
        ' Names match case-insensitively; an unknown name changes nothing and raises no error.
        Select Case strModuleName.ToUpper()
            Case "PAYROLL"
                gSetParameter(String.Empty, "PAY", "PAYROLCALC", strValue)
                gSetParameter(String.Empty, "ADM", "APPMODPAY", strValue)
            ' HESA and SIR share the ADM SIRHEFE flag. Enabling one sets PNL SIRHEFE to "HE" or
            ' "FE"; disabling leaves that value alone.
            Case "HESA"
                gSetParameter(String.Empty, "ADM", "SIRHEFE", strValue)
                If bolEnabled Then
                    gSetParameter(String.Empty, "PNL", "SIRHEFE", "HE")
                Else
                    'don't do anything - don't modify the parameter, keep the existing setting!
                End If
            Case "SIR"
                gSetParameter(String.Empty, "ADM", "SIRHEFE", strValue)
                If bolEnabled Then
                    gSetParameter(String.Empty, "PNL", "SIRHEFE", "FE")
                Else
                    'don't do anything - don't modify the parameter, keep the existing setting!
                End If
            Case "PERSONNEL"
                gSetParameter(String.Empty, "ADM", "APPMODPNL", strValue)
            ' Enabling sessions also turns payroll calculation on; disabling leaves PAYROLCALC as
            ' it was.
            Case "SESSCON"
                gSetParameter(String.Empty, "PAY", "USESESSCON", strValue)
                If bolEnabled Then
                    gSetParameter(String.Empty, "PAY", "PAYROLCALC", strValue)
                Else
                    'don't change the setting of PAYROLCALC!
                End If
            Case "WORKFLOW"
                gSetParameter(String.Empty, "ADM", "WORK_FLOW", strValue)
            Case "PDF MANAGEMENT"
                gSetParameter(String.Empty, "ADM", "PDF", strValue)
            Case "ACCIDENT RECORDING"
                gSetParameter(String.Empty, "ADM", "ACC_REC", strValue)
            Case "OCC_SICK"
                gSetParameter(String.Empty, "ADM", "OCC_SICK", strValue)
            Case "HESAONLY"
                gSetParameter(String.Empty, "ADM", "HESAONLY", strValue)
        End Select

    End Sub

    '********************************************************************************
    '* Function: gfncISVB6Form
    '* Called By, Calls, Called: gsubInitFormsManager, 	gsubLaunchFormIndirect
    '* Description: This function determines whether a form is a VB6 form
    '*
    '*****************************************************************************
    Public Function gfncISVB6Form(ByVal strFormName As String) As Boolean

        ' The whole name must be "FRM", four letters and three digits, in any case; "frmABCD123"
        ' matches, "frmABCD1234" does not.
        Dim rgxValidFormName As New Regex("^FRM[A-Z]{4}[0-9]{3}$", RegexOptions.IgnoreCase)

        Return rgxValidFormName.IsMatch(strFormName)

    End Function

    '********************************************************************************
    '* Function: gfncPixelsToTwips
    '* Description: Converts a pixel value of the given container into twips,
    '*              horizontally ("X") or vertically ("Y").
    '*
    '*****************************************************************************
    Public Function gfncPixelsToTwips(ByRef objContainer As Control, ByVal intValue As Integer, ByVal strDirection As String) As Integer

        ' Direction must be exactly "X" or "Y" in upper case; anything else throws
        ' NotSupportedException.
        Select Case strDirection
            Case "X"
                ' There are 1440 twips per inch; at 96 DPI, 100 pixels gives 100 * 1440 / 96 =
                ' 1500 twips.
                Using objGraphics As System.Drawing.Graphics = objContainer.CreateGraphics()
                    gfncPixelsToTwips = CInt(intValue * 1440 / objGraphics.DpiX)
                End Using
            Case "Y"
                Using objGraphics As System.Drawing.Graphics = objContainer.CreateGraphics()
                    gfncPixelsToTwips = CInt(intValue * 1440 / objGraphics.DpiY)
                End Using
            Case Else
                Throw New NotSupportedException()
        End Select

    End Function

    '********************************************************************************
    '*  Function Name : gsubLaunchFormIndirect
    '* 
    '*     Called By : various locations throughout the code
    '*     Calls     : Nothing
    '* 
    '*
    '* Description : Queues a form launch command on the given form load queue,
    '* to be launched later.
    '*
    '*                     
    '*****************************************************************************

    Public Sub gsubLaunchFormIndirect(ByVal strFullFormName As String _
                                    , ByRef objParentWindow As Object _
                                    , ByRef objEnvironment As Object _
                                    , ByRef objQES As Object _
                                    , ByRef objWSCredentials As Object _
                                    , ByRef objInputForTemplateResult As Object _
                                    , ByRef objToolbar As Object _
                                    , ByRef arrFormLoad As Queue _
                                    , Optional ByVal arrArgs() As Object = Nothing _
                                    , Optional ByRef fncFinalise As FormLauncher_Finalise = Nothing)

        ' Nothing is launched here; the captured arguments wait in the queue until a consumer
        ' dequeues them.
        Dim objCommand As New FormLauncher

        objCommand.strFullFormName = strFullFormName
        objCommand.objParentWindow = objParentWindow
        objCommand.objEnvironment = objEnvironment
        objCommand.objQES = objQES
        objCommand.objWSCredentials = objWSCredentials
        objCommand.objInputForTemplateResult = objInputForTemplateResult
        objCommand.objToolbar = objToolbar
        objCommand.arrArgs = arrArgs
        objCommand.fncFinalise = fncFinalise

        ' The queue itself is the lock object, so code that dequeues must lock the same instance.
        SyncLock arrFormLoad
            arrFormLoad.Enqueue(objCommand)
        End SyncLock

    End Sub

    '********************************************************************************
    '*  Function Name : gsubLaunchForm
    '* 
    '*     Called By : 
    '*     Calls     : 
    '*     Called    :
    '* 
    '*
    '* Description : (C) Launches a form. In the case of a vb6 form, all the correct procedures are
    '* called. In the case of a .net form, it is just internally created, added to the mdi form.
    '*                     
    '*****************************************************************************

    Public Sub gsubLaunchForm(ByVal dicModules As Dictionary(Of String, Modules.IDrarovikModule), ByVal strFullFormName As String, _
                         ByRef objParentWindow As Control, _
                         ByRef objEnvironment As Object, _
                         ByRef objQES As AgressoWebService.QueryEngineService200606DotNet, _
                         ByRef objWSCredentials As AgressoWebService.WSCredentials, _
                         ByRef objInputForTemplateResult As AgressoWebService.InputForTemplateResult, _
                         ByRef objToolbar As System.Windows.Forms.ToolStrip, _
                         ByRef arrFormLoad As Queue, _
                         Optional ByRef formArgs() As Object = Nothing, Optional ByVal locking As Boolean = False)


        ' The name is "namespace.form" followed by optional dot-separated arguments; at least two
        ' parts are needed, since part 1 is read below.
        Dim arrFormNameParts() As String = gfncEscapedSplit(strFullFormName, ".")
        If formArgs Is Nothing Then
            formArgs = {}
        End If

        ' Declared as an upper bound: (parts - 2) + formArgs.Length elements. "NS.frm.a.b" with
        ' formArgs {c} gives 3 elements: a, b, c.
        Dim arrArgs(arrFormNameParts.Length - 2 + formArgs.Length - 1) As Object

        ' Arguments embedded in the name come first, then formArgs in their own order.
        For i As Integer = 2 To arrFormNameParts.Length + formArgs.Length - 1
            If (i < arrFormNameParts.Length) Then
                arrArgs(i - 2) = arrFormNameParts(i)
            Else
                arrArgs(i - 2) = formArgs(i - arrFormNameParts.Length)
            End If
        Next

        ' VB6 forms to use the position of the window from last launched VB6 form
        If gfncISVB6Form(arrFormNameParts(1)) Then

            Dim strPosition As String
            Dim intCaption, intMax, intMin As Integer
            Dim intFirst, intSecond As Integer

            'IC015 Set Positions of forms correctly - there is a difference between the DotNetFunctions PointToScreen and the .Net PointToScreen
            If (Not objParentWindow Is Nothing) Then
                ' The parent's screen position and size are stored in twips. Top is shifted down
                ' by 25 pixels and height reduced by 25.
                intFirst = gfncPixelsToTwips(objParentWindow, 25 + (objParentWindow.PointToScreen(New System.Drawing.Point(0, 0)).Y), "Y") 'was 18
                intSecond = gfncPixelsToTwips(objParentWindow, objParentWindow.PointToScreen(New System.Drawing.Point(0, 0)).X, "X") 'was 8
                intMin = gfncPixelsToTwips(objParentWindow, (objParentWindow.Height - 25), "Y") 'was 18
                intMax = gfncPixelsToTwips(objParentWindow, objParentWindow.Width, "X")
                ' Stored per user as "left,top,width,height".
                strPosition = intSecond & "," & intFirst & "," & intMax & "," & intMin
                gSetParameter(HRGlobalVariables.USER_ID, "ADM", "GENSIZEPOS", strPosition)
            End If

            ' VB6 forms to use the position of the window from last launched VB6 form
            If locking Then
                Dim bolAlreadyOpen As Boolean = False
                ' When the form is already open, the sub returns here. No launch happens, and the
                ' unlock at the end is skipped.
                gsubLocking("A", arrFormNameParts(1), HRGlobalVariables.VARIATION_ID, bolAlreadyOpen)
                If bolAlreadyOpen Then
                    Exit Sub
                End If
            End If

            Select Case arrArgs.Length
                ' gsubLaunch takes at most nine arguments and pads the rest with "". With more
                ' than nine, no case matches and nothing is launched, though the unlock still
                ' runs.
                Case 0
                    gsubLaunch(arrFormNameParts(1), 0, "", "", "", "", "", "", "", "", "")
                Case 1
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), "", "", "", "", "", "", "", "")
                Case 2
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), "", "", "", "", "", "", "")
                Case 3
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), "", "", "", "", "", "")
                Case 4
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), "", "", "", "", "")
                Case 5
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), arrArgs(4), "", "", "", "")
                Case 6
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), arrArgs(4), arrArgs(5), "", "", "")
                Case 7
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), arrArgs(4), arrArgs(5), arrArgs(6), "", "")
                Case 8
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), arrArgs(4), arrArgs(5), arrArgs(6), arrArgs(7), "")
                Case 9
                    gsubLaunch(arrFormNameParts(1), arrArgs.Length, arrArgs(0), arrArgs(1), arrArgs(2), arrArgs(3), arrArgs(4), arrArgs(5), arrArgs(6), arrArgs(7), arrArgs(8))
            End Select
        Else
            'hacky fix to tie finance launches with the correct Account table
            If arrFormNameParts.Length = 5 AndAlso arrFormNameParts(4).ToUpper.StartsWith("FRM") Then
                ' Five parts ending in a FRM name: the args become dicModules plus the three name
                ' arguments. Only the first four entries are kept, so any formArgs beyond them are
                ' dropped.
                Dim arlNewArgs As ArrayList = New ArrayList(4)
                arlNewArgs.Add(dicModules)

                For i As Integer = 0 To arrArgs.Length - 1
                    arlNewArgs.Add(arrArgs(i))
                Next

                ReDim Preserve arrArgs(3)

                Array.Copy(arlNewArgs.ToArray, arrArgs, 4)
            End If

            ' Only "namespace.form" is passed on; the embedded arguments now travel in arrArgs.
            gsubLaunchNETForm(dicModules, arrFormNameParts(0) & "." & arrFormNameParts(1), objParentWindow, objEnvironment, objQES, objWSCredentials, objInputForTemplateResult, _
                              objToolbar, arrFormLoad, arrArgs)
        End If

        'Finally, unlock the form. (only if locking into database is turned on though!?)
        gsubUnLock(arrFormNameParts(1))

    End Sub

    '********************************************************************************
    '*  Function Name : gsubLaunchNETForm
    '* 
    '*     Called By : gsubLaunchForm
    '*     Calls     : modEnvironment.gsubLaunchForm of the form's assembly
    '* 
    '*
    '* Description : Launches a .NET form. This is the one who does all the work, whereas
    '*               gsubLaunchForm just handles which type of form (VB6 vs. .NET) and what
    '*               parameters need to be passed.
    '*                     
    '*****************************************************************************

    Public Sub gsubLaunchNETForm(ByVal dicModules As Dictionary(Of String, Modules.IDrarovikModule), ByVal strFullFormName As String, _
                           ByRef objParentWindow As Control, _
                           ByRef objEnvironment As Object, _
                           ByRef objQES As AgressoWebService.QueryEngineService200606DotNet, _
                           ByRef objWSCredentials As AgressoWebService.WSCredentials, _
                           ByRef objInputForTemplateResult As AgressoWebService.InputForTemplateResult, _
                           ByRef objToolbar As System.Windows.Forms.ToolStrip, _
                           ByRef arrFormLoad As Queue, _
                           Optional ByVal formArgs As Object() = Nothing)


        Dim arrFormNameParts() As String

        Dim objAssembly As System.Reflection.Assembly = Nothing

        Try
            arrFormNameParts = gfncEscapedSplit(strFullFormName, ".")

            ' A name such as ".frm" with an empty namespace is rejected; the message is shown by
            ' the handler below.
            If (arrFormNameParts(0) = String.Empty) Then
                Throw New Exception("Only .NET forms can be loaded from here.")
            End If

            ' try to find the form in this assembly

            Try
                ' The form's namespace must equal either this assembly's name or a namespace
                ' registered in dicModules.
                If arrFormNameParts(0) = Assembly.GetExecutingAssembly.GetName().Name Then
                    objAssembly = Assembly.GetExecutingAssembly()
                Else
                    objAssembly = Modules.DrarovikModule.GetModuleByNameSpace(dicModules, arrFormNameParts(0)).GetAssembly
                End If

            Catch e As Exception
                gsubError(arrFormNameParts(0) & " could not be found.", True)
                Exit Sub
            End Try

            'Now invoke the appropriate form. Use the given args.
            'A flaw in this code, is that if a VB6 form is migrated to .Net,
            ' it will unfortunately now need its parent passed to it.
            ' This doesn't matter for .Net forms.
            Dim launchFormMethod As MethodInfo = Nothing
            ' Each form assembly must expose a type "<namespace>.modEnvironment" with a public
            ' Shared gsubLaunchForm. It takes these nine arguments in this order.
            launchFormMethod = objAssembly.GetType(arrFormNameParts(0) & ".modEnvironment").GetMethod("gsubLaunchForm")
            Dim methodArgs() As Object = {strFullFormName, objParentWindow, objEnvironment,
                                        objQES, objWSCredentials, objInputForTemplateResult,
                                        objToolbar, arrFormLoad, formArgs}
            ' Nothing is passed as the target because the method is Shared. Errors thrown inside
            ' the form arrive wrapped and are caught below.
            launchFormMethod.Invoke(Nothing, methodArgs)

        Catch e As Exception
            ' After any failure, extra toolbar items are removed so the toolbar does not keep
            ' buttons for a form that never opened.
            MsgBox(e.ToString)
            If Not objToolbar Is Nothing Then
                gsubRemoveExtraToolStripItems(objToolbar)
            End If
        End Try

    End Sub

    '********************************************************************************
    '*  procedure Name : gsubDockForm
    '* 
    '*     Called By : 
    '*     Calls     : Nothing
    '*     Called    : Nothing
    '* 
    '*
    '* Description : Sets the passed form as dockable
    '*
    '*                     
    '*****************************************************************************
    Public Sub gsubDockForm(ByVal frmDockable As System.Windows.Forms.Form, ByVal ctlParent As Control)

        With frmDockable
            ' TopLevel must be cleared before Parent is set; Windows Forms rejects a top-level
            ' form as a child control.
            .TopLevel = False
            .Parent = ctlParent
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            .ControlBox = False
            .Dock = DockStyle.Fill
        End With


    End Sub

    ''' <summary>
    ''' Splits a string with respect to backslash escapes.
    ''' </summary>
    ''' <param name="strVal">The string to split.</param>
    ''' <param name="strSplitOn">The string to split on.</param>
    ''' <returns>An array of strings split from <paramref name="strVal"/>.</returns>
    ''' <remarks></remarks>
    Public Function gfncEscapedSplit(ByVal strVal As String, ByVal strSplitOn As String) As String()

        Dim arrReturn As New List(Of String)
        ' current string up to the last splitter
        Dim strCurr As String = String.Empty

        ' "a.b\.c" gives {"a", "b.c"}, and "a\\.b" gives {"a\", "b"}. Backslashes not directly
        ' before a separator stay as they are.
        For intI As Integer = 0 To strVal.Length - 1
            strCurr = strCurr + strVal(intI)
            If strCurr.Length >= strSplitOn.Length AndAlso strCurr.Substring(strCurr.Length - strSplitOn.Length, strSplitOn.Length) = strSplitOn Then
                ' check whether this is escaped - keep a count of the escapes though, in case we
                ' need more than one backslash
                Dim intBackslashCount As Integer = 0
                Dim bBackslash As Boolean = False
                ' Counts the backslashes right before the separator; an odd count means the
                ' separator is escaped.
                While strCurr.Length - strSplitOn.Length - intBackslashCount - 1 >= 0 AndAlso strCurr(strCurr.Length - strSplitOn.Length - intBackslashCount - 1) = "\"
                    bBackslash = Not bBackslash
                    intBackslashCount = intBackslashCount + 1
                End While
                ' Each pair of backslashes collapses to one in the kept text.
                If Not bBackslash Then
                    ' not escaped
                    arrReturn.Add(strCurr.Substring(0, strCurr.Length - strSplitOn.Length - CInt(Math.Floor(intBackslashCount / 2))))
                    ' Adjacent separators produce an empty element, so "a..b" gives {"a", "",
                    ' "b"}.
                    strCurr = String.Empty
                Else
                    ' it was escaped. Remove one backslash
                    strCurr = strCurr.Substring(0, strCurr.Length - strSplitOn.Length - CInt(Math.Floor(intBackslashCount / 2)) - 1) + strSplitOn
                End If
            End If
        Next intI
        ' A trailing separator adds no empty last element, and empty input returns an empty array.
        If strCurr <> String.Empty Then
            arrReturn.Add(strCurr)
        End If

        Return arrReturn.ToArray

    End Function

    '********************************************************************************
    '*  procedure Name : gsubMarkUserLoggedInStatus
    '*
    '*     Called By : gsubProcessSingleEvent, gsubCloseProgram
    '*     Calls     : Nothing
    '*     Called    : Nothing
    '*
    '*
    '* Description : Sets the 'logged in' status of the user. This is important because the user should only be logged in once.
    '*
    '*
    '*****************************************************************************

    Public Sub gsubMarkUserLoggedInStatus(ByVal bolLoggedIn As Boolean)

        ' There is a database field that keeps track of which users are logged in.
        ' When a user logs in, the field is set to 'logged in', then changes back
        ' to 'NULL' when the user logs out. Validity checks are done on this field.

        Dim rsObj As ADODB.Recordset

        ' Single quotes in the user ID are doubled so the value stays one SQL string literal.
        rsObj = rsDataMnt("SELECT * FROM ADMUSER WHERE USER_ID = '" & Replace(HRGlobalVariables.USER_ID, "'", "''") & "'", "")

        ' data_x holds the logged-in mark that the single-login check reads.
        gsubSetValue(rsObj.Fields("data_x"), gfncBooleanToDB(bolLoggedIn), "")

        rsObj.Update()

        gsubCloseRecordSet(rsObj)

    End Sub

    ''' <summary>
    ''' Holds one queued launch from gsubLaunchFormIndirect; fields are typed Object, so consumers
    ''' must cast them back.
    ''' </summary>
    Public Class FormLauncher
        Public strFullFormName As String
        Public objParentWindow As Object
        Public objEnvironment As Object
        Public objQES As Object
        Public objWSCredentials As Object
        Public objInputForTemplateResult As Object
        Public objToolbar As Object
        Public arrArgs() As Object
        Public fncFinalise As FormLauncher_Finalise
    End Class

    Public Delegate Sub FormCallBack(ByVal obj As Object)
    Public Delegate Sub FormLauncher_Finalise()

    Public Enum MaintenanceFormButtons

        None = 0

        ''' <summary>
        ''' Defaults is Close (1) plus Save (2); the other buttons use distinct powers of two, so
        ''' values can be combined.
        ''' </summary>
        Defaults = 3
        Close = 1
        Save = 2

        'Toolbar icons shifting values
        'TYPE conversion issues
        'C# uses the above value in a switch statement so all values have
        'to be explicit or else the switch statement fails

        'Buttons for Listing Enhancement "style" tasks
        PDF = 4

        'New buttons are only implemented for the moment on Listing enhanced forms
        Attachment = 8
        ETeach = 16

        'Buttons for application structure/infrastructure style maintenance forms
        Application = 32
        GetGot = 64

        'The same buttons under the names the modules and the desktop use
        Cancel = Close
        Leaving = Close
        SaveButton = Save
        SaveButtonVisible = Save
        Deleting = Save
        Output = PDF
        Attachments = Attachment
        mfbAttachments = Attachment
        mfbSubmit = ETeach
        mfbPostGotVacancy = GetGot
        KeySelection = Defaults
        NewButtonVisible = 128
    End Enum

End Module
