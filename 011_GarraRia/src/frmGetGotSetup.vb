Public Class frmGetGotSetup

    Public Sub GetArguments()

    End Sub

    Private Sub frmGetGotSetup_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        lblMessages.Text = ""
        gsubSetFormIcon(Me)

        Dim strValue As String = gGetParameter("", "ADM", "GETGOT", "", "")
        Dim blEnabled As Boolean = False
        ' An empty value means off; any other stored value except "NO", in any letter case, means
        ' on, so "Yes", "yes" or "1" all enable it.
        If strValue.Length > 0 Then
            If Not strValue.ToUpper = "NO" Then blEnabled = True 'some value is stored - if not 'NO' then set as enabled
        End If
        SetFormEnabledState(blEnabled)

        GetSettings()
    End Sub

    Private Sub SetFormEnabledState(blEnabled As Boolean)
        'comms purposes is actually On
        rdoGetGotOn.Checked = blEnabled
        ' Both buttons are set explicitly so exactly one is checked after load.
        rdoGetGotOff.Checked = Not blEnabled
    End Sub

    Private Sub GetSettings()
        'get saved values

        'App Id
        Dim strAppId As String = gGetParameter("", "ADM", "GETGOT_ID", "", "")
        'Api Key
        Dim strKey As String = gGetParameter("", "ADM", "GETGOT_KEY", "", "")
        'Url
        Dim strUrl As String = gGetParameter("", "ADM", "GETGOT_ADD", "", "")
        'Login - Uploads
        Dim strLoginUp As String = gGetParameter("", "ADM", "GETGOT_UL", "", "")
        'Login - Downloads
        Dim strLoginDn As String = gGetParameter("", "ADM", "GETGOT_DL", "", "")

        txtAppId.Text = strAppId
        txtKey.Text = strKey
        txtUrl.Text = strUrl
        txtLoginUpl.Text = strLoginUp
        txtLoginDown.Text = strLoginDn
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim blEnabled As Boolean = rdoGetGotOn.Checked 'comms purposes is actually On

        Dim strAppId As String = txtAppId.Text
        Dim strKey As String = txtKey.Text
        Dim strUrl As String = txtUrl.Text
        Dim strLoginUp As String = txtLoginUpl.Text
        Dim strLoginDn As String = txtLoginDown.Text

        ' When switched on with any field empty, nothing at all is saved, not even the on/off
        ' flag, so the stored state stays as it was before Apply.
        If blEnabled Then
            'check that all fields have a value
            If strAppId.Length > 0 And strKey.Length > 0 And strUrl.Length > 0 And strLoginUp.Length > 0 And strLoginDn.Length > 0 Then
                ' A field holding only spaces has Length > 0 and passes the check above.
                gSetParameter("", "ADM", "GETGOT", "Yes") 'GetGot Enabled
                gSetParameter("", "ADM", "GETGOT_ID", strAppId) 'app id
                gSetParameter("", "ADM", "GETGOT_KEY", strKey) 'api key
                gSetParameter("", "ADM", "GETGOT_ADD", strUrl) 'url
                gSetParameter("", "ADM", "GETGOT_UL", strLoginUp) 'login upload
                gSetParameter("", "ADM", "GETGOT_DL", strLoginDn) 'login download

                lblMessages.ForeColor = Color.Green
                lblMessages.Text = "Saved successfully. Menu changes take effect after re-entering the recruitment module. "
            Else
                'inform user needs all fields to be completed
                lblMessages.ForeColor = Color.Red
                lblMessages.Text = "Please complete all fields to enable this feature."
            End If

        Else
            ' Switching off saves the fields as typed without checking them, blanks included, so
            ' partial values are kept for enabling later.
            gSetParameter("", "ADM", "GETGOT", "No") 'GetGot Not Enabled - onscreen Off
            gSetParameter("", "ADM", "GETGOT_ID", strAppId) 'app id
            gSetParameter("", "ADM", "GETGOT_KEY", strKey) 'api key
            gSetParameter("", "ADM", "GETGOT_ADD", strUrl) 'url
            gSetParameter("", "ADM", "GETGOT_UL", strLoginUp) 'login upload
            gSetParameter("", "ADM", "GETGOT_DL", strLoginDn) 'login download

            lblMessages.ForeColor = Color.Green
            lblMessages.Text = "Saved successfully. Menu changes take effect after re-entering the recruitment module. "
        End If

    End Sub

End Class
