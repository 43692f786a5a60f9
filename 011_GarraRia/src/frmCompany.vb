' Shows a modal company-selection dialog for one user and returns the chosen company's variation
' id, or "USER_CANCELLED" if the user backs out. GetArguments sets the title and logo, fills the
' combo from the user's ADMUCOMP rows, then blocks on ShowDialog. The close, login and keypress
' handlers end that wait, and the cancelled field tells GetArguments which result to return.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class frmCompany
    Private cancelled As Boolean = False

    Public Function GetArguments(ByRef strUser As String) As String

        ' The BUREAU setting is matched case-insensitively on its first letter, so "yes" or "Y"
        ' both turn on the school wording.
        If gfncINI("BUREAU", False).ToUpper.StartsWith("Y") Then
            Me.Text = "School Selection"
            Me.lblCompany.Text = "School"
        End If
        '   see if logo has been set. 
        ' check to see if a parameter has been set
        If String.IsNullOrEmpty(gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty, "")) Then
            '   Use the standard logo 
            picLogo.Load(gfncGetResource(mobjEnvironment.HREnvironment.Config("logo"), ""))
        Else
            '   check to see if there is a specific image file for this logo
            Dim sLogo As String = ""
            sLogo = gfncGetResource(mobjEnvironment.HREnvironment.Config("logo"), "")
            ' Every "logo" in the resource path is replaced, so with ORG_TYP "ABC", ".../logo.png"
            ' becomes ".../logo-ABC.png".
            sLogo = Regex.Replace(sLogo, "logo", "logo-" & gGetParameter(String.Empty, "JSE", "ORG_TYP", String.Empty, ""))
            If File.Exists(sLogo) Then
                picLogo.Load(sLogo)
            Else
                '   No logo has been set so use the default
                picLogo.Load(gfncGetResource(mobjEnvironment.HREnvironment.Config("logo"), ""))
            End If
        End If
        ' Tag keeps the raw user id, while Text shows the display name from USER_NAME.
        txtUSER_ID.Tag = strUser
        txtUSER_ID.Text = USER_NAME(strUser)
        ' Quotes are doubled so an apostrophe in the id does not break the SQL literal.
        Dim strSQL As String = "SELECT * FROM ADMUCOMP WHERE USER_ID = '" & Replace(strUser, "'", "''") & "'"
        Dim rstCompany As New ADODB.Recordset
        Dim colArray As New ArrayList
        Dim colData As New ArrayList
        Dim strCOMP As String = String.Empty
        Dim strCompTitle As String = String.Empty
        Dim strUserComp As String = String.Empty
        Dim strDefaultComp As String = String.Empty

        If gfncEnquiryRecordSet(strSQL, rstCompany, "") Then
            While Not rstCompany.EOF
                strCOMP = CStr(rstCompany.Fields("variation_id").Value)

                strCompTitle = CStr(gfncGetDataItemFromSQL("SELECT DESCRIPTION FROM ADMCOMP WHERE VARIATION_ID = '" & Replace(strCOMP, "'", "''") & "'", "", ""))

                ' If several rows are flagged as default, the last one read wins the initial
                ' selection.
                If gfncDBToStringBoolean(CStr(gfncGetValue(rstCompany.Fields("default_yn"), ""))) = "Y" Then strUserComp = strCOMP

                ' Add to the collection
                colData.Add(New EvriMex(strCOMP, strCompTitle))
                rstCompany.MoveNext()
            End While

            With cboCompany
                .Items.Clear()
                .DataSource = colData
                ' These name EvriMex properties, so SelectedValue yields the variation id
                ' rather than the description.
                .DisplayMember = "Value"
                .ValueMember = "Key"
                .SelectedValue = strUserComp
            End With
        End If

        Me.BringToFront()
        Me.CenterToScreen()
        ' This blocks until a handler closes the form, so the result below is read only after the
        ' user has acted.
        Me.ShowDialog()

        If cancelled Then
            GetArguments = "USER_CANCELLED"
        Else
            GetArguments = CStr(cboCompany.SelectedValue)
        End If
    End Function
    ''' <summary>
    ''' Clears the selection and sets the flag, so GetArguments returns the cancel marker.
    ''' </summary>
    Private Sub cmdCLOSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        cboCompany.SelectedValue = String.Empty
        cancelled = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Leaves cancelled False, so the combo's current value is returned.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Me.Close()
    End Sub
    Private Sub cboCompany_KeyDown(ByVal send As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCompany.KeyPress
        ' Escape acts like the close button, and Enter acts like the login button.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Cancel LoginDialog
            cboCompany.SelectedValue = String.Empty
            cancelled = True
            Me.Close()
        ElseIf e.KeyChar = ChrW(Keys.LineFeed) OrElse e.KeyChar = ChrW(Keys.Return) Then
            Me.Close()
        End If
    End Sub
End Class
