' Stand-in for the VB6 screen library GPPAYFO: the launcher the desktop creates with
' CreateObject("GPPAYFO.FormLauncher") to open one of the library's screens (see Screens.vb).
Imports System.Runtime.InteropServices

<ComVisible(True), ProgId("GPPAYFO.FormLauncher")>
Public Class FormLauncher

    ''' <summary>Opens the screen named in the arguments (FORM_NAME, ARG_n, NO_ARGS).</summary>
    Public Sub gsubLaunchDLLForm(ByVal xmlArguments As String, ByVal environment As Object)
        Screens.Launch(xmlArguments, environment)
    End Sub

    ''' <summary>The screen formName, to be opened through its GetArguments.</summary>
    Public Function fncGetForm(ByVal formName As String, ByVal environment As Object) As Object
        Return New Screen(formName, environment)
    End Function

End Class
