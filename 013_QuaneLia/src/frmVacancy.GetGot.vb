' Adds GetGot actions to the vacancy form: posting the current record out and pulling applicants
' back into the grids. Both are Async Sub handlers that set a wait cursor, await one GetGotApi
' call and then update the UI on the form's thread. Posting first saves the record, then adds a
' location name to mstrData, and reports success or failure from the postedJob.Errors text.
' WorkerParcel groups a SQL string, dataset, grid, table name and recordset in one object.
Imports GarraRia.HRGlobalFunctions

Partial Public Class frmVacancy
    Inherits GarraRia.frmDrarovikMaint

    ''' <summary>
    ''' Being an Async Sub, callers cannot await it, and an exception after the Await is raised on
    ''' the UI context instead of being returned.
    ''' </summary>
    Private Async Sub DoPostCall()
        Dim recordId As String
        Cursor.Current = Cursors.WaitCursor
        '
        lblMessages.Text = "Uploading to GetGot now.."
        lblMessages.ForeColor = Color.Blue
        ' Refresh repaints now so the blue message appears before the synchronous save and upload
        ' start.
        Me.Refresh()
        '
        If Not SaveRecord() Then
            ' A failed save clears the message and stops before anything is sent.
            lblMessages.Text = ""
            Return
        End If
        Dim apiConnect As New GetGotApi
        Dim jobId As String = gfncGetArgument(mstrData, "LOC_ID")
        ' The town is looked up and added as LOC_NAME only when LOC_ID is non-empty.
        If jobId.Length > 0 Then gsubAddArgument(mstrData, "LOC_NAME", GetTown(jobId))
        '
        Await apiConnect.PostToGetGotAsync(mstrData)


        ' Empty Errors text counts as success; any other text is appended to the red failure
        ' message.
        If apiConnect.postedJob.Errors.Length = 0 Then
            lblMessages.Text = "Posted successfully to GetGot"
            lblMessages.ForeColor = Color.Green
        Else
            lblMessages.Text = "There was an error in sending the information to GetGot. " & apiConnect.postedJob.Errors
            lblMessages.ForeColor = Color.Red
        End If
        '
        Me.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    Private Async Sub FetchGetGotApplicants()
        Cursor.Current = Cursors.WaitCursor
        Dim jobId As String = gfncGetArgument(mstrData, "CODE_ID")
        ' The form's CODE_ID is mapped to its GetGot vacancy id, and both ids go to the download.
        Dim gg_vacid As String = GetGetGotVacancyId(jobId)
        Dim apiConnect As New GetGotApi
        Await apiConnect.DownloadJobsCollegeDataAsync(jobId, gg_vacid)
        ' Grids are refilled only after the download task finishes.
        subPopulateGrids()
        Cursor.Current = Cursors.Default
    End Sub

    Partial Private Class WorkerParcel

        ''' <summary>
        ''' Each property stores and returns its backing field unchanged, with no validation.
        ''' </summary>
        Public Property SqlString As String
            Get
                Return _sqlstring
            End Get
            Set(value As String)
                _sqlstring = value
            End Set
        End Property

        Public Property DataSet As System.Data.DataSet
            Get
                Return _dataSet
            End Get
            Set(value As System.Data.DataSet)
                _dataSet = value
            End Set
        End Property

        Public Property grid As Janus.Windows.GridEX.GridEX
            Get
                Return _grid
            End Get
            Set(value As Janus.Windows.GridEX.GridEX)
                _grid = value
            End Set
        End Property

        Public Property TableName As String
            Get
                Return _table
            End Get
            Set(value As String)
                _table = value
            End Set
        End Property
        '
        Public Property RecordSet As ADODB.Recordset
            Get
                Return _record
            End Get
            Set(value As ADODB.Recordset)
                _record = value
            End Set
        End Property
    End Class

End Class
