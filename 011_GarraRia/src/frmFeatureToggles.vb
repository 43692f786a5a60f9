' Lists feature toggles joined with their per-template status in a grid, and lets the user search,
' set one toggle's status for one template on or off, and open an add or edit form.
' GetAllFeatureToggles and SearchFeatureToggles both fill the shared lstToggles field through
' GetToggleList and return it, so a failed or skipped query leaves the previous list in place.
' Activate and Deactivate each run one UPDATE and then reload with whichever read matches the
' search box. Button availability follows the grid selection and is reset on load and when the
' search is cleared.
Imports ADODB

Public Class frmFeatureToggles


    ''' <summary>
    ''' Result of the last successful read, shared by both query functions; btnSearch_Click binds
    ''' this field directly rather than the search function's return value.
    ''' </summary>
    Public lstToggles As List(Of FeatureToggle) = New List(Of FeatureToggle)

    Public Const ToggleId As String = "TOGGLE_ID"
    Public Const TemplateId As String = "TEMPLATE_ID"
    Public Const TemplateStatus As String = "STATUS"
    Public Const CreatedDate As String = "CREATEDE_DATE"
    Public Const ToggleCode As String = "TOGGLE_CODE"
    Public Const ToggleDesc As String = "TOGGLE_DESC"
    Public Const ActiveCode As String = "ACTIVATION_CODE"
    Public Const FeatureStatus As String = "IS_ACTIVE"
    Public Const FeatureStatusId As String = "STATUS_ID"
    Private Sub frmFeatureToggles_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        grdToggles.DataSource = GetAllFeatureToggles()
        grdToggles.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        ' With no selected row there is nothing to act on, so the action buttons start disabled
        ' until grdToggles_SelectionChanged enables them.
        If grdToggles.SelectedRows.Count <= 0 Then
            btnActivate.Enabled = False
            btnDeactivate.Enabled = False
            btnEditToggle.Enabled = False
        End If

    End Sub
    Private Function GetAllFeatureToggles() As List(Of FeatureToggle)
        Dim strSQL As String
        Dim rs As Recordset
        Try
            ' Only features with IS_ACTIVE = 1 are listed, one row per status record, ordered by
            ' STATUS_ID.
            strSQL = "SELECT * FROM ADMFEATSTATUS s INNER JOIN ADMFEATURE f ON s.TOGGLE_ID = f.TOGGLE_ID WHERE f.IS_ACTIVE = 1 ORDER BY s.STATUS_ID"
            If gfncEnquiryRecordSet(strSQL, rs, "") Then
                lstToggles = GetToggleList(rs)
            End If
            ' If the query fails or throws, the previous list is returned; an exception is shown in
            ' the status label.
            Return lstToggles
        Catch ex As System.Exception
            lblStatus.Text = ex.Message
            Return lstToggles
        End Try
    End Function

    Private Function SearchFeatureToggles(searchText As String) As List(Of FeatureToggle)
        Dim strSQL As String
        Dim rs As Recordset

        Try
            ' An empty search text skips the query and returns lstToggles unchanged.
            If Not searchText.Equals(String.Empty) Then
                ' Single quotes are doubled so the text stays inside the SQL string literals; the
                ' same text is matched as a substring of code, description, activation code and
                ' template id.
                Dim safeText As String = searchText.Replace("'", "''")
                strSQL = "SELECT * FROM ADMFEATSTATUS s INNER JOIN ADMFEATURE f ON s.TOGGLE_ID = f.TOGGLE_ID
                                              WHERE (TOGGLE_CODE Like '%" & safeText & "%' OR TOGGLE_DESC Like '%" & safeText & "%' 
                                              OR ACTIVATION_CODE like '%" & safeText & "%'OR TEMPLATE_ID LIKE'%" & safeText & "%') 
                                              AND f.IS_ACTIVE = 1 ORDER BY s.STATUS_ID"
                If gfncEnquiryRecordSet(strSQL, rs, "") OrElse rs.State = ObjectStateEnum.adStateOpen Then
                    lstToggles = GetToggleList(rs)
                End If
            End If

            Return lstToggles
        Catch ex As System.Exception
            lblStatus.Text = ex.Message
            Return lstToggles
        End Try
    End Function
    Private Function GetToggleList(rs As Recordset) As List(Of FeatureToggle)
        Dim lst As New List(Of FeatureToggle)
        ' An empty recordset yields an empty list, which then replaces lstToggles in the calling
        ' function.
        If rs.RecordCount > 0 Then
            While Not rs.EOF
                Dim toggle As New FeatureToggle

                Dim isActive As Boolean
                toggle.ToggleId = gfncGetValue(rs.Fields(ToggleId), "").ToString
                toggle.Code = gfncGetValue(rs.Fields(ToggleCode), "").ToString
                toggle.TemplateId = gfncGetValue(rs.Fields(TemplateId), "").ToString
                toggle.ActivationCode = gfncGetValue(rs.Fields(ActiveCode), "").ToString
                toggle.StatusId = gfncGetValue(rs.Fields(FeatureStatusId), "").ToString

                ' Convert.ToBoolean on a string accepts only "True" or "False" text; anything else
                ' throws, and the exception reaches the caller's Catch before lstToggles is
                ' reassigned.
                isActive = Convert.ToBoolean(gfncGetValue(rs.Fields(FeatureStatus), "").ToString)

                ' Status is True when the template STATUS matches IS_ACTIVE: since the query keeps
                ' IS_ACTIVE = 1, STATUS True gives True and STATUS False gives False.
                If Convert.ToBoolean(gfncGetValue(rs.Fields(TemplateStatus), "").ToString) <> isActive Then
                    toggle.Status = False
                Else
                    toggle.Status = True
                End If
                toggle.ToggleDescription = gfncGetValue(rs.Fields(ToggleDesc), "").ToString
                lst.Add(toggle)
                rs.MoveNext()
            End While


        End If
        Return lst
    End Function
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' The return value is ignored; the grid is rebound to lstToggles, which the search either
        ' replaced or left as it was.
        SearchFeatureToggles(txtSearch.Text)


        grdToggles.DataSource = lstToggles
    End Sub
    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click
        Dim strTemplateId As String
        Dim strToggleId As String
        Dim strSQL As String
        If grdToggles.SelectedRows.Count > 0 Then
            lblStatus.Text = String.Empty
            ' Cell 0 (hidden by DataBindingComplete) is read as the toggle id and cell 5 as the
            ' template id, so these indexes must follow the bound column order.
            strToggleId = grdToggles.SelectedRows(0).Cells(0).Value.ToString
            strTemplateId = grdToggles.SelectedRows(0).Cells(5).Value.ToString

            If Not strToggleId.Equals(String.Empty) Then
                ' The toggle id is inserted unquoted as a number, while the template id is quoted
                ' with its single quotes doubled; only the status row for that toggle and template
                ' is set to 1.
                strSQL = "UPDATE ADMFEATSTATUS SET STATUS = 1 WHERE TOGGLE_ID = " & strToggleId & " AND TEMPLATE_ID = '" & strTemplateId.Replace("'", "''") & "'"
                gDataUpdate(strSQL, "")
            End If

            ' Reloading with the current search text keeps the grid showing the same filter, now
            ' with the new status.
            If txtSearch.Text.Equals(String.Empty) Then
                grdToggles.DataSource = GetAllFeatureToggles()
            Else
                grdToggles.DataSource = SearchFeatureToggles(txtSearch.Text)
            End If
        Else
            lblStatus.Text = "No Record Selected"
        End If


    End Sub
    Private Sub btnDeactivate_Click(sender As Object, e As EventArgs) Handles btnDeactivate.Click
        Dim strTemplateId As String
        Dim strToggleId As String
        Dim strSQL As String
        If grdToggles.SelectedRows.Count > 0 Then

            lblStatus.Text = String.Empty
            strToggleId = grdToggles.SelectedRows(0).Cells(0).Value.ToString
            strTemplateId = grdToggles.SelectedRows(0).Cells(5).Value.ToString

            If Not strToggleId.Equals(String.Empty) Then
                strSQL = "UPDATE ADMFEATSTATUS SET STATUS = 0 WHERE TOGGLE_ID = " & strToggleId & " AND TEMPLATE_ID = '" & strTemplateId.Replace("'", "''") & "'"
                gDataUpdate(strSQL, "")
            End If

            If txtSearch.Text.Equals(String.Empty) Then
                grdToggles.DataSource = GetAllFeatureToggles()
            Else
                grdToggles.DataSource = SearchFeatureToggles(txtSearch.Text)
            End If
        Else
            lblStatus.Text = "No Record Selected"
        End If

    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        Dim frm As New frmAddFeatureToggle
        ' Passes an empty id, whereas btnEditToggle_Click passes the value of hidden cell 6.
        frm.LoadForm("")

    End Sub

    Private Sub grdToggles_SelectionChanged(sender As Object, e As EventArgs) Handles grdToggles.SelectionChanged
        ' Each selected row overwrites the button states, so when several rows are selected the
        ' last one processed decides; cell 4's text is converted to Boolean, and True enables only
        ' Deactivate.
        For Each row As DataGridViewRow In grdToggles.SelectedRows
            If row.Cells(4).Value.ToString Then
                btnActivate.Enabled = False
                btnDeactivate.Enabled = True
            Else
                btnActivate.Enabled = True
                btnDeactivate.Enabled = False
            End If
            btnEditToggle.Enabled = True
        Next
    End Sub

    Private Sub btnClearSearch_Click(sender As Object, e As EventArgs) Handles btnClearSearch.Click
        txtSearch.Text = String.Empty
        grdToggles.DataSource = GetAllFeatureToggles()
        ' Selection is cleared after rebinding, so all three action buttons are disabled to match.
        grdToggles.ClearSelection()

        btnEditToggle.Enabled = False
        btnActivate.Enabled = False
        btnDeactivate.Enabled = False
    End Sub

    Private Sub grdToggles_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles grdToggles.DataBindingComplete
        ' Columns 0 and 6 are hidden but are still read by index in the activate, deactivate and
        ' edit handlers.
        grdToggles.Columns(0).Visible = False
        grdToggles.Columns(6).Visible = False
    End Sub

    Private Sub grdToggles_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdToggles.CellClick
        ' A click that leaves no current cell clears any selection; SelectionChanged then loops
        ' over no rows and leaves the button states as they were.
        If grdToggles.CurrentCell Is Nothing Then
            grdToggles.ClearSelection()

        End If
    End Sub

    Private Sub btnEditToggle_Click(sender As Object, e As EventArgs) Handles btnEditToggle.Click
        Dim frm As New frmAddFeatureToggle
        If grdToggles.SelectedRows.Count > 0 Then
            ' Cell 6 of the first selected row is the id handed to the edit form.
            Dim sId = grdToggles.SelectedRows(0).Cells(6).Value.ToString
            frm.LoadForm(sId)

        End If
    End Sub
    ''need to overwirte the hashed 
    Private Sub grdToggles_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grdToggles.CellFormatting
        ' Column 3 is shown as a fixed row of asterisks; only the displayed text changes, and the
        ' bound value stays as loaded.
        If e.ColumnIndex = 3 Then
            e.Value = "****************"
            e.FormattingApplied = True
        End If
    End Sub
End Class
