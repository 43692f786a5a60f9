Imports System.Text

''' <summary>
''' Opens the feature toggle form only after a password check. The entered text is Base64-encoded
''' from its UTF-8 bytes and compared with a stored setting. On a match, this form closes and
''' launches the target form through the environment object created in Load. GetDecryptedValue
''' reverses the encoding.
''' </summary>
Public Class frmFeatureToggleValidate
    Dim DrarovikEnv As DrarovikEnvironment

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        lblError.Text = String.Empty
        ' The comparison is ordinal and case-sensitive against the Base64 form; for example, abc
        ' encodes to YWJj.
        If GetEncryptedValue(txtPassword.Text).Equals(My.Settings.GarraRia_FeatureToggle_Validation_Key.ToString) Then
            Me.Close()
            ' DrarovikEnv is assigned in Load, so this relies on the form having loaded first.
            DrarovikEnv.Forms.LaunchDotNetForm("GarraRia", "frmFeatureToggles", Nothing, Nothing, "", "", "")
        Else
            lblError.Text = "Password mismatch!"
        End If

    End Sub

    Private Sub frmFeatureToggleValidate_Load(sender As Object, e As EventArgs) Handles Me.Load
        DrarovikEnv = New DrarovikEnvironment
    End Sub


    Public Function GetEncryptedValue(encryption As String) As String
        Dim encryStr As String = encryption

        ' Convert the string to UTF-8 encoded byte array
        Dim utfBytes As Byte() = Encoding.UTF8.GetBytes(encryStr)

        ' Get Base64 string from UTF-8 encoded bytes
        Dim base64String As String = Convert.ToBase64String(utfBytes)
        Return base64String
    End Function

    Public Function GetDecryptedValue(decryption As String) As String
        Dim decoder As System.Text.Decoder = New UTF8Encoding().GetDecoder()
        ' FromBase64String throws a FormatException on input that is not valid Base64.
        Dim todecode_byte As Byte() = Convert.FromBase64String(decryption)
        Dim charCount As Integer = decoder.GetCharCount(todecode_byte,
        0, todecode_byte.Length)
        ' An upper bound of charCount - 1 gives exactly charCount slots; a count of zero yields an
        ' empty array and an empty string.
        Dim decoded_char As Char() = New Char(charCount - 1) {}
        decoder.GetChars(todecode_byte, 0,
        todecode_byte.Length, decoded_char, 0)
        Dim decryptedValue As String = New String(decoded_char)
        Return decryptedValue
    End Function

End Class
