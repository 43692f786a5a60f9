''' <summary>
''' Edits one attachment row in PNLEMPDOC: its status and, for company entities, its document
''' category. GetArguments stores trimmed copies of the caller's values in the fields, fills the
''' controls and opens the form modally. The checkbox handler keeps mstrDOCUMENT_STATUS in step with
''' the box, and cmdSave_Click builds one UPDATE statement from that field and the controls. The
''' name box is disabled, so the name written back is the one passed in.
''' </summary>
Public Class frmAttachmentsEdit
    Dim mstrDocumentSEQ_ID As String
    Dim mstrDOCUMENT_NAME As String
    Dim mstrDOCUMENT_STATUS As String
    Dim mstrEntity As String
    Dim mstrCompanyDocCategory As String

    Public Sub GetArguments(ByVal strDocumentSEQ_ID As String, ByRef strDocumentName As String, ByRef strDocumentStatus As String,
                            ByVal strEntity As String, ByVal strCompanyDocCategory As String)
        ' Trimmed values are the ones used later, so SEQ_ID in the save's WHERE clause carries no
        ' surrounding spaces.
        mstrDocumentSEQ_ID = Trim(strDocumentSEQ_ID)
        mstrDOCUMENT_NAME = Trim(strDocumentName)
        mstrDOCUMENT_STATUS = Trim(strDocumentStatus)
        mstrEntity = Trim(strEntity)
        mstrCompanyDocCategory = Trim(strCompanyDocCategory)

        txtDocumentName.Text = mstrDOCUMENT_NAME
        ' Checking the box fires chkDrarovikOnly_CheckedChanged, which sets WA; setting an already
        ' unchecked box to False fires nothing, so any other status is kept until the user toggles
        ' it.
        If mstrDOCUMENT_STATUS = "WA" Then
            chkWindowsAppOnly.Checked = True
        Else
            chkWindowsAppOnly.Checked = False
        End If

        txtDocumentName.Enabled = False

        If mstrEntity.ToUpper = "COMPANY" Then
            gsubPopulateDDL(cboCompanyDocCat, "ADMDOCCAT", "", False, True, "", "A")
            cboCompanyDocCat.SelectedValue = mstrCompanyDocCategory
        Else
            lblCompanyDocCat.Visible = False
            cboCompanyDocCat.Enabled = False
            cboCompanyDocCat.Visible = False

            ' Shrinks the window because the category row is hidden.
            Me.Size = New Size(405, 140)
        End If

        ' Blocks until Save or Close closes the form.
        Me.ShowDialog()

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim strSqlInsert As String = ""
        Dim strSqlWhere As String = ""

        ' Doubling apostrophes keeps a name like it's intact as it''s inside the SQL literal. The
        ' status written is whatever the field holds: the passed value, or WA/ALL once the box has
        ' changed.
        strSqlInsert = "update PNLEMPDOC set DOCUMENT_NAME = '" & Replace(txtDocumentName.Text, "'", "''") & "', " &
            " DOCUMENT_DISPLAY_NAME = '" & Replace(txtDocumentName.Text, "'", "''") & "', " &
            "STATUS_ID = '" & mstrDOCUMENT_STATUS & "'"


        'File Category
        If cboCompanyDocCat.SelectedItem IsNot Nothing Then
            ' COMPANY_DOC_CAT is only set when a selected item has a key; otherwise the column
            ' keeps its stored value.
            If cboCompanyDocCat.SelectedItem.key <> Nothing Then
                strSqlInsert = strSqlInsert & ",  COMPANY_DOC_CAT = '" & Replace(CStr(cboCompanyDocCat.SelectedItem.key), "'", "''") & "'"
            End If
        End If

        ' The row is matched on both VARIATION_ID() and the trimmed SEQ_ID.
        strSqlWhere = " where VARIATION_ID = '" & VARIATION_ID() & "'" &
                " and SEQ_ID = '" & Replace(mstrDocumentSEQ_ID, "'", "''") & "'"

        gDataUpdate(strSqlInsert & strSqlWhere, "")

        MsgBox("Your amendment has been successfully saved.", MsgBoxStyle.Information, "Edit Attachment")

        ' Closing here lets ShowDialog in GetArguments return.
        MyBase.Close()
    End Sub

    Private Sub Close_Click(sender As Object, e As EventArgs) Handles Close.Click
        MyBase.Close()
    End Sub

    Private Sub chkDrarovikOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsAppOnly.CheckedChanged
        ' Runs for user clicks and for the programmatic check in GetArguments.
        If chkWindowsAppOnly.Checked = True Then
            mstrDOCUMENT_STATUS = "WA"
        Else
            mstrDOCUMENT_STATUS = "ALL"
        End If
    End Sub
End Class
