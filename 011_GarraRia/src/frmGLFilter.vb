' Shows the ADMGENFR filter rows for the current variation in a read-only grid, optionally
' narrowed to the user ID typed in txtUSER_ID. The User Name column displays names looked up from
' ADMUSER. The New, Amend, View and Delete buttons pass a mode letter and the chosen user and
' sequence IDs to a fresh frmGLFilterMaint. The Import button opens an import dialog for ADMGENFR.
' subDisplayGrid is the single refresh path, and it runs again after each of these actions and
' whenever the filter text changes.
Imports System.Windows.Forms
Imports ADODB
Imports Janus.Windows.GridEX

Public Class frmGLFilter

  ''' <summary>
  ''' A new instance is assigned on every subCallForm call, so no maintenance state carries over
  ''' between actions.
  ''' </summary>
  Private frmGLFilterMaint As frmGLFilterMaint
  Private Sub frmGLFilter_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    txtUSER_ID.Enabled = True
    Call subDisplayGrid()

  End Sub

  Private Sub subDisplayGrid()
    Dim strSQLQuery As String
    Dim rsTmp As ADODB.Recordset
    Dim datData As DataSet

    strSQLQuery =
      "SELECT RTRIM(LTRIM(USER_ID)) AS USER_ID, SEQ_ID, RTRIM(LTRIM(GEN_CODE_FILTER)) AS GEN_CODE_FILTER " &
      "FROM ADMGENFR " &
      "WHERE VARIATION_ID = '" & VARIATION_ID() & "' "

    ' Single quotes in the typed ID are doubled so that a value like O'Hara still forms valid SQL
    ' and matches.
    If txtUSER_ID.Text <> "" Then
      strSQLQuery = strSQLQuery &
                    "AND USER_ID = '" & Replace(txtUSER_ID.Text, "'", "''") & "'"
    End If

    datData = New DataSet

    ' If the enquiry fails, the grid structure is cleared so that columns from an earlier load do
    ' not linger.
    If (gfncEnquiryDataSet(strSQLQuery, datData)) Then
      gexMain.DataSource = datData.Tables("DATASET")

      With gexMain
        .DataSource = datData.Tables("DATASET")
        ' RetrieveStructure rebuilds the columns from the table, so the captions, visibility and
        ' value list below are applied again on every refresh. SEQ_ID is hidden but stays readable
        ' for subCallForm.
        .RetrieveStructure(True)
        .VisualStyle = VisualStyle.Office2007
        .AlternatingColors = True
        .GridLines = 4
        .GroupByBoxVisible = False
        .AllowEdit = InheritableBoolean.False
        .ColumnAutoResize = True

        .RootTable.Columns("USER_ID").Caption = "User Name"
        .RootTable.Columns("USER_ID").Visible = True

        .RootTable.Columns("SEQ_ID").Caption = "Sequence Id"
        .RootTable.Columns("SEQ_ID").Visible = False


        .RootTable.Columns("GEN_CODE_FILTER").Caption = "Filter Text"
        .RootTable.Columns("GEN_CODE_FILTER").Visible = True

        rsTmp = New ADODB.Recordset
        strSQLQuery = "SELECT USER_ID,NAME FROM ADMUSER"

        If (gfncEnquiryRecordSet(strSQLQuery, rsTmp, "")) Then
          Dim ListItem As GridEXValueListItem
          ' The value list maps each stored USER_ID to its NAME. Both are trimmed to match the
          ' trimmed IDs from the first query.
          .RootTable.Columns("USER_ID").HasValueList = True
          Do While Not rsTmp.EOF
            ListItem = New GridEXValueListItem
            ListItem.Value = Trim(gfncGetValue(rsTmp.Fields("USER_ID"), "S"))
            ListItem.Text = Trim(gfncGetValue(rsTmp.Fields("NAME"), "S"))
            .RootTable.Columns("USER_ID").ValueList.Add(ListItem)
            rsTmp.MoveNext()
          Loop
        End If
        ' The two visible columns split the grid width 30/70. For example, a 500-pixel grid gives
        ' 150 and 350.
        .RootTable.Columns("USER_ID").Width = gexMain.Width * 0.3
        .RootTable.Columns("GEN_CODE_FILTER").Width = gexMain.Width * 0.7

        Call gsubCloseRecordSet(rsTmp)
      End With
    Else
      gexMain.ClearStructure()
    End If

    gexMain.Refresh()

  End Sub

  Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
    Call subCallForm("I")
  End Sub

  Private Sub cmdAmend_Click(sender As Object, e As EventArgs) Handles cmdAmend.Click
    Call subCallForm("A")
  End Sub

  Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
    Call subCallForm("E")
  End Sub

  Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
    Call subCallForm("D")
  End Sub

  Private Sub cmdCLOSE_Click(sender As Object, e As EventArgs) Handles cmdCLOSE.Click
    Me.Close()
  End Sub

  Private Sub subCallForm(ByVal strMode As String)
    Dim strUserID As String
    Dim strSeqID As String

    frmGLFilterMaint = New frmGLFilterMaint

    Call gsubSetFormIcon(frmGLFilterMaint)

    ' Insert works even when the grid is empty. Other modes need at least one row; otherwise
    ' nothing happens and no message appears.
    If (strMode = "I") OrElse (gexMain.RowCount >= 1) Then

      ' A typed user ID takes precedence over the user of the selected grid row.
      strUserID = txtUSER_ID.Text

      If strUserID = "" Then
        strUserID = gfncColumnValue(gexMain, "USER_ID")
      End If

      If (strUserID = "") Then
        Call gsubMessage("Please select a User", "Drarovik HR", MsgBoxStyle.OkOnly)
        txtUSER_ID.Focus()
        Exit Sub
      End If

      If (strMode = "I") Then
        Call frmGLFilterMaint.GetArguments("I", "", strUserID)
      Else

        ' The hidden SEQ_ID of the selected row identifies the record to amend, view or delete.
        strSeqID = gfncColumnValue(gexMain, "SEQ_ID")

        If (strSeqID = "") Then
          Call gsubMessage("No record selected", "Drarovik HR", MsgBoxStyle.OkOnly)
          Exit Sub
        End If

        Call frmGLFilterMaint.GetArguments(strMode, strSeqID, strUserID)

      End If
      Call subDisplayGrid()
    End If
  End Sub

  Private Sub Clear_Click(sender As Object, e As EventArgs) Handles Clear.Click
    txtUSER_ID.Text = String.Empty
    Call subDisplayGrid()
  End Sub

  ''' <summary>
  ''' Every change to the text re-runs both database queries.
  ''' </summary>
  Private Sub txtUSER_ID_ValueChanged(sender As Object, e As ValueChangedEventArgs) Handles txtUSER_ID.ValueChanged
    Call subDisplayGrid()
  End Sub

  Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
    Dim frmImportDefinitions As New frmImportDefinitions
    gsubSetFormIcon(frmImportDefinitions)

    ' The dialog is pointed at the ADMGENFR table, and the grid is reloaded after the dialog is
    ' disposed.
    frmImportDefinitions.GetArguments("ADMGENFR")
    frmImportDefinitions.ShowDialog()
    frmImportDefinitions.Dispose()

    Call subDisplayGrid()
  End Sub

End Class
