''' <summary>
''' The attachments of one record (PNLEMPDOC rows of an entity and record key), opened by name
''' with mode, key and entity. Employee attachments (PNLEMPMST) belong to the current employee,
''' company ones to "COMPANY", a vacancy's to "VACANCY"; another record's to its employee, as the
''' desktop counts them (a candidate with none to "CANDIDATE", other records to their key).
''' </summary>
Public Class frmAttachments
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdMain As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .MultiSelect = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
    Friend WithEvents pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Friend WithEvents cmdClose As New Button With {.Text = "&Close"}
    Friend WithEvents cmdOpen As New Button With {.Text = "&Open"}
    Friend WithEvents cmdEdit As New Button With {.Text = "&Edit"}
    Friend WithEvents cmdDelete As New Button With {.Text = "&Delete"}
    Friend WithEvents cmdAdd As New Button With {.Text = "&Add"}

    Private mstrMode As String
    Private mstrEntity As String
    Private mstrKey As String
    Private mstrOwner As String

    Public Sub New()
        Me.Text = "Attachments"
        Me.Size = New Size(700, 400)
        pnlButtons.Controls.AddRange(New Control() {cmdClose, cmdOpen, cmdEdit, cmdDelete, cmdAdd})
        Me.Controls.Add(grdMain)
        Me.Controls.Add(pnlButtons)
    End Sub

    Public Sub GetArguments(ByVal strMode As String, ByVal strSeqId As String, Optional ByVal strEntity As String = "")
        mstrMode = strMode
        mstrKey = Trim(strSeqId)
        mstrEntity = Trim(strEntity)
        Select Case mstrEntity.ToUpper
            Case "PNLEMPMST" : mstrOwner = EMP_ID()
            Case "COMPANY" : mstrOwner = "COMPANY"
            Case "PNLVACANT" : mstrOwner = "VACANCY"
            Case Else
                ' As the desktop counts a row's documents: under the employee the record holds (its
                ' key SEQ_ID, else CODE_ID); with none, a candidate's under CANDIDATE, another's under its key.
                mstrOwner = gfncGetDataItem(mstrEntity, mstrKey, "EMP_ID", If(gfncFieldExists(mstrEntity & ".SEQ_ID"), "SEQ_ID", "CODE_ID"))
                If mstrOwner = String.Empty Then mstrOwner = If(mstrEntity.ToUpper = "PNLCAND", "CANDIDATE", mstrKey)
        End Select
        ' Mode E only shows the list.
        cmdAdd.Enabled = mstrMode <> "E"
        cmdEdit.Enabled = mstrMode <> "E"
        cmdDelete.Enabled = mstrMode <> "E"
        subDisplayGrid()
    End Sub

    Private Sub subDisplayGrid()
        grdMain.DataSource = gfncRecordSetToDataTable(gfncExecute("SELECT SEQ_ID, DOCUMENT_DISPLAY_NAME, DOCUMENT_NAME, STATUS_ID, COMPANY_DOC_CAT FROM PNLEMPDOC WHERE VARIATION_ID = ? AND ENTITY_ID = ? AND EMP_ID = ? AND TRN_SEQ_ID = ? ORDER BY SEQ_ID", "",
                                                                  VARIATION_ID(), mstrEntity, mstrOwner, mstrKey))
    End Sub

    Private Function fncSelected(ByVal strColumn As String) As String
        If grdMain.CurrentRow Is Nothing Then Return String.Empty
        Return Trim(grdMain.CurrentRow.Cells(strColumn).Value.ToString())
    End Function

    ''' <summary>Attaches a file: the row holds the file's path.</summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Using dlg As New OpenFileDialog
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim rsSeq As ADODB.Recordset = gfncExecute("SELECT MAX(SEQ_ID) AS SEQ_ID FROM PNLEMPDOC WHERE VARIATION_ID = ?", "", VARIATION_ID())
            Dim strSeq As String = CStr(Val(gfncGetValue(rsSeq.Fields("SEQ_ID")).ToString()) + 1)
            gfncExecute("INSERT INTO PNLEMPDOC (VARIATION_ID, SEQ_ID, EMP_ID, ENTITY_ID, TRN_SEQ_ID, DOCUMENT_NAME, DOCUMENT_DISPLAY_NAME, STATUS_ID) VALUES (?, ?, ?, ?, ?, ?, ?, 'ALL')", "",
                        VARIATION_ID(), strSeq, mstrOwner, mstrEntity, mstrKey, dlg.FileName, IO.Path.GetFileName(dlg.FileName))
        End Using
        subDisplayGrid()
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        If fncSelected("SEQ_ID") = "" Then Exit Sub
        Dim frmEdit As New frmAttachmentsEdit
        gsubSetFormIcon(frmEdit)
        frmEdit.GetArguments(fncSelected("SEQ_ID"), fncSelected("DOCUMENT_DISPLAY_NAME"), fncSelected("STATUS_ID"), mstrEntity, fncSelected("COMPANY_DOC_CAT"))
        subDisplayGrid()
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If fncSelected("SEQ_ID") = "" Then Exit Sub
        If MsgBox("Remove this attachment?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
        gfncExecute("DELETE FROM PNLEMPDOC WHERE VARIATION_ID = ? AND SEQ_ID = ?", "", VARIATION_ID(), fncSelected("SEQ_ID"))
        subDisplayGrid()
    End Sub

    Private Sub cmdOpen_Click(sender As Object, e As EventArgs) Handles cmdOpen.Click, grdMain.DoubleClick
        If fncSelected("DOCUMENT_NAME") <> "" Then Process.Start(fncSelected("DOCUMENT_NAME"))
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
