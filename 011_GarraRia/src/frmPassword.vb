''' <summary>
''' Acts as a password gate: when the typed password matches a value computed from the executing
''' assembly's company name, the form closes itself and launches a named form from a module
''' dictionary. GetArguments must be called first, because it stores the module name and form name
''' that cmdOK_Click later joins for the launch. Each keystroke in the password box is filtered
''' through gfncAlphaNumeric. Enter acts as OK only when the box is not empty. A wrong or empty
''' password leaves the form open with a message.
''' </summary>
Public Class frmPassword

    ''' <summary>
    ''' Module lookup handed through unchanged to gsubLaunchForm; it is set only by GetArguments.
    ''' </summary>
    Private mModules As Dictionary(Of String, Modules.IDrarovikModule)
    Private mstrEntity As String
    Private mstrModule As String
    Private mstrFormName As String

    Public Function GetArguments(modules As Dictionary(Of String, Modules.IDrarovikModule), entity As String, strModule As String, formName As String) As Boolean
        mModules = modules
        mstrModule = strModule
        mstrFormName = formName

        ' Show is non-modal, so GetArguments returns before the user has typed anything.
        Me.Show()

    End Function

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' Clearing first means the typed password is not left in the control.
        Me.txtPassword.Text = String.Empty
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim strPassword As String = String.Empty
        Dim strSoftware As String = String.Empty
        Dim strCompany As String = String.Empty

        strPassword = Me.txtPassword.Text

        If (strPassword = String.Empty) Then
            gsubMessage("Please enter a password", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim arrCompanyAttributes() As Object
        ' Only the first AssemblyCompanyAttribute is read; without one, strCompany keeps its empty
        ' initial value.
        arrCompanyAttributes = System.Reflection.Assembly.GetExecutingAssembly.GetCustomAttributes(GetType(System.Reflection.AssemblyCompanyAttribute), False)
        If Not arrCompanyAttributes Is Nothing And arrCompanyAttributes.Length > 0 Then
            strCompany = (CType(arrCompanyAttributes(0), System.Reflection.AssemblyCompanyAttribute)).Company
        End If

        ' The expected password is recomputed on every attempt, and a mismatch keeps the form open
        ' for a retry.
        If strPassword = HRCryptoFunctions.SystemPassword(strCompany) Then
            Try
                Me.Close()
                ' The target key is "module.form", so module "Payroll" with form "frmRates" gives
                ' "Payroll.frmRates"; any exception from the launch is shown in a message box
                ' rather than passed up.
                DotNetFunctions.gsubLaunchForm(mModules, mstrModule & "." & mstrFormName, Me.Parent, mobjEnvironment, Nothing, Nothing, Nothing, mobjToolbar, marrFormLoad, New Object() {}, False)
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            gsubMessage("Invalid password entered.", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
    End Sub

    Private Sub txtPassword_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        gsubHighLight()

    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        ' Enter on an empty box does nothing here, whereas the OK button warns about it.
        If e.KeyCode.ToString = "Return" And txtPassword.Text <> "" Then
            ' Passing Nothing is harmless because cmdOK_Click uses neither argument.
            cmdOK_Click(Nothing, Nothing)
        End If

    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        Dim intKeyAscii As Short
        Dim strKeyInput As String
        Dim blnRemoveNumeric As Boolean = False

        strKeyInput = e.KeyChar.ToString()

        ' The returned code replaces the typed character; 0 marks it as rejected, and setting
        ' Handled keeps it out of the box.
        intKeyAscii = gfncAlphaNumeric(strKeyInput, blnRemoveNumeric, "", True, True)
        e.KeyChar = Chr(intKeyAscii)

        If intKeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

End Class
