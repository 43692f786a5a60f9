' Shows the details of an exception carried in a list item's Tag, as a summary text and a
' frame-by-frame stack trace in two rich text boxes. GetArguments must run first, because it loads
' the assembly named by the exception's Source into ParentAssembly, which the summary and trace
' builders then read. GetSummaryInfo walks the inner-exception chain recursively and adds system
' and assembly information for each exception. Most reads in the summary sit in their own Try
' block, so a failing read puts its error message into the text in place of the value.
' FullStackTrace writes each frame's method, its parameters and its code location.
Imports GarraRia
Imports Environment = System.Environment
Public Class NotifDisplayDetails
    'retrieves the tag of the listview item selected of notifi that the error details are about
    'receives a ListViewItem parameter which contains the exception that needs to be displayed
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Set only in GetArguments, then read by SysInfoToString and AssemblyBuildDate, and by
    ''' FullStackTrace for frames that have no source file name.
    ''' </summary>
    Private Property ParentAssembly() As Reflection.Assembly
    Public Sub GetArguments(ByRef listitem As ListViewItem)
        ' The Tag must hold an Exception, or the cast throws before either text box is filled.
        Dim parent_exception As Exception = CType(listitem.Tag, Exception)
        ' Source must name an assembly that Assembly.Load can resolve, or this throws and neither
        ' text box is filled.
        ParentAssembly = Reflection.Assembly.Load(parent_exception.Source)
        Me.rtxtSummary.Text = GetSummaryInfo(parent_exception)
        Me.rtxtStackTrace.Text = FullStackTrace(parent_exception)
    End Sub

    ''' <summary>
    ''' Builds one ruled block per frame of the exception's stack trace, giving the declaring
    ''' namespace and type, the method name, the parameter list and a location line.
    ''' </summary>
    Private Function FullStackTrace(ByRef e As Exception) As String
        Dim objSB As New System.Text.StringBuilder

        'Write additional detail
        'Comment the line immediately below if you don't want
        'to write the original exception's stack trace out
        objSB.Append("Details of method that produced error:" & vbCrLf)
        ' Passing True asks for file, line and column data, which is only present when debug
        ' symbols can be found.
        Dim objTrace As New StackTrace(e, True)

        For Each frame As StackFrame In objTrace.GetFrames
            Dim sbTemp As New System.Text.StringBuilder
            With sbTemp
                Dim method As System.Reflection.MemberInfo = frame.GetMethod()
                .Append("_________________________________________________" & vbCrLf)
                .Append(method.DeclaringType.Namespace)
                .Append(".")
                .Append(method.DeclaringType.Name)
                .Append(".")
                .Append(method.Name)
                .Append(vbCrLf & "Method parameters:" & vbCrLf)
                Dim objParameters() As System.Reflection.ParameterInfo = frame.GetMethod.GetParameters()
                .Append("(")
                Dim ParamCounter As Integer = 0
                ' The counter puts a comma before every parameter but the first, giving text such
                ' as "(a As Int32, b As String)"; a method with no parameters gives "()".
                For Each objItem As System.Reflection.ParameterInfo In objParameters
                    ParamCounter += 1
                    If ParamCounter > 1 Then
                        .Append(", ")
                    End If
                    .Append(objItem.Name)
                    .Append(" As ")
                    .Append(objItem.ParameterType.Name)
                Next
                .Append(")")
                .Append(Environment.NewLine)


                .Append("Attemtping to pull additional information: " & vbCrLf)
                ' With no source file, the location falls back to the assembly file name plus the
                ' native offset; the format pads to at least five digits, so 42 becomes "00042".
                If frame.GetFileName Is Nothing OrElse frame.GetFileName.Length = 0 Then
                    .Append(IO.Path.GetFileName(Me.ParentAssembly.CodeBase))
                    .Append(": N ")
                    .Append(String.Format("{0:#00000}", frame.GetNativeOffset()))
                Else
                    .Append(IO.Path.GetFileName(frame.GetFileName()))
                    .Append(": line ")
                    .Append(String.Format("{0:#0000}", frame.GetFileLineNumber()))
                    .Append(", col ")
                    .Append(String.Format("{0:#00}", frame.GetFileColumnNumber()))
                    ' The IL offset is only written when the runtime knows it.
                    If frame.GetILOffset() <> StackFrame.OFFSET_UNKNOWN Then
                        .Append(", IL ")
                        .Append(String.Format("{0:#0000}", frame.GetILOffset()))
                    End If
                End If

                .Append(Environment.NewLine)

                .Append("_________________________________________________")
                .Append(Environment.NewLine)
            End With
            objSB.Append(sbTemp)
        Next
        Return objSB.ToString
    End Function

    ''' <summary>
    ''' Recursion nests each inner exception's whole summary inside the outer one. For one inner
    ''' exception the order is: outer message, "Inner Exception:", the inner's full summary, "Outer
    ''' Exception:", then the system block and fields of the outer exception. The system block
    ''' therefore appears once per exception in the chain.
    ''' </summary>
    Private Function GetSummaryInfo(ByRef e As Exception) As String
        Dim objSB As New System.Text.StringBuilder
        objSB.Append("The following details have been recovered from this error.")
        objSB.Append(Environment.NewLine)
        objSB.Append("Please be aware there may be gaps in the report.")
        objSB.Append(Environment.NewLine)
        objSB.Append("Main Error Message: " & e.Message.ToString())
        objSB.Append(Environment.NewLine)

        If Not e.InnerException Is Nothing Then
            With objSB
                .Append("Inner Exception:")
                .Append(Environment.NewLine)
                .Append(GetSummaryInfo(e.InnerException))
                .Append(Environment.NewLine)

                .Append("Outer Exception:")
                .Append(Environment.NewLine)
            End With
        End If

        With objSB
            .Append(SysInfoToString())
            'we know most of what the main error will be already so there's no real point repeating it all
            .Append("Exception Source: ")
            ' Each field gets its own Try so that one failing getter only replaces its own value.
            ' A Nothing TargetSite, for example, ends up as the caught exception's message.
            Try
                .Append(e.Source)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Exception Type: ")
            Try
                .Append(e.GetType().FullName)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Exception Message: ")
            Try
                .Append(e.Message)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Exception Target Site: ")
            Try
                .Append(e.TargetSite.Name)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            Try
                ' Any failure while building the enhanced trace is written as its message rather
                ' than aborting the summary.
                Dim stackTrace As String = EnhancedStackTrace(New StackTrace(e, True))
                .Append(stackTrace)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
        End With

        Return objSB.ToString()

    End Function

    ''' <summary>
    ''' The fixed-width labels keep the values aligned in one column. ParentAssembly must already be
    ''' set, though each read of it is caught.
    ''' </summary>
    Private Function SysInfoToString(Optional ByVal blnIncludeStackTrace As Boolean = False) As String

        'Get basic system and application information'
        Dim objSB As New System.Text.StringBuilder

        With objSB
            .Append("Date and Time:         ")
            .Append(DateTime.Now)
            .Append(Environment.NewLine)
            .Append("Machine Name:          ")
            Try
                .Append(Environment.MachineName)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("IP Address:            ")
            .Append(GetCurrentIP())
            .Append(Environment.NewLine)
            .Append("Current User:          ")
            ' This call is not wrapped in a Try, so an exception here leaves the summary
            ' unfinished and propagates to the caller.
            .Append(HRGlobalVariables.USER_ID())
            .Append(Environment.NewLine)

            .Append(Environment.NewLine)
            .Append("Application Domain:    ")
            Try
                .Append(AppDomain.CurrentDomain.FriendlyName)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Assembly Codebase:     ")
            Try
                .Append(Me.ParentAssembly.CodeBase)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Assembly Full Name:    ")
            Try
                .Append(Me.ParentAssembly.FullName)
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Assembly Version:      ")
            Try
                .Append(Me.ParentAssembly.GetName.Version.ToString())
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append("Assembly Build Date:   ")
            Try
                ' False makes the version-derived date the first choice, with the file time as a
                ' fallback.
                .Append(Me.AssemblyBuildDate(Me.ParentAssembly, False).ToString())
            Catch ex As Exception
                .Append(ex.Message)
            End Try
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
        End With
        Return (objSB.ToString())

    End Function

    ''' <summary>
    ''' Build counts days from 1 January 2000 and Revision counts two-second steps. For example,
    ''' version 1.0.731.20000 gives 2002-01-01 plus 40000 seconds, which is 11:06:40.
    ''' </summary>
    Private Function AssemblyBuildDate(ByVal objAssembly As Reflection.Assembly, Optional ByVal blnForceFileDate As Boolean = False) As DateTime
        Dim objVersion As Version = objAssembly.GetName.Version
        Dim dtBuild As DateTime
        If blnForceFileDate Then
            dtBuild = AssemblyFileTime(objAssembly)
        Else
            dtBuild = CDate("01/01/2000").AddDays(objVersion.Build).AddSeconds(objVersion.Revision * 2)
            ' The hour is added when the current moment, not the build date, falls in daylight
            ' saving time.
            If TimeZone.IsDaylightSavingTime(DateTime.Now(), TimeZone.CurrentTimeZone.GetDaylightChanges(DateTime.Now.Year)) Then
                dtBuild = dtBuild.AddHours(1)
            End If
            If dtBuild > DateTime.Now Or objVersion.Build < 730 Or objVersion.Revision = 0 Then
                dtBuild = AssemblyFileTime(objAssembly)
            End If
        End If
        Return (dtBuild)
    End Function

    ''' <summary>
    ''' If the last-write lookup throws, DateTime.MaxValue is returned as the marker value.
    ''' </summary>
    Private Function AssemblyFileTime(ByVal objAssembly As Reflection.Assembly) As DateTime
        Try
            Return (System.IO.File.GetLastWriteTime(objAssembly.Location))
        Catch ex As Exception
            Return (DateTime.MaxValue)
        End Try
    End Function

    Private Function GetCurrentIP() As String
        Try
            ' This takes the first entry of the host's address list, whatever its address family.
            ' Any DNS failure gives the loopback string instead.
            Return Net.Dns.GetHostEntry(Net.Dns.GetHostName()).AddressList(0).ToString()
        Catch ex As Exception
            Return "127.0.0.1"
        End Try
    End Function

    ''' <summary>
    ''' The output is framed by a blank line and the "---- Stack Trace ----" header, with a closing
    ''' newline. strSkipClassName defaults to empty, which skips the name check.
    ''' </summary>
    Private Function EnhancedStackTrace(ByVal objStackTrace As StackTrace, Optional ByVal strSkipClassName As String = "") As String
        Dim objSB As New System.Text.StringBuilder
        objSB.Append(Environment.NewLine)
        objSB.Append("---- Stack Trace ----")
        objSB.Append(Environment.NewLine)
        Dim intFrame As Integer
        For intFrame = 0 To objStackTrace.FrameCount - 1
            Dim objMethodBase As System.Reflection.MemberInfo = objStackTrace.GetFrame(intFrame).GetMethod()
            If strSkipClassName <> "" Then
                objMethodBase.DeclaringType.Name.IndexOf(strSkipClassName)
            End If
        Next
        objSB.Append(Environment.NewLine)
        Return objSB.ToString()
    End Function

End Class
