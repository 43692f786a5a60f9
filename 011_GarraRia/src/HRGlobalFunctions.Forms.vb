Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Module HRGlobalFunctions

#Region "Form state"

    ''' <summary>The values of a form's data controls by control path, to tell later whether they changed.</summary>
    Public Function gfncGetFormState(ByVal frm As Control, Optional ByVal strMode As String = "") As Dictionary(Of String, String)
        Dim dicValues As New Dictionary(Of String, String)
        If frm IsNot Nothing Then subFormState(frm, frm.Name, dicValues)
        Return dicValues
    End Function

    Private Sub subFormState(ByVal ctlParent As Control, ByVal strPath As String, ByVal dicValues As Dictionary(Of String, String))
        For Each ctl As Control In ctlParent.Controls
            Dim strKey As String = strPath & "." & ctl.Name
            If TypeOf ctl Is DrarovikXref OrElse TypeOf ctl Is TextBoxBase Then
                dicValues(strKey) = ctl.Text
            ElseIf TypeOf ctl Is ComboBox Then
                dicValues(strKey) = String.Empty & If(DirectCast(ctl, ComboBox).SelectedValue, ctl.Text).ToString
            ElseIf TypeOf ctl Is CheckBox Then
                dicValues(strKey) = DirectCast(ctl, CheckBox).Checked.ToString
            ElseIf TypeOf ctl Is RadioButton Then
                dicValues(strKey) = DirectCast(ctl, RadioButton).Checked.ToString
            ElseIf TypeOf ctl Is DateTimePicker Then
                dicValues(strKey) = DirectCast(ctl, DateTimePicker).Value.ToString("s")
            ElseIf ctl.HasChildren Then
                subFormState(ctl, strKey, dicValues)
            End If
        Next
    End Sub

    Public Function gfncFormStateHasChanged(ByVal frm As Control, ByVal dicValues As Dictionary(Of String, String)) As Boolean
        If dicValues Is Nothing Then Return False
        Dim dicNow As Dictionary(Of String, String) = gfncGetFormState(frm)
        Return dicNow.Count <> dicValues.Count OrElse dicNow.Any(Function(kv) Not dicValues.ContainsKey(kv.Key) OrElse dicValues(kv.Key) <> kv.Value)
    End Function

    ''' <summary>
    ''' Whether a maintenance form may close: 0 closes; 1 keeps it open because the user chose to
    ''' stay after changing data. Enquiry ("E") and delete ("D") forms always close.
    ''' </summary>
    Public Function gfncClosingForm(ByVal frm As Control, ByVal dicValues As Dictionary(Of String, String), ByVal strMode As String, Optional ByVal bolSilent As Boolean = False) As Integer
        If UCase(Trim(strMode)) = "E" OrElse UCase(Trim(strMode)) = "D" Then Return 0
        If Not gfncFormStateHasChanged(frm, dicValues) Then Return 0
        If bolSilent Then Return 1
        Return If(gfncContinue("0002", True), 0, 1)
    End Function

    ''' <summary>Formats a time typed into a box (see gfncFormatTime); a blank box stays blank.</summary>
    Public Sub gsubFormatTime(ByVal ctlTime As Object)
        If Trim(ctlTime.Text) <> String.Empty Then ctlTime.Text = gfncFormatTime(ctlTime.Text)
    End Sub

#End Region

    ''' <summary>A date-time field as text in the current culture; "" when Null.</summary>
    Public Function gfncGetDateTimeValue(ByVal fld As Field) As String
        If fld.Value Is Nothing OrElse IsDBNull(fld.Value) OrElse Not IsDate(fld.Value) Then Return String.Empty
        Return CDate(fld.Value).ToString
    End Function

    ''' <summary>
    ''' Sets employees' mobile passwords from "EMP_ID,password" lines: each password is hashed
    ''' with a new salt into PNLEMPMSTX (MOBILE_PASSWORD, MOBILE_SALT). Blank or short lines are skipped.
    ''' </summary>
    Public Sub gsubUpdateMobilePasswords(ByVal arrLines() As String)
        For Each strLine As String In arrLines
            Dim arrParts() As String = Split(Trim(strLine), ",")
            If arrParts.Length < 2 OrElse Trim(arrParts(0)) = String.Empty Then Continue For
            Dim strSalt As String = HRCryptoFunctions.GenerateSalt()
            gfncExecute("update PNLEMPMSTX set MOBILE_PASSWORD = ?, MOBILE_SALT = ? where VARIATION_ID = ? and EMP_ID = ?", "", HRCryptoFunctions.EncodePassword(Trim(arrParts(1)), strSalt), strSalt, VARIATION_ID(), gfncFormatEMP_ID(arrParts(0)))
        Next
    End Sub

    ''' <summary>The version of this library (GarraRia.dll), e.g. "1.0.0.0".</summary>
    Public Function GetAssemblyVersion() As String
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
    End Function

    ''' <summary>The caption the environment holds for a form item (InitialiseCaptions); "" when none.</summary>
    Public Function FORM_CAPTION(ByVal strLanguage As String, ByVal strModule As String, ByVal strItem As String) As String
        If mobjEnvironment Is Nothing Then Return String.Empty
        Dim dicCaptions As IDictionary(Of String, String) = mobjEnvironment.HREnvironment.Captions
        Return If(dicCaptions.ContainsKey(Trim(strItem)), dicCaptions(Trim(strItem)), String.Empty)
    End Function

    ''' <summary>
    ''' Where an employee's photo is, from the PNL PHOTOLOC setting: a "&lt;DOC_STORE&gt;" setting
    ''' names a stored document (setting text without the marker, then the employee id); otherwise
    ''' the setting is a folder or web address holding "&lt;employee id&gt;.jpg".
    ''' </summary>
    Public Function gfncPhotoLocation(ByVal strEmpId As String, ByVal strPhotoLoc As String, Optional ByVal bolDocStore As Boolean = False) As String
        strEmpId = Trim(strEmpId)
        If bolDocStore Then Return Trim(Replace(strPhotoLoc, "<DOC_STORE>", String.Empty, 1, -1, CompareMethod.Text)) & strEmpId
        strPhotoLoc = Trim(strPhotoLoc)
        If isURL(strPhotoLoc) Then Return strPhotoLoc.TrimEnd("/"c) & "/" & strEmpId & ".jpg"
        Return IO.Path.Combine(strPhotoLoc, strEmpId & ".jpg")
    End Function

End Module
