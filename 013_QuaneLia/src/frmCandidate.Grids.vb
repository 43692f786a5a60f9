' Loads the candidate form's detail grids (credentials, interviews, referees, previous employment,
' attributes and history) for the current candidate and vacancy, and manages the grid buttons.
' Every grid except interviews loads through its own BackgroundWorker. A subXDisplayGrid method
' builds the SQL and wraps it in a WorkerParcel. The worker's DoWork runs gfncEnquiryDataSet off
' the UI thread, and its RunWorkerCompleted handler binds the "DATASET" table and lays out the
' columns. subEdit, subDelete and subView open a detail form through subCallForm with a mode
' letter and reload the affected grid. Each load ends in subSetupGridButtons, which enables
' buttons from the form's Mode and each grid's row count.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GarraRia
Imports Janus.Windows.GridEX
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class frmCandidate
    Inherits GarraRia.frmDrarovikMaint

#Region " Windows Code"

#End Region

#Region " Internal Declarations "

#End Region

#Region " Procedures and Functions "

    ''' <summary>
    ''' Opens the detail form for strSource with mode "D", then reloads that grid so removed rows
    ''' disappear. An unrecognised strSource opens nothing, and only the button reset below runs.
    ''' </summary>
    Private Sub subDelete(ByVal strSource As String)

        If strSource = "Credentials" Then
            subCallForm("frmMPNL109", strSource, "D")
            Call subCredentialsDisplayGrid()
        ElseIf strSource = "Interviews" Then
            subCallForm("frmMPNL107", strSource, "D")
            subInterviewsDisplayGrid()
        ElseIf strSource = "Referees" Then
            subCallForm("frmMPNL129", strSource, "D")
            subRefereesDisplayGrid()
        ElseIf strSource = "PrevEmp" Then
            subCallForm("frmMPNL139", strSource, "D")
            subPrevEmpDisplayGrid()
        ElseIf strSource = "Attributes" Then
            subCallForm("frmMPNL140", strSource, "D")
            subAttributesDisplayGrid()
        End If

        ' This runs straight after the reload is requested, so for the asynchronous grids it still
        ' sees the old row count. Their Finish methods call it again once the new rows are bound.
        subSetupGridButtons()

    End Sub

    'Calls detail form in edit mode
    Private Sub subEdit(ByVal strSource As String)

        ' The grid is reloaded only after subCallForm returns, so changes made in the detail form
        ' show up. No button reset is made here; the asynchronous Finish methods do that when
        ' their data arrives.
        If strSource = "Credentials" Then
            subCallForm("frmMPNL109", strSource, "A")
            Call subCredentialsDisplayGrid()
        ElseIf strSource = "Interviews" Then
            subCallForm("frmMPNL107", strSource, "A")
            subInterviewsDisplayGrid()
        ElseIf strSource = "Referees" Then
            subCallForm("frmMPNL129", strSource, "A")
            subRefereesDisplayGrid()
        ElseIf strSource = "PrevEmp" Then
            subCallForm("frmMPNL139", strSource, "A")
            subPrevEmpDisplayGrid()
        ElseIf strSource = "Attributes" Then
            subCallForm("frmMPNL140", strSource, "A")
            subAttributesDisplayGrid()
        End If
    End Sub

    'Calls detail form in enquiry mode
    Private Sub subView(ByVal strSource As String)

        ' Only the detail form is opened. Unlike subEdit and subDelete, no grid reload or button
        ' reset follows.
        If strSource = "Credentials" Then
            subCallForm("frmMPNL109", strSource, "E")
        ElseIf strSource = "Interviews" Then
            subCallForm("frmMPNL107", strSource, "E")
        ElseIf strSource = "Referees" Then
            subCallForm("frmMPNL129", strSource, "E")
        ElseIf strSource = "PrevEmp" Then
            subCallForm("frmMPNL139", strSource, "E")
        ElseIf strSource = "Attributes" Then
            subCallForm("frmMPNL140", strSource, "E")
        End If
    End Sub

    ''' <summary>
    ''' False, with a message, where an interview start or end time is typed that does not read as
    ''' a time.
    ''' </summary>
    Private Function ValidRecord() As Boolean

        Dim rDate As Date
        ' Text that is blank after trimming is accepted as "no time". Otherwise it must parse as a
        ' date/time in the current culture. For example "09:30" passes and "25:00" fails. The
        ' parsed value in rDate is discarded.
        If Trim(txtInt_Start_Time.Text) <> String.Empty AndAlso Not Date.TryParse(txtInt_Start_Time.Text, rDate) Then
            MsgBox("Not a valid start time")
            Return False
        End If
        ' The end time is checked only after the start time has passed, so at most one message is
        ' shown per call.
        If Trim(txtInt_End_Time.Text) <> String.Empty AndAlso Not Date.TryParse(txtInt_End_Time.Text, rDate) Then
            MsgBox("Not a valid end time")
            Return False
        End If
        Return True

    End Function

#Region "Credentials Grid"

    ''' <summary>
    ''' Runs on a worker thread, so it touches no controls. The parcel's DataSet starts as Nothing,
    ''' and e.Result is set only when gfncEnquiryDataSet returns True. Otherwise e.Result stays
    ''' Nothing and the completed handler skips binding.
    ''' </summary>
    Private Sub CredWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CredWorker.DoWork
        Dim data As WorkerParcel = CType(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(data.SqlString, data.DataSet) Then
            e.Result = data.DataSet
        End If

    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is raised back on the UI thread, so the grid can be updated here. With no
    ''' result, the grid keeps its previous rows and mstrDisplayGrid is left unchanged.
    ''' </summary>
    Private Sub CredWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CredWorker.RunWorkerCompleted
        If Not e.Result Is Nothing Then
            FinishCredentialGrid(CType(e.Result, DataSet))
        End If
    End Sub

    ''' <summary>
    ''' When KeyValue is empty, no query is started and the grid keeps whatever it already shows.
    ''' </summary>
    Private Sub subCredentialsDisplayGrid()

        Dim strSQLString As String
        Dim adsGrid As DataSet
        Dim data As WorkerParcel

        If Not KeyValue = String.Empty Then

            'Populate the ADO dataset with the grid data
            adsGrid = Nothing
            ' Single quotes in VacancyCode and KeyValue are doubled so they stay inside the SQL
            ' literals; for example O'Neil becomes 'O''Neil'. The column names selected here must
            ' match the keys used in FinishCredentialGrid.
            strSQLString = "SELECT SEQ_ID, TYPE_ID, ANALYSIS_ID, Q_SUBJECT, Q_GRADE, Q_LOCATION, START_DATE, TO_DATE " & _
                "FROM PNLCANQUA " & _
                "WHERE VARIATION_ID = '" & VARIATION_ID() & "' " & _
                "AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' " & _
                "AND CAND_ID = '" & Replace(KeyValue, "'", "''") & "'"

            data = New WorkerParcel() With {.SqlString = strSQLString, .DataSet = adsGrid}

            ' A request made while this worker is still busy is dropped, not queued. The grid then
            ' shows the result of the load already running.
            If Not CredWorker.IsBusy Then
                Me.CredWorker.RunWorkerAsync(data)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Expects the table named "DATASET" in the result. RetrieveStructure rebuilds the columns from
    ''' the bound table, so the captions, widths and value lists below are reapplied on every load.
    ''' Any column renamed in the SELECT must also be renamed here, or the Columns lookups fail.
    ''' </summary>
    Private Sub FinishCredentialGrid(ByVal data As DataSet)
        'Set the grid datasource to the dataset
        gexCredentials.DataSource = data.Tables("DATASET")

        With gexCredentials
            .RetrieveStructure(True)

            .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
            .GroupByBoxVisible = False

            .ColumnAutoResize = True

            ' Enter read only properties
            .AllowEdit = InheritableBoolean.False

        End With

        ' ColumnAutoResize is set here a second time, after the With block.
        gexCredentials.ColumnAutoResize = True


        With gexCredentials.RootTable
            .Columns("SEQ_ID").Visible = False

            .Columns("TYPE_ID").Caption = gfncFieldLabel("PNLCANQUA.TYPE_ID")
            .Columns("ANALYSIS_ID").Caption = gfncFieldLabel("PNLCANQUA.ANALYSIS_ID")
            .Columns("Q_SUBJECT").Caption = gfncFieldLabel("PNLCANQUA.Q_SUBJECT")

            .Columns("Q_GRADE").Caption = gfncFieldLabel("PNLCANQUA.Q_GRADE")

            .Columns("Q_LOCATION").Caption = gfncFieldLabel("PNLCANQUA.Q_LOCATION")
            .Columns("START_DATE").Caption = gfncFieldLabel("PNLCANQUA.START_DATE")
            .Columns("TO_DATE").Caption = gfncFieldLabel("PNLCANQUA.TO_DATE")
        End With

        ' Set specific column widths according to amount of data
        gexCredentials.RootTable.Columns("TYPE_ID").Width = 30

        ' Widths scale with the control. For an 800-pixel grid, Q_LOCATION gets 160, and
        ' START_DATE and TO_DATE get 80 each. A fractional result such as 802 / 5 = 160.4 is
        ' converted to a whole number on assignment.
        gexCredentials.RootTable.Columns("Q_LOCATION").Width = gexCredentials.Width / 5
        gexCredentials.RootTable.Columns("START_DATE").Width = gexCredentials.Width / 10
        gexCredentials.RootTable.Columns("TO_DATE").Width = gexCredentials.Width / 10

        ' Set value list on some columns
        gsubSetValueList(gexCredentials.RootTable.Columns("ANALYSIS_ID"), "PNLCANQUA", "ANALYSIS_ID", True)
        gsubSetValueList(gexCredentials.RootTable.Columns("TYPE_ID"), "PNLCANQUA", "TYPE_ID", True)

        ' Button state depends on RowCount, which is only correct once the DataSource above is
        ' bound. That is why this call comes after the layout.
        subSetupGridButtons()

        ' Indicate that details of grid are no longer being fetched from the database
        mstrDisplayGrid = "N"

    End Sub

#End Region

#Region "Referees Grid"

    ''' <summary>
    ''' Same pattern as CredWorker_DoWork: e.Result is set only when gfncEnquiryDataSet succeeds.
    ''' </summary>
    Private Sub RefWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles RefWorker.DoWork

        Dim data As WorkerParcel = CType(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(data.SqlString, data.DataSet) Then
            e.Result = data.DataSet
        End If
    End Sub

    ''' <summary>
    ''' A Nothing result leaves the referees grid unchanged.
    ''' </summary>
    Private Sub RefWorker_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles RefWorker.RunWorkerCompleted
        If Not e.Result Is Nothing Then
            FinishRefGrid(CType(e.Result, DataSet))
        End If


    End Sub

    ''' <summary>
    ''' Does nothing while KeyValue is empty.
    ''' </summary>
    Private Sub subRefereesDisplayGrid()

        'Description..: Fetch the details of the referees

        Dim strSQLString As String
        Dim adsGrid As DataSet
        Dim data As WorkerParcel

        If Not KeyValue = String.Empty Then

            'Populate the ADO dataset with the grid data
            adsGrid = Nothing

            ' The LEFT JOIN keeps referees with no matching ADMADRES row; their PHONE_OFFICE and
            ' E_MAIL come back as Null. SEQ_ID and NAME are qualified with PNLCANREF so they are
            ' read from the referee table.
            strSQLString = "SELECT PNLCANREF.SEQ_ID, CAND_ID, EMP_ID, PNLCANREF.NAME, PHONE_OFFICE, E_MAIL " & _
                "FROM PNLCANREF LEFT JOIN ADMADRES ON ADMADRES.SEQ_ID = PNLCANREF.ADD_ID " & _
                "WHERE VARIATION_ID = '" + VARIATION_ID() + "' " & _
                "AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' " & _
                "and CAND_ID = '" & Replace(KeyValue, "'", "''") & "'"
            data = New WorkerParcel() With {.SqlString = strSQLString, .DataSet = adsGrid}
            ' A request made while RefWorker is still running is dropped.
            If Not RefWorker.IsBusy Then
                Me.RefWorker.RunWorkerAsync(data)
            End If
        End If

    End Sub
    ''' <summary>
    ''' After binding, the width of 30 is set by position, not by name. Columns(2) is the third
    ''' selected column, EMP_ID, so reordering the SELECT changes which column gets it.
    ''' </summary>
    Private Sub FinishRefGrid(ByVal data As DataSet)
        'Set the grid datasource to the dataset
        gexReferees.DataSource = data.Tables("DATASET")

        With gexReferees
            .RetrieveStructure(True)

            .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
            .GroupByBoxVisible = False

            .ColumnAutoResize = True

            ' Enter read only properties
            .AllowEdit = InheritableBoolean.False

            .ColumnAutoResize = True

        End With

        ' Set specific column widths according to amount of data
        gexReferees.RootTable.Columns(2).Width = 30



        ' SEQ_ID and CAND_ID are hidden but stay in the bound table.
        With gexReferees.RootTable
            .Columns("SEQ_ID").Visible = False
            .Columns("CAND_ID").Visible = False

            .Columns("EMP_ID").Caption = gfncFieldLabel("PNLCANREF.EMP_ID")
            .Columns("Name").Caption = gfncFieldLabel("PNLCANREF.NAME")
            ' These two captions are literal text rather than gfncFieldLabel lookups.
            .Columns("PHONE_OFFICE").Caption = "Phone Office"
            .Columns("E_MAIL").Caption = "Email"
        End With

        subSetupGridButtons()

        ' Indicate that details of grid are no longer being fetched from the database
        mstrDisplayGrid = "N"

    End Sub

#End Region

#Region "PrevEmp Grid"

    ''' <summary>
    ''' Same pattern as the other DoWork handlers. The result is set only on a successful query.
    ''' </summary>
    Private Sub PrevEmpWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles PrevEmpWorker.DoWork
        Dim data As WorkerParcel = CType(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(data.SqlString, data.DataSet) Then
            e.Result = data.DataSet
        End If
    End Sub

    ''' <summary>
    ''' A Nothing result leaves the previous-employment grid as it was.
    ''' </summary>
    Private Sub PrevEmpWorker_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles PrevEmpWorker.RunWorkerCompleted
        If Not e.Result Is Nothing Then
            FinishPrevEmpGrid(CType(e.Result, DataSet))
        End If
    End Sub


    ''' <summary>
    ''' Skipped while KeyValue is empty. Quotes in VacancyCode and KeyValue are doubled before being
    ''' embedded in the SQL.
    ''' </summary>
    Private Sub subPrevEmpDisplayGrid()

        Dim strSQLString As String
        Dim adsGrid As DataSet
        Dim data As WorkerParcel
        If Not KeyValue = String.Empty Then

            'Populate the ADO dataset with the grid data
            adsGrid = Nothing
            strSQLString = "SELECT SEQ_ID, CAND_ID, FROM_DATE, TO_DATE, ORG_NAME, POSITION, REASON_LEAVE, ANALYSIS_ID " & _
                "FROM PNLCANPRV " & _
                "WHERE VARIATION_ID = '" & VARIATION_ID() & "' " & _
                "AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' " & _
                "and CAND_ID = '" & Replace(KeyValue, "'", "''") & "'"

            data = New WorkerParcel() With {.SqlString = strSQLString, .DataSet = adsGrid}
            ' A request made while PrevEmpWorker is still busy is dropped.
            If Not PrevEmpWorker.IsBusy Then
                Me.PrevEmpWorker.RunWorkerAsync(data)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The width of 30 set after binding goes to Columns(2), which is FROM_DATE in the SELECT order
    ''' above. The captions then use gfncFieldLabel keys of the form "PNLCANPRV.&lt;column&gt;".
    ''' </summary>
    Private Sub FinishPrevEmpGrid(ByVal data As DataSet)
        'Set the grid datasource to the dataset
        gexPrevEmp.DataSource = data.Tables("DATASET")

        With gexPrevEmp
            .RetrieveStructure(True)

            .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
            .GroupByBoxVisible = False

            .ColumnAutoResize = True

            ' Enter read only properties
            .AllowEdit = InheritableBoolean.False

            .ColumnAutoResize = True

        End With

        ' Set specific column widths according to amount of data
        gexPrevEmp.RootTable.Columns(2).Width = 30


        With gexPrevEmp.RootTable
            .Columns("SEQ_ID").Visible = False
            .Columns("CAND_ID").Visible = False

            .Columns("FROM_DATE").Caption = gfncFieldLabel("PNLCANPRV.FROM_DATE")
            .Columns("TO_DATE").Caption = gfncFieldLabel("PNLCANPRV.TO_DATE")
            .Columns("ORG_NAME").Caption = gfncFieldLabel("PNLCANPRV.ORG_NAME")
            .Columns("POSITION").Caption = gfncFieldLabel("PNLCANPRV.POSITION")
            .Columns("REASON_LEAVE").Caption = gfncFieldLabel("PNLCANPRV.REASON_LEAVE")
            .Columns("ANALYSIS_ID").Caption = gfncFieldLabel("PNLCANPRV.ANALYSIS_ID")
        End With

        ' Set value list on some columns
        gsubSetValueList(gexPrevEmp.RootTable.Columns("ANALYSIS_ID"), "PNLCANPRV", "ANALYSIS_ID", True)


        ' Buttons are reset only after the rows and value list are in place.
        subSetupGridButtons()

        ' Indicate that details of grid are no longer being fetched from the database
        mstrDisplayGrid = "N"

    End Sub
#End Region

#Region "Attributes Grid"

    ''' <summary>
    ''' e.Result stays Nothing when gfncEnquiryDataSet returns False.
    ''' </summary>
    Private Sub AttWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles AttWorker.DoWork
        Dim data As WorkerParcel = CType(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(data.SqlString, data.DataSet) Then
            e.Result = data.DataSet
        End If

    End Sub

    Private Sub AttWorker_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles AttWorker.RunWorkerCompleted
        ' Reading e.Result rethrows any exception raised in DoWork. This Try, with its empty
        ' Catch, swallows that exception and any raised inside FinishAttributeGrid. The grid then
        ' stays as it was, and mstrDisplayGrid is not reset.
        Try
            If Not e.Result Is Nothing Then
                FinishAttributeGrid(CType(e.Result, DataSet))
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Skipped while KeyValue is empty. Otherwise it queries PNLCANATR for this variation, vacancy
    ''' and candidate.
    ''' </summary>
    Private Sub subAttributesDisplayGrid()

        Dim strSQLString As String
        Dim adsGrid As DataSet
        Dim data As WorkerParcel

        If Not KeyValue = String.Empty Then

            'Populate the ADO dataset with the grid data
            adsGrid = Nothing
            strSQLString = "SELECT SEQ_ID, CAND_ID, ATT_ID, DESCRIPTION, FACTOR " & _
                "FROM PNLCANATR " & _
                "WHERE VARIATION_ID = '" & VARIATION_ID() & "' " & _
                "AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' " & _
                "AND CAND_ID = '" & Replace(KeyValue, "'", "''") & "'"

            data = New WorkerParcel() With {.SqlString = strSQLString, .DataSet = adsGrid}
            ' A request made while AttWorker is running is dropped.
            If Not AttWorker.IsBusy Then
                Me.AttWorker.RunWorkerAsync(data)
            End If

        End If

    End Sub
    ''' <summary>
    ''' The width of 30 set after binding goes to Columns(2), which is ATT_ID in the SELECT order.
    ''' </summary>
    Private Sub FinishAttributeGrid(ByVal data As DataSet)
        'Set the grid datasource to the dataset
        gexAttributes.DataSource = data.Tables("DATASET")

        With gexAttributes
            .RetrieveStructure(True)

            .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
            .GroupByBoxVisible = False

            .ColumnAutoResize = True

            ' Enter read only properties
            .AllowEdit = InheritableBoolean.False

            .ColumnAutoResize = True

        End With


        ' Set specific column widths according to amount of data
        gexAttributes.RootTable.Columns(2).Width = 30

        With gexAttributes.RootTable
            .Columns("SEQ_ID").Visible = False
            .Columns("CAND_ID").Visible = False

            .Columns("ATT_ID").Caption = gfncFieldLabel("PNLCANATR.ATT_ID")
            .Columns("DESCRIPTION").Caption = gfncFieldLabel("PNLCANATR.DESCRIPTION")
            .Columns("FACTOR").Caption = gfncFieldLabel("PNLCANATR.FACTOR")
        End With

        ' Set value list on some columns
        gsubSetValueList(gexAttributes.RootTable.Columns("ATT_ID"), "PNLCANATR", "ATT_ID", True)

        ' Refetch reloads the rows from the bound table after the value list is applied. Among the
        ' Finish methods, only this one does so.
        gexAttributes.Refetch()

        subSetupGridButtons()

        ' Indicate that details of grid are no longer being fetched from the database
        mstrDisplayGrid = "N"

    End Sub
#End Region

#Region "Interviews Grid"

    ''' <summary>
    ''' Loads synchronously through gfncInterviewGrid, with no worker and no button reset. That is
    ''' why subDelete and subPopulateGrids call subSetupGridButtons themselves.
    ''' </summary>
    Private Sub subInterviewsDisplayGrid()
        If Not KeyValue = String.Empty Then
            gfncInterviewGrid(VacancyCode, KeyValue, gexInterviews)

            ' Indicate that details of grid are no longer being fetched from the database
            mstrDisplayGrid = "N"
        End If
    End Sub

#End Region

#Region "History Grid"

    ''' <summary>
    ''' Same pattern as the other DoWork handlers. e.Result is set only on success.
    ''' </summary>
    Private Sub HistWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles HistWorker.DoWork
        Dim data As WorkerParcel = CType(e.Argument, WorkerParcel)
        If gfncEnquiryDataSet(data.SqlString, data.DataSet) Then
            e.Result = data.DataSet
        End If
    End Sub

    ''' <summary>
    ''' A Nothing result leaves the history grid unchanged.
    ''' </summary>
    Private Sub HistWorker_Completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles HistWorker.RunWorkerCompleted
        If Not e.Result Is Nothing Then
            FinishHistoryGrid(CType(e.Result, DataSet))
        End If

    End Sub

    ''' <summary>
    ''' Has no grid buttons in subSetupGridButtons. The only way to load it is subPopulateGrids.
    ''' </summary>
    Private Sub subHistoryDisplayGrid()

        Dim strSQLString As String
        Dim adsGrid As DataSet
        Dim data As WorkerParcel
        Dim lngKeyValue As Long

        If Not KeyValue = String.Empty Then

            'Populate the ADO dataset with the grid data

            adsGrid = Nothing
            ' KeyValue is converted to a Long, so leading zeros are dropped; for example "0042"
            ' becomes 42. Text that does not convert raises InvalidCastException before any query
            ' is built.
            lngKeyValue = KeyValue
            ' Matches CAND_ID stored either plainly or zero-padded to 10 characters. For 42 this
            ' is '42' OR '0000000042'. Rows are ordered newest first, and USER_ID is
            ' right-trimmed.
            strSQLString = "SELECT SEQ_ID, " &
                    "RTRIM(USER_ID) AS USER_ID, AUD_DATE, AUD_TIME, SUMMARY " &
                        "FROM PNLCANDPR " &
                        "WHERE VARIATION_ID = '" & VARIATION_ID() & "' " &
                        "AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "' " &
                        "AND (CAND_ID = '" & lngKeyValue.ToString() &
                             "' OR CAND_ID = '" & lngKeyValue.ToString().PadLeft(10, CChar("0")) & "') " &
                        "ORDER BY AUD_DATE DESC, AUD_TIME DESC"

            data = New WorkerParcel() With {.SqlString = strSQLString, .DataSet = adsGrid}

            ' A request made while HistWorker is busy is dropped.
            If Not HistWorker.IsBusy Then
                Me.HistWorker.RunWorkerAsync(data)
            End If

        End If
    End Sub
    ''' <summary>
    ''' The width of 30 set after binding goes to Columns(2), which is AUD_DATE in the SELECT order.
    ''' </summary>
    Private Sub FinishHistoryGrid(ByVal data As DataSet)
        'Set the grid datasource to the dataset
        gexHistory.DataSource = data.Tables("DATASET")

        With gexHistory
            .RetrieveStructure(True)

            .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
            .GroupByBoxVisible = False

            .ColumnAutoResize = True

            ' Enter read only properties
            .AllowEdit = InheritableBoolean.False

            .ColumnAutoResize = True

        End With

        ' Set specific column widths according to amount of data
        gexHistory.RootTable.Columns(2).Width = 30

        With gexHistory.RootTable
            .Columns("SEQ_ID").Visible = False
            .Columns("USER_ID").Caption = gfncFieldLabel("PNLCANDPR.USER_ID")
            .Columns("AUD_DATE").Caption = gfncFieldLabel("PNLCANDPR.AUD_DATE")
            .Columns("AUD_TIME").Caption = gfncFieldLabel("PNLCANDPR.AUD_TIME")
            .Columns("SUMMARY").Caption = gfncFieldLabel("PNLCANDPR.SUMMARY")
            ' Shows AUD_TIME as 24-hour hours and minutes; for example 14:05.
            .Columns("AUD_TIME").FormatString = "HH:mm"
        End With

        ' Set value list on some columns
        gsubSetValueList(gexHistory.RootTable.Columns("USER_ID"), "PNLCANDPR", "USER_ID", True)

        ' No history buttons are handled there, but this call still resets the other grids'
        ' buttons after the history load.
        subSetupGridButtons()

        ' Indicate that details of grid are no longer being fetched from the database
        mstrDisplayGrid = "N"


    End Sub

#End Region

    ''' <summary>
    ''' Starts five asynchronous loads and the synchronous interview load. It returns before the
    ''' asynchronous loads finish.
    ''' </summary>
    Private Sub subPopulateGrids()

        '1.  Populate the Credentials grid

        Call subCredentialsDisplayGrid()

        '2.  Populate the Interviews grid

        subInterviewsDisplayGrid()

        '3.  Populate the Referees grid

        Call subRefereesDisplayGrid()
        '4.  Populate the Previous Employment grid

        Call subPrevEmpDisplayGrid()
        '5.  Populate the Attributes grid

        Call subAttributesDisplayGrid()
        '6.  Populate the History grid
        Call subHistoryDisplayGrid()

        ' At this point only the interviews grid has fresh rows. Each Finish method re-runs the
        ' button reset when its data arrives.
        subSetupGridButtons()

    End Sub

    ''' <summary>
    ''' Every button is first switched off, then switched back on by rule. In Mode "E", only View is
    ''' enabled, and only on grids that have rows. In any other mode, New is always enabled, and
    ''' Edit, Delete and View are enabled when the grid has rows. For example, in Mode "A" with an
    ''' empty referees grid, only New is enabled there.
    ''' </summary>
    Private Sub subSetupGridButtons()

        'Switch the buttons on or off on creation of entries in the grids

        'Start by disabling all the buttons - and then turn them on if it's clear
        'that fucntions are allowed e.g. in enquiry mode, no options other than View are allowed

        CredentialsGridButtons.cmdNew.Enabled = False
        CredentialsGridButtons.cmdEdit.Enabled = False
        CredentialsGridButtons.cmdDelete.Enabled = False
        CredentialsGridButtons.cmdView.Enabled = False

        InterviewsGridButtons.cmdNew.Enabled = False
        InterviewsGridButtons.cmdEdit.Enabled = False
        InterviewsGridButtons.cmdDelete.Enabled = False
        InterviewsGridButtons.cmdView.Enabled = False

        RefereesGridButtons.cmdNew.Enabled = False
        RefereesGridButtons.cmdEdit.Enabled = False
        RefereesGridButtons.cmdDelete.Enabled = False
        RefereesGridButtons.cmdView.Enabled = False

        PrevEmpGridButtons.cmdNew.Enabled = False
        PrevEmpGridButtons.cmdEdit.Enabled = False
        PrevEmpGridButtons.cmdDelete.Enabled = False
        PrevEmpGridButtons.cmdView.Enabled = False

        AttributesGridButtons.cmdNew.Enabled = False
        AttributesGridButtons.cmdEdit.Enabled = False
        AttributesGridButtons.cmdDelete.Enabled = False
        AttributesGridButtons.cmdView.Enabled = False

        ' Mode is compared to "E" only. Every other mode value takes the editable branch.
        If Not Mode = "E" Then

            'Credentials 


            CredentialsGridButtons.cmdNew.Enabled = True
            If Me.gexCredentials.RowCount > 0 Then
                CredentialsGridButtons.cmdEdit.Enabled = True
                CredentialsGridButtons.cmdDelete.Enabled = True
                CredentialsGridButtons.cmdView.Enabled = True
            End If

            'Interviews 

            InterviewsGridButtons.cmdNew.Enabled = True
            If Me.gexInterviews.RowCount > 0 Then
                InterviewsGridButtons.cmdEdit.Enabled = True
                InterviewsGridButtons.cmdDelete.Enabled = True
                InterviewsGridButtons.cmdView.Enabled = True
            End If

            'Referee 

            RefereesGridButtons.cmdNew.Enabled = True
            If Me.gexReferees.RowCount > 0 Then
                RefereesGridButtons.cmdEdit.Enabled = True
                RefereesGridButtons.cmdDelete.Enabled = True
                RefereesGridButtons.cmdView.Enabled = True
            End If

            'Prev Emp 


            PrevEmpGridButtons.cmdNew.Enabled = True
            If Me.gexPrevEmp.RowCount > 0 Then
                PrevEmpGridButtons.cmdEdit.Enabled = True
                PrevEmpGridButtons.cmdDelete.Enabled = True
                PrevEmpGridButtons.cmdView.Enabled = True
            End If

            'Attributes

            AttributesGridButtons.cmdNew.Enabled = True
            If Me.gexAttributes.RowCount > 0 Then
                AttributesGridButtons.cmdEdit.Enabled = True
                AttributesGridButtons.cmdDelete.Enabled = True
                AttributesGridButtons.cmdView.Enabled = True
            End If
        Else
            If gexCredentials.RowCount > 0 Then
                CredentialsGridButtons.cmdView.Enabled = True
            End If


            If gexInterviews.RowCount > 0 Then
                InterviewsGridButtons.cmdView.Enabled = True
            End If

            If gexReferees.RowCount > 0 Then
                RefereesGridButtons.cmdView.Enabled = True
            End If


            If gexPrevEmp.RowCount > 0 Then
                PrevEmpGridButtons.cmdView.Enabled = True
            End If


            If gexAttributes.RowCount > 0 Then
                AttributesGridButtons.cmdView.Enabled = True
            End If

        End If
        ' Runs on every button reset, including each time an asynchronous grid finishes loading.
        ' So focus returns to ControlGroups after each load.
        RecordFormValues()
        ControlGroups.Select()
    End Sub
    ''' <summary>
    ''' Launches frmMPNL123 for this candidate. Mode "D" exits silently, and Mode "I" asks for a
    ''' save first. Mode "E" goes straight on, and any other mode saves through SaveRecord before
    ''' launching.
    ''' </summary>
    Private Sub cmdNI_Click(sender As System.Object, e As System.EventArgs) Handles cmdNI.Click

        'Display Nationality Info screen
        'To enable in both amend mode and add mode
        Dim strArguments As String

        If Me.Mode = "D" Then Exit Sub

        'If a record has been selected or is being creaed - enable
        If Me.Mode = "I" Then
            gsubMessage("Please save the record before using this functionality", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        ElseIf Me.Mode = "E" Then
            'If Keyvalue exists, proceeds straight away
            RecordUpdated = True
        Else
            'Must save record, so that vacancy_id may be retrieved
            RecordUpdated = False
            SaveRecord()
            RecordUpdated = True
        End If

        If RecordUpdated = True Then
            ' The four name/value pairs are collected in strArguments and passed to gsubLaunch.
            ' MODE carries the form's own Mode through.
            strArguments = vbNullString
            gsubAddArgument(strArguments, "RECRUITMENT", "YES")

            gsubAddArgument(strArguments, "VACANCY_ID", VacancyCode)
            gsubAddArgument(strArguments, "SEQ_ID", KeyValue)
            gsubAddArgument(strArguments, "MODE", Mode)

            gsubLaunch("frmMPNL123", 1, strArguments, "", "", "", "", "", "", "", "")

            ' Candidate details are redisplayed after the launched screen returns control.
            subDisplayDetails()

        End If
    End Sub

    ''' <summary>
    ''' Opens frmMPNL418 for this candidate and vacancy. The same Mode rules as cmdNI_Click apply,
    ''' except that after SaveRecord the launch depends on the RecordUpdated value that SaveRecord
    ''' leaves.
    ''' </summary>
    Private Sub cmdCRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCRB.Click
        'To enable in both amend mode and add mode
        Dim strCRBCW As String = ""
        Dim SqlStr As String
        Dim CandSeq As String
        Dim strMode As String
        Dim Criminal As Object
        'If a record has been selected or is being creaed - enable
        If Me.Mode = "D" Then Exit Sub

        'If a record has been selected or is being creaed - enable
        If Me.Mode = "I" Then
            gsubMessage("Please save the record before using this functionality", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        ElseIf Me.Mode = "E" Then
            'If Keyvalue exists, proceeds straight away
            Criminal = True
        Else
            'Must save record, so that vacancy_id may be retrieved
            RecordUpdated = False
            SaveRecord()
            Criminal = RecordUpdated
        End If

        ' Criminal holds either True or RecordUpdated after the save. Only True lets the launch go
        ' ahead.
        If Criminal = True Then

            ' Looks up an existing PNLCANCR row for this candidate and vacancy. Quotes in KeyValue
            ' and VacancyCode are doubled.
            SqlStr = "SELECT SEQ_ID FROM PNLCANCR " & VARIATION_WHERE() & "AND CAND_ID = '" & Replace(KeyValue, "'", "''") & "' AND VACANCY_ID = '" & Replace(VacancyCode, "'", "''") & "'"
            CandSeq = gfncGetDataItemFromSQL(SqlStr, "", "")


            ' An empty or blank SEQ_ID opens the screen with mode "I". A found SEQ_ID opens it
            ' with mode "A" and passes that SEQ_ID. For example, with no row, SEQ_ID is passed as
            ' empty and MODE as I.
            If Trim(CandSeq).Length = 0 Then
                strMode = "I"
            Else
                strMode = "A"
            End If

            gsubAddArgument(strCRBCW, "SEQ_ID", CandSeq)
            gsubAddArgument(strCRBCW, "CAND_SEQ_ID", KeyValue)
            gsubAddArgument(strCRBCW, "VACANCY_ID", VacancyCode)
            gsubAddArgument(strCRBCW, "MODE", strMode)

            gsubLaunch("frmMPNL418", 1, strCRBCW, "", "", "", "", "", "", "", "")

        End If
    End Sub

#End Region

End Class
