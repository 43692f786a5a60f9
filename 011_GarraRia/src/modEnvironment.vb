' Launches a form from this assembly by its type name. It first stores the caller's window,
' environment, query service, credentials, template result and toolbar in module-level variables.
' It then creates the form by reflection and passes it up to nine arguments through a late-bound
' GetArguments call. Finally it shows the form modally if it is still hidden. Option Strict Off is
' what allows GetArguments and ShowDialog to be called on a plain Object.
Option Strict Off
Option Explicit On

Imports GarraRia.AgressoWebService
Imports System.Windows.Forms
Imports GarraRia.DirectoryServicesPS
Imports FLLibrary
Imports System.Reflection

Module modEnvironment

    Public Sub gsubLaunchForm(ByVal strFormName As String, ByRef objParentWindow As Object, ByRef objEnvironment As Object, ByRef objQES As QueryEngineService200606DotNet, ByRef objCredentials As WSCredentials, ByRef objInputForTemplateResult As InputForTemplateResult, ByRef objToolbar As ToolStrip, ByRef arrFormLoad As Queue, ByVal arrGetArgs() As Object)
        Try
            Dim objAssembly As Assembly = System.Reflection.Assembly.GetExecutingAssembly
            Dim objForm As Object
            Dim strKey As String = Nothing

            ' These are assigned before the form is created, so they are already in place when its
            ' constructor and GetArguments run.
            mobjParentWindow = objParentWindow
            mobjEnvironment = objEnvironment
            mobjWebService = objQES
            mobjWSCredentials = objCredentials
            mobjInputForTemplateResult = objInputForTemplateResult

            mobjToolbar = objToolbar


            ' A name such as "Frm$K1" splits into the type name "Frm" and the key "K1". Only the
            ' text between the first and second $ is kept as the key.
            If strFormName.Contains("$") Then
                strKey = strFormName.Split("$"c)(1)
                strFormName = strFormName.Split("$"c)(0)

                ' pass the form key as argument to GetArguments() method of the instance so that 
                ' each form instance can be managed by its form arguments. Used for dedicated 
                ' Moje form instances.
                ' Add the current form key as argument to the form
                ReDim Preserve arrGetArgs(arrGetArgs.Length)
                ' ReDim Preserve grew the array by one slot, so the key becomes the last argument.
                ' For example, two arguments become three, with the key at index 2.
                arrGetArgs(arrGetArgs.Length - 1) = strKey
            End If

            ' create the form instance
            objForm = objAssembly.CreateInstance(strFormName)

            ' set the form icon
            HRScreenFunctions.gsubSetFormIcon(CType(objForm, Form))

            ' pass any arguments to the form
            If arrGetArgs.Length <= 0 Then   ' no arguments
                ' With no arguments, the parameterless GetArguments is tried first. If the form
                ' has no such member, late binding raises MissingMemberException and the form is
                ' shown modally instead.
                Try
                    objForm.GetArguments()
                Catch missingMember As System.MissingMemberException
                    ' no get arguments, so display the form modally
                    objForm.ShowDialog()
                End Try
            Else ' have arguments 
                ' A late-bound call needs a fixed argument count, so each length from 1 to 9 has
                ' its own branch. Ten or more arguments throw, and the outer handler reports that.
                Select Case (arrGetArgs.Length)
                    Case 1
                        objForm.GetArguments(arrGetArgs(0))
                    Case 2
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1))
                    Case 3
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2))
                    Case 4
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3))
                    Case 5
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4))
                    Case 6
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5))
                    Case 7
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6))
                    Case 8
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), arrGetArgs(7))
                    Case 9
                        objForm.GetArguments(arrGetArgs(0), arrGetArgs(1), arrGetArgs(2), arrGetArgs(3), arrGetArgs(4), arrGetArgs(5), arrGetArgs(6), arrGetArgs(7), arrGetArgs(8))
                    Case Else
                        Throw New Exception("Invalid number of arguments passed to gsubLaunchForm")
                End Select


                ' show the form modally (if necessary)
                Try
                    Dim frm As Form = CType(objForm, Form)

                    ' A form that already showed itself during GetArguments is visible and is left
                    ' alone. Any error while showing it is swallowed here.
                    If frm IsNot Nothing AndAlso frm.Visible = False Then
                        frm.ShowDialog()
                    End If
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

            ' Every failure not caught inside, including an argument count above nine, ends here
            ' and is shown in a message box rather than rethrown.
            MsgBox(Erl().ToString & " - " & ex.ToString)

        End Try

    End Sub

End Module
