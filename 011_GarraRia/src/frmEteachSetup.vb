' Maintains the ETEACH on/off parameter and a per-school key and URL stored in PNLLOCS. On load,
' the on/off state is read from parameters, the radio buttons are set, and GetSettings fills the
' school combo and two lookups keyed by CODE_ID. Picking a school copies its stored key and URL
' into the text boxes from those lookups. Apply writes the edited values back for the selected
' code, then reloads everything from the table.
Imports ADODB
Imports HR.Intranet.Server.Enums
Imports HR.Intranet.Server
Imports HR.Intranet.Server.BusinessLogic
Imports HR.Intranet.Server.Structures
Imports System.Data.SqlClient

Public Class frmEteachSetup

    ''' <summary>
    ''' CODE_ID to ETEACH_KEY and CODE_ID to URL, rebuilt together by every GetSettings call so they
    ''' match the combo items.
    ''' </summary>
    Private schoolKeys As Dictionary(Of String, String)
    Private schoolUrls As Dictionary(Of String, String)
    ''' <summary>
    ''' CODE_ID of the current combo selection, or "" when nothing is selected; btnApply_Click uses
    ''' it in its WHERE clause.
    ''' </summary>
    Private selectedSchool As String

    Public Sub GetArguments()

    End Sub

    Private Sub frmEteachSetup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        gsubSetFormIcon(Me)

        ' ETEACH decides when it is non-empty; ETEACH_KEY is consulted only when ETEACH is empty.
        ' For example, ETEACH "" with ETEACH_KEY "abc" gives enabled, while ETEACH "false" in any
        ' case gives disabled.
        Dim strSingleValue As String = gGetParameter("", "ADM", "ETEACH", "", "")
        Dim strKey As String = gGetParameter("", "ADM", "ETEACH_KEY", "", "")

        Dim isEnabled As Boolean = False
        If strSingleValue.Length > 0 Then
            If strSingleValue.ToUpper <> "NO" And strSingleValue.ToUpper <> "FALSE" Then
                isEnabled = True
            End If
        ElseIf strKey.Length > 0 Then
            If strKey.ToUpper <> "NO" And strKey.ToUpper <> "FALSE" Then
                isEnabled = True
            End If
        End If

        schoolKeys = New Dictionary(Of String, String)
        schoolUrls = New Dictionary(Of String, String)
        lblError.Text = ""
        selectedSchool = ""

        ' Setting Checked raises CheckedChanged on the button that becomes checked, so its handler
        ' also writes ETEACH back as "Yes" or "No".
        SetFormEnabledState(isEnabled)

        GetSettings()

    End Sub

    Private Sub SetFormEnabledState(blEnabled As Boolean)

        rdoEteachOn.Checked = blEnabled
        rdoEteachOff.Checked = Not blEnabled

    End Sub

    Private Sub GetSettings()

        ' Only active rows of the current variation are listed, sorted by description.
        Dim strSQL = String.Format("SELECT CODE_ID, [DESCRIPTION], ETEACH_KEY, [URL] FROM PNLLOCS WHERE USE_STATUS_ID ='A' AND VARIATION_ID='{0}' ORDER BY [DESCRIPTION]", VARIATION_ID())


        Dim rstSchools As New ADODB.Recordset
        cboSchool.Items.Clear()
        schoolKeys.Clear()
        schoolUrls.Clear()
        txtOutput.Text = ""

        If gfncEnquiryRecordSet(strSQL, rstSchools, "") Then

            Dim strCode As String
            Dim strDescription As String
            Dim strKey As String
            Dim strUrl As String


            rstSchools.MoveFirst()
            Do Until rstSchools.EOF

                strCode = rstSchools.Fields("CODE_ID").Value.ToString.Trim
                strDescription = rstSchools.Fields("DESCRIPTION").Value.ToString.Trim
                strKey = rstSchools.Fields("ETEACH_KEY").Value.ToString.Trim
                strUrl = rstSchools.Fields("URL").Value.ToString.Trim

                cboSchool.Items.Add(New EvriMex(strCode, strDescription))
                ' Dictionary.Add throws if two rows share a CODE_ID.
                schoolKeys.Add(strCode, strKey)
                schoolUrls.Add(strCode, strUrl)


                ' The summary box lists only schools that already have a key.
                If strKey.Length > 0 Then
                    Dim strOutput As String = strDescription + " - " + strKey + " - " + strUrl
                    ' Long lines are cut to 160 characters; a 170-character line keeps its first
                    ' 158 characters plus "..".
                    If strOutput.Length > 160 Then
                        strOutput = strOutput.Substring(0, 158) + ".."
                    End If
                    txtOutput.Text += strOutput + vbNewLine
                End If

                rstSchools.MoveNext()
            Loop

        End If

        gsubCloseRecordSet(rstSchools)

    End Sub


    Private Sub rdoEteachOn_CheckedChanged(sender As Object, e As EventArgs) Handles rdoEteachOn.CheckedChanged
        If rdoEteachOn.Checked Then
            gSetParameter("", "ADM", "ETEACH", "Yes")
            SetFormEnabledState(True)
        End If
    End Sub

    Private Sub rdoEteachOff_CheckedChanged(sender As Object, e As EventArgs) Handles rdoEteachOff.CheckedChanged
        If rdoEteachOff.Checked Then
            gSetParameter("", "ADM", "ETEACH", "No")
            SetFormEnabledState(False)
        End If
    End Sub

    Private Sub cboSchool_Changed(sender As Object, e As EventArgs) Handles cboSchool.SelectedIndexChanged

        selectedSchool = ""
        If Not cboSchool.SelectedItem Is Nothing Then
            selectedSchool = cboSchool.SelectedItem.Key
            ' Lookups succeed because the combo items and both dictionaries are filled from the
            ' same rows.
            txtKey.Text = schoolKeys(selectedSchool).ToString()
            txtUrl.Text = schoolUrls(selectedSchool).ToString()
        End If

    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click

        Dim strKey As String = txtKey.Text
        Dim strUrl As String = txtUrl.Text

        lblError.Text = ""

        ' Only a key of exactly 36 characters is saved, so an empty or mistyped key is rejected.
        ' Single quotes are doubled to keep the SQL literals intact.
        If strKey.Length = 36 Then
            gDataUpdate("UPDATE PNLLOCS SET ETEACH_KEY = '" + strKey.Replace("'", "''") + "',  [URL] = '" + strUrl.Replace("'", "''") + "'  WHERE [CODE_ID]='" + selectedSchool.Replace("'", "''") + "' AND VARIATION_ID='" + VARIATION_ID().ToString() + "'", "")
        Else
            lblError.Text = "Keys are 36 characters, please check the key value."
        End If


        ' Reloading clears and refills the combo and the summary box whether or not the update
        ' ran.
        GetSettings()

    End Sub

End Class
