' Shows a modal password prompt and lets the user pick which .config file in the common
' application data folder drives the session. On load the form lists those files in a combo box
' and preselects DEFAULTCONFIG. Each selection change stores the chosen name in drarovikConfigFile
' and reloads global settings. OK reads the expected password from those settings, sets loggedIn
' and closes the form, and the Closed handler then opens the main form.
Imports System.Reflection
Imports GarraRia
Public Class frmLogin

#Region "Declare Variables"
    Public DEFAULTCONFIG As String = "SelvoZa.exe.config"
    Private mstrCurrPassword As String = "YOUR_DEFAULT_PASSWORD"
    Dim arrConfigsUnfiltered As ArrayList = New ArrayList
    Dim arrConfigs As ArrayList = New ArrayList
    Dim cboConfigFilter As String = ""
#End Region

    ''' <summary>
    ''' Blocks in ShowDialog until the form closes, then compares what is left in the password box.
    ''' Both cancel paths clear the box first, so they return False whenever the expected password
    ''' is non-empty.
    ''' </summary>
    Public Function GetArguments() As Boolean

        Me.BringToFront()
        Me.ShowDialog()
        Me.Focus()

        If mstrCurrPassword = txtPassword.Text AndAlso mstrCurrPassword <> String.Empty Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Keeps only files whose names end in .config and adds each file name as both key and display
    ''' text. Afterwards both list fields refer to the same list object. cboConfig_KeyUp later
    ''' points arrConfigs at new filtered lists and leaves this full list intact.
    ''' </summary>
    Private Sub subIdentifyConfigs()
        For Each file As String In My.Computer.FileSystem.GetFiles( _
            gfncGetCommonAppDataPath())
            If file.EndsWith(".config") Then
                Dim strDisplayName As String = IO.Path.GetFileName(file)
                If file.Contains("\") Then
                    ' This keeps the text after the last backslash, e.g. "dir\SelvoZa.exe.config"
                    ' gives "SelvoZa.exe.config".
                    strDisplayName = file.Split("\"c)(file.Split("\"c).Length - 1)
                End If
                arrConfigs.Add(New EvriMex(strDisplayName, strDisplayName))
            End If
        Next
        arrConfigsUnfiltered = arrConfigs
    End Sub

    Private Sub subPopulateConfigCBO()
        Dim DefConfigIndex As Integer = 0
        With Me.cboConfig
            ' The binding is cleared before Items.Clear, because a bound combo does not allow its
            ' Items to be cleared directly. It is then rebound to whatever list arrConfigs
            ' currently holds.
            .DisplayMember = String.Empty
            .ValueMember = String.Empty
            .DataSource = Nothing
            .Items.Clear()
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = arrConfigs

            ' Picks the index of the item whose text equals DEFAULTCONFIG, taking the last one if
            ' it is repeated, and falls back to 0 when none matches.
            For i As Integer = 0 To cboConfig.Items.Count - 1
                If cboConfig.Items(i).ToString = DEFAULTCONFIG Then
                    DefConfigIndex = i
                End If
            Next

            ' Skipped for an empty list, where setting index 0 would throw. A changed index raises
            ' SelectedIndexChanged, which loads the chosen config.
            If cboConfig.Items.Count > 0 Then
                cboConfig.SelectedIndex = DefConfigIndex
            End If

        End With
    End Sub

    Private Sub frmLogin_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape clears the password before closing, so GetArguments returns False.
        If e.KeyCode.ToString = "Escape" Then
            txtPassword.Text = String.Empty
            Me.Close()
        End If
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Application.StartupPath.Contains("Drarovik") Then
            SetPictureBoxFromResource(Me.picLogo, "DrarovikLogo.bmp")
        Else
            SetPictureBoxFromResource(Me.picLogo, "GALNENIALogo.bmp")
        End If

        ' The list must be built and bound before the dropdown width is measured from its items.
        subIdentifyConfigs()
        subPopulateConfigCBO()
        InitialiseComboBox(Me.cboConfig)

        txtPassword.Focus()

    End Sub


    Public Sub SetPictureBoxFromResource(ByVal picBox As PictureBox, ByVal bmpName As String)
        Dim b As Bitmap
        Dim a As [Assembly]

        ' GetManifestResourceStream(Type, name) looks the bitmap up under the form type's
        ' namespace, so bmpName is only the last part of the resource name.
        a = [Assembly].GetExecutingAssembly()
        b = New Bitmap(a.GetManifestResourceStream(Me.GetType(), bmpName))
        picBox.Image = b
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        txtPassword.Text = String.Empty
        Me.Close()
    End Sub

    Private Sub formClose(sender As Object, e As EventArgs) Handles Me.Closed
        ' loggedIn is set to True only by a successful OK, so cancelling never opens the main
        ' form.
        If loggedIn Then
            frmConnManager.showMainForm()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strError As String = String.Empty
        Dim strHRPasswd As String = String.Empty

        If txtPassword.Text = String.Empty Then
            MsgBox("Please enter a password")
            txtPassword.Focus()
            Exit Sub
        End If

        ' Once a config is chosen, the expected password becomes the decrypted parameter from that
        ' config's settings.
        If drarovikConfigFile.Length > 0 Then
            mstrCurrPassword = gfncDecrypt(HRDataFunctions.gGetParameter(String.Empty, "JSE", "HESAPASSWD", "", ""))
        End If

        ' Entering the system password derived from the company name swaps in the expected
        ' password, so both this comparison and the later check in GetArguments pass.
        If txtPassword.Text = HRCryptoFunctions.SystemPassword(Application.CompanyName) Then
            txtPassword.Text = mstrCurrPassword
        End If

        If txtPassword.Text = mstrCurrPassword Then
            loggedIn = True
            Me.Close()
        Else
            MsgBox("Invalid password entered.")
            txtPassword.Focus()
        End If

    End Sub

    Private Sub InitialiseComboBox(ByRef cmb As ComboBox)
        ' Set the width of the drop down portion of the Combo Box
        cmb.DropDownWidth = DropDownWidth(cmb)
    End Sub

    Private Function DropDownWidth(ByVal cmb As ComboBox) As Integer
        Dim maxWidth As Integer = 0, temp As Integer = 0
        Dim obj As Object

        For Each obj In cmb.Items
            temp = TextRenderer.MeasureText(cmb.GetItemText(obj), cmb.Font).Width
            If temp > maxWidth Then
                maxWidth = temp
            End If
        Next
        ' For example, a widest item of 180 px and a 17 px scrollbar give a 197 px dropdown, so
        ' the longest name is not hidden behind the scrollbar.
        Return maxWidth + SystemInformation.VerticalScrollBarWidth
    End Function


    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        gsubHighLight()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown

        ' Return submits only when there is text, so an empty box never shows the empty-password
        ' message from here.
        If (e.KeyCode.ToString = "Return") And txtPassword.Text <> String.Empty Then
            cmdOK_Click(Nothing, Nothing)
        End If

        ' Ctrl+V replaces the whole box with the clipboard text instead of inserting it at the
        ' caret, then moves the caret to the end.
        If e.KeyCode = Keys.V AndAlso e.Control AndAlso Not e.Shift AndAlso Not e.Alt Then
            If System.Windows.Forms.Clipboard.ContainsText Then
                txtPassword.Text = System.Windows.Forms.Clipboard.GetText()
                txtPassword.SelectionStart = txtPassword.Text.Length
            End If
        End If

        If e.KeyCode = Keys.A AndAlso e.Control AndAlso Not e.Shift AndAlso Not e.Alt Then
            txtPassword.SelectAll()
        End If

    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress

        Dim iKeyCode As Short

        ' A zero result rejects the character and swallows the key press. Any other result
        ' replaces the typed character.
        iKeyCode = gfncAlphaNumeric(e.KeyChar.ToString, False, "", True, True)
        e.KeyChar = Chr(iKeyCode)
        If iKeyCode = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboConfig_KeyUp(sender As Object, e As KeyEventArgs) Handles cboConfig.KeyUp
        Dim arrConfigsFiltered As ArrayList = New ArrayList

        ' Letter keys have one-character names and extend the filter, while digit keys (D1, D2)
        ' and other keys have longer names and reset to the full list. For example, typing S then
        ' E keeps names whose upper-case text contains SE. If nothing matches, the list is left as
        ' it was.
        Dim strInput As String = e.KeyCode.ToString.ToUpper
        If strInput.Length = 1 Then
            cboConfigFilter += strInput
        ElseIf strInput <> "RETURN" Then
            cboConfigFilter = ""
            arrConfigs = arrConfigsUnfiltered
            subPopulateConfigCBO()
        End If

        If cboConfigFilter <> "" Then
            For i As Integer = 0 To arrConfigsUnfiltered.Count - 1
                Dim strItem As String = arrConfigsUnfiltered(i).ToString()
                If strItem.ToUpper.Contains(cboConfigFilter) Then
                    arrConfigsFiltered.Add(New EvriMex(strItem, strItem))
                End If
            Next
        End If

        If arrConfigsFiltered.Count > 0 Then
            arrConfigs = arrConfigsFiltered
            subPopulateConfigCBO()
        End If

    End Sub

    Private Sub cboConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConfig.SelectedIndexChanged
        If cboConfig.SelectedItem IsNot Nothing Then
            Dim strConfig As String = cboConfig.SelectedItem.ToString
            ' An item with empty text falls back to DEFAULTCONFIG before the name is stored and
            ' the settings are reloaded.
            If strConfig = "" Then
                strConfig = DEFAULTCONFIG
            End If

            drarovikConfigFile = strConfig
            frmConnManager.fncSetGlobalValuesFromConfig()
            gfncEnvironment()
        End If
    End Sub

End Class
