' Shows, for each vacancy of the current variation, how many complete and incomplete applications
' the GetGot service reports. On load, vacancy rows come from PNLVACANT with zero counts. An
' asynchronous download of the job list then fills in the counts by matching the GetGot vacancy id
' and drops that id column. Only after that is the grid built, while a loading panel covers the
' wait.
Imports System.Windows.Forms
Imports GetGot.Models
Imports Infragistics.Win.UltraWinGrid
Imports GarraRia

Public Class frmGetGotApplicantsV1


    Private Sub frmGetGotApplicantsV1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        pnlLoading.Visible = True

        Dim dtApplicantData As DataTable = GetGridData()

        FetchGetGotApplicantLists(dtApplicantData)

    End Sub

    Private Function GetGridData() As DataTable

        ' ISNULL gives MergeData a string to compare rather than DBNull; the two count columns
        ' start as '0' and change only for matched vacancies.
        Dim strSql As String = "SELECT ISNULL(GETGOT_VAC_ID, '') AS GETGOT_VAC_ID, CODE_ID + ' ' + DESCRIPTION AS 'Vacancy', '0' AS 'Complete  Applications', '0' AS 'Incomplete  Applications' FROM PNLVACANT WHERE VARIATION_ID = '" + Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") + "' ORDER BY [DESCRIPTION]"
        Dim dtApplicantData As DataTable
        Dim myDataSet = New DataSet

        If Not HRDataFunctions.gfncEnquiryDataSet(strSql, myDataSet) Then
            dtApplicantData = New DataTable
        Else
            dtApplicantData = myDataSet.Tables("DATASET")
        End If

        Return dtApplicantData

    End Function

    Private Sub RenderGrid(ByVal dtApplicantData As DataTable)

        Dim uGrid = New UltraGrid()

        Dim parentControl As Control = Me

        parentControl.Controls.Add(uGrid)

        uGrid.Dock = DockStyle.Fill

        Dim parentControlSize = New Size(parentControl.ClientSize.Width, parentControl.ClientSize.Height)

        With uGrid
            .SuspendLayout()
            .BeginUpdate()
            .DataSource = dtApplicantData
            .ActiveRow = Nothing
            .Size = parentControlSize
            ' By render time the id column has been removed, so these three are Vacancy and the
            ' two counts.
            .DisplayLayout.Bands(0).Columns(0).PerformAutoResize()
            .DisplayLayout.Bands(0).Columns(1).PerformAutoResize()
            .DisplayLayout.Bands(0).Columns(2).PerformAutoResize()
            .EndUpdate()
            .ResumeLayout()
        End With

    End Sub

    ''' <summary>
    ''' Every row is checked against every job by id in column 0. Unmatched rows keep '0', and if
    ''' two jobs share an id the later one wins. Example: a row with id "42" and a job with ID 42
    ''' and counts 5 and 2 gets 5 and 2.
    ''' </summary>
    Private Sub MergeData(ByRef dtApplicantData As DataTable, ByRef jobsList As List(Of JobProxyList))

        For Each theDataRow As DataRow In dtApplicantData.Rows

            For Each theJobsProxyList As JobProxyList In jobsList

                If theDataRow(0) = theJobsProxyList.ID.ToString() Then
                    theDataRow(2) = theJobsProxyList.CompleteApplications
                    theDataRow(3) = theJobsProxyList.IncompleteApplications
                End If

            Next

        Next

    End Sub

    Private Async Sub FetchGetGotApplicantLists(ByVal dtApplicantData As DataTable)

        Cursor.Current = Cursors.WaitCursor
        Try
            Dim getGotApiClient = New GetGotApi()

            Await getGotApiClient.DownloadJobsListAsync()

            Dim jobsList As List(Of JobProxyList) = getGotApiClient.jobsList

            MergeData(dtApplicantData, jobsList)

            ' Must follow MergeData, which reads this column by index 0.
            dtApplicantData.Columns.Remove("GETGOT_VAC_ID")

            pnlLoading.Visible = False
            RenderGrid(dtApplicantData)
        Catch ex As Exception
            pnlLoading.Visible = False
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
