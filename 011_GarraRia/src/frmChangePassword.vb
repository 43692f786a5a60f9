' Lets the signed-in user replace their password. The stored hash and salt are loaded when the
' form is created, and GetArguments shows the dialog. The OK handler validates the entries and
' then writes a freshly salted hash. Validation compares typed values with the stored password and
' then applies a complexity level read from the PCCOMP parameter. A successful save sets a flag
' that GetArguments returns after the modal dialog closes, so callers learn whether the password
' changed.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Public Class frmChangePassword
    Private mUser As String = HRGlobalVariables.USER_ID
    ''' <summary>
    ''' Field initializers run in declaration order, so mUser is already set when GetPassword runs
    ''' its query. GetPassword also fills mPasswordSalt as a side effect.
    ''' </summary>
    Private mCurrentPassword As String = GetPassword()
    Private mPasswordSalt As String
    Private mIsValidChange As Boolean = False

    ''' <summary>
    ''' Shows the form modally and blocks until it closes. The result stays False unless btnOK_Click
    ''' completed an update, so Cancel or closing the window reports no change.
    ''' </summary>
    Public Function GetArguments(Optional ByVal strCompany As String = "", Optional ByVal strIcon As String = "") As Boolean
        If strIcon <> String.Empty AndAlso IO.File.Exists(strIcon) Then Icon = New Icon(strIcon)
        Me.ShowDialog()

        Return mIsValidChange
    End Function

    Private Function GetPassword() As String
        Dim objCommand As New OleDbCommand
        Dim objRow As DataRow
        Dim strPassword As String

        objCommand.CommandText = "SELECT PASSWORD_ID AS PASSWORD, PASSWORD_SALT FROM ADMUSER WHERE rtrim(USER_ID) = ?"
        objCommand.Parameters.AddWithValue("@USER_ID", mUser)
        ' Takes the first row directly, so ADMUSER must hold a row for the user. The query trims
        ' the stored USER_ID, so padded ids still match.
        objRow = DBOperations.Select(objCommand).Rows.Item(0)
        strPassword = objRow.Item("PASSWORD").ToString.Trim
        ' A null salt leaves mPasswordSalt empty, and isPasswordSameAsCurrent then treats the
        ' stored value as plain text.
        If Not IsDBNull(objRow.Item("PASSWORD_SALT")) Then
            mPasswordSalt = objRow.Item("PASSWORD_SALT").ToString
        End If

        objCommand.Dispose()
        objCommand = Nothing

        Return strPassword
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strUSES As String
        Dim strDAYS As String
        Dim dtDate As Date
        Dim objCommand As OleDbCommand
        Dim strSalt As String

        If fncValidate() = True Then
            Dim dicParameters As Dictionary(Of String, String) = HRDataFunctions.gGetParameters("", "JSE", {"PCUSES", "PCDAYS"}, "")

            strUSES = dicParameters.Item("PCUSES")
            strDAYS = dicParameters.Item("PCDAYS")

            ' An empty PCDAYS becomes 0 so that CDbl has a number to convert. For example, PCDAYS
            ' "30" gives an expiry thirty days from today, while 0 gives today.
            If strDAYS = String.Empty Then
                strDAYS = "0"
            End If

            dtDate = DateAdd(DateInterval.Day, CDbl(strDAYS), Now.Date)

            ' A new salt is generated for each change and written in the same UPDATE as the hash
            ' made with it, so the stored pair always matches.
            strSalt = HRCryptoFunctions.GenerateSalt()

            objCommand = New OleDbCommand("UPDATE ADMUSER SET PASSWORD_ID = ?, PASSWORD_SALT = ?, PASSWORD_EXPIRY_USES = ?, PASSWORD_EXPIRY_DAYS = ? WHERE USER_ID = ?")

            With objCommand.Parameters
                .AddWithValue("@PASSWORD_ID", HRCryptoFunctions.EncodePassword(txtNew.Text, strSalt))
                .AddWithValue("@PASSWORD_SALT", strSalt)
                .AddWithValue("@PASSWORD_EXPIRY_USES", strUSES)
                .AddWithValue("@PASSWORD_EXPIRY_DAYS", HRDataFunctions.gfncDateToDB(dtDate.Date.ToString))
                .AddWithValue("@USER_ID", mUser)
            End With

            DBOperations.Update(objCommand)
            ' Set only after the update call returns, so GetArguments reports True only for a
            ' completed write.
            mIsValidChange = True
            Me.Close()
        End If
    End Sub

    Private Function fncValidate() As Boolean
        Dim strMsg As String

        ' Checks run in this order and stop at the first failure. Each failure shows a message and
        ' moves focus to the field to correct, and complexity is checked last.
        If Not isPasswordSameAsCurrent(txtCurrent.Text) Then
            strMsg = "Entered password does not match current password."
            HRGlobalFunctions.gsubError(strMsg, True)
            txtCurrent.Focus()
            Return False
        ElseIf txtNew.Text = String.Empty Then
            strMsg = "Passwords can not be blank."
            HRGlobalFunctions.gsubError(strMsg, True)
            txtNew.Focus()
            Return False
        ElseIf txtNew.Text <> txtVerify.Text Then
            strMsg = "Passwords do not match."
            HRGlobalFunctions.gsubError(strMsg, True)
            txtNew.Focus()
            Return False
        ElseIf isPasswordSameAsCurrent(txtNew.Text) Then
            strMsg = "You must enter a new password."
            HRGlobalFunctions.gsubError(strMsg, True)
            txtNew.Focus()
            Return False
        Else
            txtNew.Focus()
            Return MeetsComplexityLevel(txtNew.Text)
        End If
    End Function

    Private Function isPasswordSameAsCurrent(password As String) As Boolean
        ' With a salt, the candidate is hashed the same way as the stored value. Without one, the
        ' typed text is compared directly with the stored value.
        If mPasswordSalt <> String.Empty Then
            password = HRCryptoFunctions.EncodePassword(password, mPasswordSalt)
        End If
        Return password = mCurrentPassword
    End Function

    Private Function MeetsComplexityLevel(ByVal strPassword As String) As Boolean
        Dim strMsg As String
        Dim blnHasNumber As Boolean
        Dim blnHasSpecialChar As Boolean
        Dim blnHasLetter As Boolean

        Dim strComp As String
        ' The levels L, M and H are cumulative. Each level returns True only after the candidate
        ' also passes the checks of the levels before it.
        strComp = HRDataFunctions.gGetParameter("", "JSE", "PCCOMP", "", "")

        'If the compexity level is not set then just return True
        If strComp = String.Empty Then
            Return True
        End If

        blnHasNumber = Regex.IsMatch(strPassword, "\d")
        blnHasSpecialChar = Regex.IsMatch(strPassword, "[!£$%\^&*()_+{}\[\]\-=~@:;'#<>?/.,]")
        blnHasLetter = Regex.IsMatch(strPassword, "[a-zA-Z]")

        'All complexity levels
        If strPassword.Length < 6 Then
            strMsg = "The password must be at least 6 characters long."
            HRGlobalFunctions.gsubError(strMsg, True)
            Return False
        End If

        'Level L - password must be at least 6 characters long
        If strComp = "L" Then
            Return True
        End If
        If blnHasLetter = False OrElse blnHasNumber = False Then
            strMsg = "The password must be contain at least 1 letter and 1 number."
            HRGlobalFunctions.gsubError(strMsg, True)
            Return False
        End If

        'Level M - Password must contain numbers and letters
        If strComp = "M" Then
            Return True
        End If

        Dim objCommand As OleDbCommand
        Dim dtName As DataTable
        Dim strName As String
        Dim strParts() As String
        Dim strTest As String

        objCommand = New OleDbCommand("SELECT NAME FROM ADMUSER WHERE USER_ID = ?")
        objCommand.Parameters.AddWithValue("@USER_ID", mUser)
        dtName = DBOperations.Select(objCommand)
        objCommand.Dispose()

        If dtName.Rows.Count > 0 AndAlso Not IsDBNull(dtName.Rows.Item(0).Item("NAME")) Then
            strName = dtName.Rows.Item(0).Item("NAME").ToString
        Else
            strName = String.Empty
        End If

        If strName.Length > 0 Then
            ' Each space-separated part of NAME is matched without regard to case. For NAME "Jo
            ' Smith", "smith123" is rejected because "SMITH" occurs in "SMITH123". Empty parts
            ' from repeated spaces are skipped.
            strParts = strName.Split(" ")

            For Each strTest In strParts
                If strTest.Length > 0 AndAlso InStr(UCase(Trim(strPassword)), UCase(Trim(strTest))) > 0 Then
                    strMsg = "The password cannot contain any element of your user name."
                    HRGlobalFunctions.gsubError(strMsg, True)
                    Return False
                End If
            Next
        End If

        'Level H - password must contain at least 6 characters and at least 1 special character
        If blnHasSpecialChar = False Then
            strMsg = "The password must be at least 6 characters long and contain at least 1 number, letter and special character."
            HRGlobalFunctions.gsubError(strMsg, True)
            Return False
        End If

        If strComp = "H" Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' All three boxes make the same highlight call when they gain focus.
    ''' </summary>
    Private Sub txtCurrent_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrent.GotFocus
        Call HRFieldFunctions.gsubHighLight()
    End Sub

    Private Sub txtNew_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNew.GotFocus
        Call HRFieldFunctions.gsubHighLight()
    End Sub

    Private Sub txtVerify_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVerify.GotFocus
        Call HRFieldFunctions.gsubHighLight()
    End Sub

End Class
