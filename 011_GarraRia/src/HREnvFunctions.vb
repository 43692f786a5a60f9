Option Strict Off
Option Explicit On

Public Module HREnvFunctions

    ''' <summary>
    ''' The COM library that holds a VB6 screen: "frmMADM010" (kind M, module ADM) is in
    ''' "GPADMFO", following the GP + module + kind + "O" naming of the class libraries.
    ''' </summary>
    Public Function fncDLLName(ByVal strFormName As String) As String
        Return "GP" & UCase(Mid(Trim(strFormName), 5, 3)) & "FO"
    End Function

    ''' <summary>
    ''' Opens a VB6 screen with its first intArgCount arguments, through its library's
    ''' FormLauncher, as the desktop's FormLauncher.LaunchVB6Form does.
    ''' </summary>
    Public Sub gsubLaunch(ByVal strFormName As String, ByVal intArgCount As Integer, ByVal ParamArray arrArgs() As Object)
        Dim objXml As New Text.StringBuilder
        Dim intCount As Integer = Math.Min(intArgCount, arrArgs.Length)
        objXml.AppendLine("<Arguments>")
        objXml.AppendLine("<FORM_NAME>" & strFormName & "</FORM_NAME>")
        For intI As Integer = 0 To intCount - 1
            objXml.AppendLine("<ARG_" & intI + 1 & ">" & arrArgs(intI) & "</ARG_" & intI + 1 & ">")
        Next
        objXml.AppendLine("<NO_ARGS>" & intCount & "</NO_ARGS>")
        objXml.AppendLine("</Arguments>")
        Try
            Dim objLauncher As Object = CreateObject(fncDLLName(strFormName) & ".FormLauncher")
            objLauncher.gsubLaunchDLLForm(objXml.ToString, mobjEnvironment)
        Catch ex As Exception
            gsubError("The screen " & strFormName & " could not be opened: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Opens a VB6 screen that takes no arguments.</summary>
    Public Sub gsubLaunch(ByVal strFormName As String)
        gsubLaunch(strFormName, 0)
    End Sub

End Module
