' Shows the current variation's vacancies with complete and incomplete application counts fetched
' from GetGot. On load the form centres a loading panel, reads the vacancies with placeholder
' counts, then starts an async download while a timer animates the panel's label. When the
' download ends, the counts are merged into the table by vacancy ID, the ID column is dropped and
' a grid filling the form is built. Closing the form cancels the shared token, which is checked
' once, after the download, to skip the merge and grid.
Imports System.Threading
Imports GetGot.Models
Imports Infragistics.Win.UltraWinGrid
Imports GarraRia
Public Class frmGetGotApplicants

    Private cts As New CancellationTokenSource()
    Private ReadOnly loading As String = "Fetching data from GetGot. Please wait"
    Private dots As Integer = 0

    Private Sub frmGetGotApplicants_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pnlLoading.Left = CInt((Me.ClientSize.Width - pnlLoading.Width) / 2)
        pnlLoading.Top = CInt((Me.ClientSize.Height - pnlLoading.Height) / 2)
        pnlLoading.Visible = True
        Dim dtApplicantData As DataTable = GetGridData()
        FetchGetGotApplicantLists(dtApplicantData)
    End Sub
    Private Function GetGridData() As DataTable
        Dim rsData As New DataSet
        ' Quotes in the variation ID are doubled so it stays inside the SQL literal, and null
        ' vacancy IDs become empty strings so MergeData always compares text.
        Dim gwSQL = "SELECT ISNULL(GETGOT_VAC_ID, '') AS GETGOT_VAC_ID, CODE_ID + ' ' + DESCRIPTION AS 'Vacancy', '0' AS 'Complete  Applications', '0' AS 'Incomplete  Applications' FROM PNLVACANT WHERE VARIATION_ID = '" & Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") & "' ORDER BY [DESCRIPTION]"
        ' On query failure a new DataTable with no columns is returned.
        If Not HRDataFunctions.gfncEnquiryDataSet(gwSQL, rsData) Then
            Return New DataTable
        Else
            Return rsData.Tables("DATASET")
        End If
    End Function

    Private Sub RenderGrid(dtApplicantData As DataTable)
        Dim gridApplicants As New UltraGrid
        Me.Controls.Add(gridApplicants)
        gridApplicants.Dock = DockStyle.Fill

        With gridApplicants
            .SuspendLayout()
            .BeginUpdate()
            .DataSource = dtApplicantData
            .ActiveRow = Nothing
            .Size = Me.ClientSize


            .DisplayLayout.Bands(0).Columns(0).PerformAutoResize()
            .DisplayLayout.Bands(0).Columns(1).PerformAutoResize()
            .DisplayLayout.Bands(0).Columns(2).PerformAutoResize()

            .EndUpdate()
            .ResumeLayout()
        End With
    End Sub

    Private Sub MergeData(ByRef dtApplicantData As DataTable, ByRef jobsList As List(Of JobProxyList))
        For Each row As DataRow In dtApplicantData.Rows
            For Each job As JobProxyList In jobsList
                ' Every job is tested against every row, so a row takes the counts of the last job
                ' whose ID text matches, and unmatched rows keep '0'.
                If row(0) = job.ID.ToString() Then
                    row(2) = job.CompleteApplications
                    row(3) = job.IncompleteApplications
                End If
            Next
        Next
    End Sub

    Private Sub frmGetGotApplicants_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        cts.Cancel()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' dots cycles 0, 1, 2, 3, 0, so the label shows zero to three trailing dots.
        dots = (dots + 1) Mod 4
        Label1.Text = loading & New String("."c, dots)
        pnlLoading.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub StartLoading()
        Label1.Text = "Fetching data from GetGot. Please wait"
        dots = 0
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub StopLoading()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Nothing awaits an Async Sub, so failures are caught here; they stop the timer, hide the
    ''' panel and are reported to the user.
    ''' </summary>
    Private Async Sub FetchGetGotApplicantLists(dtApplicantData As DataTable)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            StartLoading()
            Dim getGotAPI As New GetGotApi()
            Await getGotAPI.DownloadJobsListAsync()


            ' The download is not given the token, so a close during it lets the await finish, and
            ' this check then skips touching the closed form.
            If cts.Token.IsCancellationRequested Then
                Exit Sub
            End If
            Dim jobsList = getGotAPI.jobsList
            MergeData(dtApplicantData, jobsList)
            ' The removal must follow MergeData, which matches on column 0; afterwards Vacancy
            ' becomes column 0 for the grid's auto-resize.
            dtApplicantData.Columns.Remove("GETGOT_VAC_ID")
            pnlLoading.Visible = False
            RenderGrid(dtApplicantData)
            StopLoading()
        Catch ex As Exception
            StopLoading()
            pnlLoading.Visible = False
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
End Class
