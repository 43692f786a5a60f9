' Opens a form chosen by name at run time. The caller's parent window, environment, query engine
' service, credentials and template result are first copied into shared fields. The form is then
' created by reflection. Its arguments are passed through a late-bound GetArguments call whose
' argument count matches the supplied array.
Imports GarraRia.AgressoWebService
Imports GarraRia.GlobalEnvironment
Imports GarraRia.HRScreenFunctions
Imports System.Reflection
Imports System.Collections.Generic
Public Class modEnvironment
'Bugs Fixed In SP1
'JSPR60501
'JSPR60502
'JSPR114810
'JSPR61021
'JSPR115455
    Public Sub gsubLaunchForm(ByVal strFormName As String, ByRef objParentWindow As Object, ByRef objEnvironment As Object, _
                            ByRef objQES As QueryEngineService200606DotNet, ByRef objCredentials As WSCredentials, ByRef objInputForTemplateResult As InputForTemplateResult, _
                            ByRef objToolbar As ToolStrip, ByRef arrFormLoad As System.Collections.Queue, ByVal arrGetArgs() As Object)
        Try
            Dim objInstance As Object
            Dim assem As Assembly

            assem = Assembly.GetExecutingAssembly()

            ' The fields are set before the form is created, so they already hold this call's
            ' values from the form's construction onward.
            mobjParentWindow = objParentWindow
            mobjEnvironment = objEnvironment
            mobjWebService = objQES
            mobjWSCredentials = objCredentials
            mobjInputForTemplateResult = objInputForTemplateResult

            ' strFormName must be the full type name, namespace included, of a type in this
            ' assembly. If no type matches, CreateInstance returns Nothing and the later calls
            ' fail into the outer handler.
            objInstance = assem.CreateInstance(strFormName)
            gsubSetFormIcon(objInstance)
            If arrGetArgs.Length <= 0 Then
                Try
                    ' A form without a parameterless GetArguments raises MissingMemberException at
                    ' this late-bound call and is shown modally instead.
                    objInstance.GetArguments()
                Catch ex As MissingMemberException
                    objInstance.ShowDialog()
                End Try
            Else
                ' Each array length from 1 to 9 has its own call. For example, a 3-element array
                ' calls GetArguments(a0, a1, a2).
                Select Case arrGetArgs.Length
                Case Is = 1
                    objInstance.GetArguments(arrGetArgs(0))
                Case Is = 2
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1))
                Case Is = 3
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2))
                Case Is = 4
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3))
                Case Is = 5
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4))
                Case Is = 6
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5))
                Case Is = 7
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6))
                Case Is = 8
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), _
                                             arrGetArgs(7))
                Case Is = 9
                    objInstance.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), _
                                             arrGetArgs(7), arrGetArgs(8))
                Case Else
                    ' Ten or more arguments end here, and the handler below displays the
                    ' exception.
                    Throw New Exception("Invalid number of arguments passed to form.")
                End Select
            End If


        Catch ex As Exception
            ' Every failure is shown in a message box and not rethrown, including reflection and
            ' late-binding errors, so the caller cannot tell whether the form opened.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
