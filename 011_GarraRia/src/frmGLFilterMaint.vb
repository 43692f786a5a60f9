''' <summary>
''' One general-ledger code filter of a user (ADMGENFR). GetArguments opens it modally in mode I
''' (new), A (amend), E (view) or D (delete) for the given sequence id and user.
''' </summary>
Public Class frmGLFilterMaint
    Inherits System.Windows.Forms.Form

    Friend WithEvents tblMain As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2}
    Friend WithEvents txtGEN_CODE_FILTER As New TextBox With {.Width = 300}
    Friend WithEvents cmdOK As New Button With {.Text = "&OK"}
    Friend WithEvents cmdCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' The mode is one of I, A, E or D. It decides what GetArguments loads and which branch
    ''' cmdOK_Click takes.
    ''' </summary>
    Private mstrMode As String
    Private mstrSeqId As String
    Private mstrUserId As String

    Public Sub New()
        Me.Text = "General Ledger Filter"
        Me.Size = New Size(450, 130)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        tblMain.Controls.Add(New Label With {.Text = "Filter Text", .AutoSize = True}, 0, 0)
        tblMain.Controls.Add(txtGEN_CODE_FILTER, 1, 0)
        tblMain.Controls.Add(cmdOK, 0, 1)
        tblMain.Controls.Add(cmdCancel, 1, 1)
        Me.Controls.Add(tblMain)
        Me.CancelButton = cmdCancel
    End Sub

    Public Sub GetArguments(ByVal strMode As String, ByVal strSeqId As String, ByVal strUserId As String)
        mstrMode = strMode
        mstrSeqId = Trim(strSeqId)
        mstrUserId = Trim(strUserId)
        ' A new filter (I) reads nothing, so the box starts blank. The other modes load the row by
        ' variation and sequence id.
        If mstrMode <> "I" Then
            Dim rs As ADODB.Recordset = gfncExecute("SELECT GEN_CODE_FILTER FROM ADMGENFR WHERE VARIATION_ID = ? AND SEQ_ID = ?", "", VARIATION_ID(), mstrSeqId)
            If Not rs.EOF Then txtGEN_CODE_FILTER.Text = Trim(gfncGetValue(rs.Fields("GEN_CODE_FILTER")).ToString())
        End If
        ' View and delete both show the text read-only. View also hides OK, leaving only Cancel,
        ' and delete relabels OK so the same button removes the row.
        txtGEN_CODE_FILTER.ReadOnly = (mstrMode = "E" Or mstrMode = "D")
        cmdOK.Visible = mstrMode <> "E"
        If mstrMode = "D" Then cmdOK.Text = "&Delete"
        ' ShowDialog blocks until OK or Cancel closes the form, so the caller can refresh its list
        ' straight after GetArguments returns.
        Me.ShowDialog()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Mode E has no branch here. Its OK button is hidden anyway.
        Select Case mstrMode
            Case "I"
                ' Sequence ids are numbered per variation, not per user. With a highest SEQ_ID of
                ' 4 the new row gets 5, which is why amend and delete key on variation and SEQ_ID
                ' alone.
                Dim rs As ADODB.Recordset = gfncExecute("SELECT MAX(SEQ_ID) AS SEQ_ID FROM ADMGENFR WHERE VARIATION_ID = ?", "", VARIATION_ID())
                Dim strSeq As String = CStr(Val(gfncGetValue(rs.Fields("SEQ_ID")).ToString()) + 1)
                gfncExecute("INSERT INTO ADMGENFR (VARIATION_ID, USER_ID, SEQ_ID, GEN_CODE_FILTER) VALUES (?, ?, ?, ?)", "", VARIATION_ID(), mstrUserId, strSeq, txtGEN_CODE_FILTER.Text)
            Case "A"
                gfncExecute("UPDATE ADMGENFR SET GEN_CODE_FILTER = ? WHERE VARIATION_ID = ? AND SEQ_ID = ?", "", txtGEN_CODE_FILTER.Text, VARIATION_ID(), mstrSeqId)
            Case "D"
                gfncExecute("DELETE FROM ADMGENFR WHERE VARIATION_ID = ? AND SEQ_ID = ?", "", VARIATION_ID(), mstrSeqId)
        End Select
        Me.Close()
    End Sub

End Class
