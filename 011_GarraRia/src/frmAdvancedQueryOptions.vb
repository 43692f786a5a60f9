''' <summary>
''' Loads one ADMGRIDH row into a dialog by its code, lets the user edit its description, query
''' type, access flags and main table, and writes the row back. GetArguments must run first, because
''' it fills txtCodeID, which the submit handler later uses as the update key. It also binds the
''' query type list that the submit handler reads. The access checkboxes are enabled only when the
''' row's USER_ID equals the passed seqID. The data-item checkbox is hidden for non-developer users.
''' The main table can be edited only after ticking ChkEnt, which shows a warning.
''' </summary>
Public Class frmAdvancedQueryOptions

    Private strSQL As String
    Private rsADMGRIDH As ADODB.Recordset

    ''' <summary>
    ''' mode is never read. If gfncEnquiryRecordSet does not return True, no control is filled and
    ''' the query type list stays unbound.
    ''' </summary>
    Public Sub GetArguments(Optional ByVal mode As String = "", Optional ByVal seqID As String = "", Optional ByVal entity As String = "")
        ' Doubling single quotes keeps a code that contains one inside the literal, so O'B becomes
        ' 'O''B'.
        strSQL = "SELECT DESCRIPTION, QUERY_TYPE, ACCESS_BY_ALL, APPLY_ACCESS_fILTER, ENTITY_ID, USER_ID FROM ADMGRIDH WHERE CODE_ID = '" & entity.Replace("'", "''") & "'"
        If gfncEnquiryRecordSet(strSQL, rsADMGRIDH, "") = True Then
            rsADMGRIDH.MoveFirst()
            txtCodeID.Text = entity
            txtQueryDisplay.Text = gfncGetValue(rsADMGRIDH.Fields.Item("DESCRIPTION"), "")

            ' An empty stored flag skips the block and leaves the checkbox in its designed state.
            If gfncGetValue(rsADMGRIDH.Fields.Item("ACCESS_BY_ALL"), "") <> "" Then
                ' The stored text is first assigned straight to the Boolean property. A value like
                ' "Y" fails that conversion and falls to the catch block, where Y or YES in any
                ' case means checked and anything else unchecked.
                Try : chkboxAccessByAll.Checked = gfncGetValue(rsADMGRIDH.Fields.Item("ACCESS_BY_ALL"), "")
                Catch ex As Exception
                    If gfncGetValue(rsADMGRIDH.Fields.Item("ACCESS_BY_ALL"), "").ToString.ToUpper = "Y" Or
                        gfncGetValue(rsADMGRIDH.Fields.Item("ACCESS_BY_ALL"), "").ToString.ToUpper = "YES" Then
                        chkboxAccessByAll.Checked = True
                    Else
                        chkboxAccessByAll.Checked = False
                    End If
                End Try
            End If
            If gfncGetValue(rsADMGRIDH.Fields.Item("APPLY_ACCESS_fILTER"), "") <> "" Then
                Try : chkboxDataItemAccess.Checked = gfncGetValue(rsADMGRIDH.Fields.Item("APPLY_ACCESS_fILTER"), "")
                Catch ex As Exception
                    If gfncGetValue(rsADMGRIDH.Fields.Item("APPLY_ACCESS_fILTER"), "").ToString.ToUpper = "Y" Or
                    gfncGetValue(rsADMGRIDH.Fields.Item("APPLY_ACCESS_fILTER"), "").ToString.ToUpper = "YES" Then
                        chkboxDataItemAccess.Checked = True
                    Else
                        chkboxDataItemAccess.Checked = False
                    End If
                End Try
            End If

            If gfncGetValue(rsADMGRIDH.Fields.Item("ENTITY_ID"), "") <> "" Then
                Try : txtEntity.Text = gfncGetValue(rsADMGRIDH.Fields.Item("ENTITY_ID"), "")
                Catch ex As Exception
                    txtEntity.Text = ""
                End Try
            End If

            ' The entity box stays locked on every load until the user ticks ChkEnt and sees its
            ' warning.
            ChkEnt.Checked = False

            If USER_TYPE() <> CClass.csCLASS_DEVELOPER Then
                chkboxDataItemAccess.Visible = False
            End If

            Dim dtComboTypes As DataTable

            dtComboTypes = New DataTable
            dtComboTypes.Columns.Add("Text", GetType(String))
            dtComboTypes.Columns.Add("Value", GetType(String))
            dtComboTypes.Rows.Add("User", "Q")
            dtComboTypes.Rows.Add("Application Function", "F")
            dtComboTypes.Rows.Add("User Def. SQL", "U")
            dtComboTypes.Rows.Add("Self Service", "V")
            dtComboTypes.Rows.Add("Authorised User", "X")
            dtComboTypes.Rows.Add("User Groups", "W")

            ' The list must be bound before SelectedValue is set, because SelectedValue is matched
            ' against the Value column. A stored "F " is trimmed to "F" and selects Application
            ' Function.
            cboQueryType.DataSource = dtComboTypes
            cboQueryType.DisplayMember = "Text"
            cboQueryType.ValueMember = "Value"

            cboQueryType.SelectedValue = Trim(gfncGetValue(rsADMGRIDH.Fields.Item("QUERY_TYPE"), ""))

            ' The comparison is an exact string match, so only the row's owner can change either
            ' access flag.
            If gfncGetValue(rsADMGRIDH.Fields.Item("USER_ID"), "") <> seqID Then
                chkboxAccessByAll.Enabled = False
                chkboxDataItemAccess.Enabled = False
            Else
                chkboxAccessByAll.Enabled = True
                chkboxDataItemAccess.Enabled = True
            End If

            gsubCloseRecordSet(rsADMGRIDH)
        End If
    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        Dim strAccessByAll As String
        Dim strDataItemAccess As String
        Dim strDescription As String
        Dim strFormatting As String

        ' Checkbox states are saved as Y or N, which GetArguments maps back through its catch
        ' branch.
        If chkboxAccessByAll.Checked Then
            strAccessByAll = "Y"
        Else
            strAccessByAll = "N"
        End If
        If chkboxDataItemAccess.Checked Then
            strDataItemAccess = "Y"
        Else
            strDataItemAccess = "N"
        End If'FORMATTING


        ' Apostrophes are doubled so the description stays inside its quoted SQL literal.
        If txtQueryDisplay.Text.Contains("'") Then
            strDescription = txtQueryDisplay.Text.Replace("'", "''")
        Else
            strDescription = txtQueryDisplay.Text
        End If

        ' Self Service and Authorised User set FORMATTING to 'D', while every other type clears it
        ' to NULL. The fragment ends in a comma and space so it slots in before ENTITY_ID.
        If cboQueryType.SelectedValue = "X" Or cboQueryType.SelectedValue = "V" Then
            strFormatting = "FORMATTING = 'D', "
        Else
            strFormatting = "FORMATTING = NULL, "
        End If

        ' The WHERE key comes from txtCodeID as filled by GetArguments, not from anything the user
        ' can edit here.
        strSQL = "UPDATE ADMGRIDH SET DESCRIPTION = '" & strDescription & "', " &
            "QUERY_TYPE = '" & cboQueryType.SelectedValue & "', " &
            "ACCESS_BY_ALL = '" & strAccessByAll & "', " &
            "APPLY_ACCESS_FILTER = '" & strDataItemAccess & "', " &
            strFormatting &
            "ENTITY_ID = '" & txtEntity.Text.Replace("'", "''") & "' " &
            "WHERE CODE_ID = '" & txtCodeID.Text.Replace("'", "''") & "'"
        gDataUpdate(strSQL, "")
        Call MsgBox("Query Updated", MsgBoxStyle.OkOnly, "Updated")
        Me.Close()
    End Sub

    Private Sub ChkEnt_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEnt.CheckedChanged
        ' The warning appears each time the box is ticked, and unticking locks the entity box
        ' again.
        If ChkEnt.Checked Then
            gsubMessage("WARNING - Changing the main table may adversely effect this query!", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtEntity.Enabled = True
        Else
            txtEntity.Enabled = False
        End If
    End Sub
End Class
