Imports GarraRia
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Bureau Workbench: records the chosen workflow action (ADMWFACTIONS) as the last
''' action of each payroll organisation selected in the PAYORGS grid; organisations that could not
''' be updated are listed in frmBureauProcessErrors.
''' </summary>
Public Class frmBureauProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form is shown, since Load reads its Count and Process walks its rows.
    ''' </summary>
    Public selectedRows As SelectedRowsCollection

    Private WithEvents cboAction As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
    Private WithEvents btnProcess As New Button With {.Text = "Process", .Dock = DockStyle.Bottom}
    Private lblCount As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Size = New Size(360, 160)
        StartPosition = FormStartPosition.CenterParent
        ' lblCount is added first so that its Fill docking takes only the space left between the
        ' Top combo and the Bottom button.
        Controls.AddRange(New Control() {lblCount, cboAction, btnProcess})
    End Sub

    Private Sub frmBureauProcess_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim actions As New DataTable
        actions.Columns.Add("CODE_ID") : actions.Columns.Add("DESCRIPTION")
        ' Only actions of the current variation are listed, ordered by description.
        Dim rs As ADODB.Recordset = HRDataFunctions.gfncExecute("select CODE_ID, DESCRIPTION from ADMWFACTIONS where VARIATION_ID = ? order by DESCRIPTION", "", VARIATION_ID())
        Do While Not rs.EOF
            actions.Rows.Add(Trim(HRDataFunctions.gfncGetValue(rs.Fields("CODE_ID")).ToString), Trim(HRDataFunctions.gfncGetValue(rs.Fields("DESCRIPTION")).ToString))
            rs.MoveNext()
        Loop
        HRDataFunctions.gsubCloseRecordSet(rs)
        cboAction.DisplayMember = "DESCRIPTION"
        cboAction.ValueMember = "CODE_ID"
        ' DataSource is set last so the binding uses the display and value members set above.
        cboAction.DataSource = actions
        lblCount.Text = String.Format("{0} organisation(s) selected", selectedRows.Count)
    End Sub

    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        ' With no actions loaded, SelectedValue stays Nothing and clicking does nothing.
        If cboAction.SelectedValue Is Nothing Then Exit Sub
        Dim errors As New List(Of BureauProcessError)
        ' Each organisation is updated on its own, so a failing row is recorded and the loop goes
        ' on, and rows already updated stay updated.
        For Each row As UltraGridRow In selectedRows
            Dim org As String = Trim(CStr(row.GetCellValue("CODE_ID")))
            Try
                HRDataFunctions.gfncExecute("update PAYORGS set LAST_ACTION_ID = ? where VARIATION_ID = ? and CODE_ID = ?", "", Trim(cboAction.SelectedValue.ToString), VARIATION_ID(), org)
            Catch ex As Exception
                errors.Add(New BureauProcessError(org, ex.Message))
            End Try
        Next
        ' The form closes in every case, after any error list has been shown and dismissed.
        If errors.Count > 0 Then
            Dim frm As New frmBureauProcessErrors(errors)
            frm.ShowDialog(Me)
        End If
        Close()
    End Sub

End Class
