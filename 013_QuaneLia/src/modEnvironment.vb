' Launches a form by name for a host: copies the host's parent window, environment, query web
' service, credentials and template input into shared references, creates the form by reflection
' from this assembly and sets its icon. Arguments then reach the form through a late-bound
' GetArguments call chosen by argument count. Any exception is caught and shown in a message box,
' so callers never see a failure.
Imports GarraRia.GlobalEnvironment
Imports GarraRia.HRScreenFunctions

Module modEnvironment
    ''' <summary>
    ''' Although several parameters are ByRef, none is assigned here, so the caller's variables stay
    ''' unchanged.
    ''' </summary>
    Public Sub gsubLaunchForm(ByVal strFormName As String, ByRef objParentWindow As Object, ByRef objEnvironment As Object, ByRef objQES As GarraRia.AgressoWebService.QueryEngineService200606DotNet, ByRef objCredentials As GarraRia.AgressoWebService.WSCredentials, ByRef objInputForTemplateResult As GarraRia.AgressoWebService.InputForTemplateResult, ByRef objToolbar As ToolStrip, ByRef arrFormLoad As Queue, ByVal arrGetArgs() As Object)
        Dim frmTemp As Object
        Dim objAsm As System.Reflection.Assembly

        Try
            ' These shared references are replaced on every launch, so the latest call's objects
            ' overwrite earlier ones.
            mobjParentWindow = objParentWindow
            mobjEnvironment = objEnvironment
            mobjWebService = objQES
            mobjWSCredentials = objCredentials
            mobjInputForTemplateResult = objInputForTemplateResult

            '---------------------------------------------------------------------------------
            ' Set up object reference and name for the Form assembly in this running instance
            '---------------------------------------------------------------------------------
            objAsm = System.Reflection.Assembly.GetExecutingAssembly
            ' strFormName must include the namespace, for example QuaneLia.frmVacancy. An
            ' unknown name gives Nothing, and the late-bound calls below then throw.
            frmTemp = objAsm.CreateInstance(strFormName)
            gsubSetFormIcon(frmTemp)

            '-------------------------------------------------------------------------------
            ' Call GetArguments first to set all arguments before loading the form instance 
            '-------------------------------------------------------------------------------
            If arrGetArgs.Length > 0 Then
                ' The argument count picks the late-bound call: e.g. three elements call
                ' GetArguments(a0, a1, a2), and a form without a matching signature throws,
                ' landing in the outer Catch.
                Select Case arrGetArgs.Length
                    Case 1
                        frmTemp.GetArguments(arrGetArgs(0))
                    Case 2
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1))
                    Case 3
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2))
                    Case 4
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3))
                    Case 5
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4))
                    Case 6
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5))
                    Case 7
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6))
                    Case 8
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), arrGetArgs(7))
                    Case 9
                        frmTemp.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), arrGetArgs(7), arrGetArgs(8))
                    Case Else
                        ' Ten or more arguments are rejected, and the outer Catch shows this text.
                        Throw New Exception("Invalid number of arguments passed to form.")
                End Select
            Else
                ' With no arguments, a form lacking a parameterless GetArguments is shown modally
                ' instead; a form that has one is not shown by this code.
                Try
                    frmTemp.GetArguments()
                Catch objMissingE As MissingMemberException
                    frmTemp.ShowDialog()
                End Try
            End If

        Catch objException As System.Exception
            ' The full exception text, stack included, is displayed and nothing is rethrown.
            MsgBox(objException.ToString)
        End Try
    End Sub

End Module
