' Maintains, for one query, a list of saved export definitions (a name, a CSV path and an output
' document path) and produces output from them. The caller must call GetArguments before the form
' loads, since Load and every later step read queryId, queryName and xmlEnv. A tab control
' switches between a maintenance page (the list, with Add, Edit, Delete and Export buttons) and a
' wizard page for editing one definition. Finish saves through xmlEnv and rebuilds the list,
' reselecting the saved entry. selectedExport is the shared state: item activation or ShowWizard
' sets it, and Finish, Delete, Export and subOutput read it.
Imports GarraRia

Public Class frmQueryExportList

    Private queryId As String
    Private queryName As String
    ''' <summary>
    ''' CSV text supplied by the caller; subOutput writes it unchanged to the CSV path of whichever
    ''' export is selected.
    ''' </summary>
    Private csvData As String
    ''' <summary>
    ''' Queries object through which this form loads, saves and deletes the export records of
    ''' queryId.
    ''' </summary>
    Private xmlEnv As XmlQueries

    Private selectedTabIndex As Integer = 1

    ''' <summary>
    ''' Nothing until a row is activated or the wizard opens. lstExportList_ItemActivate enables the
    ''' buttons whose handlers read it, and Delete sets it back to Nothing and disables them again.
    ''' </summary>
    Private selectedExport As ExportListViewItem = Nothing

    ' Arguments passed from calling screen
    '----------------------------------------------------------
    Sub GetArguments(ByVal queryId As String, _
                     ByVal queryName As String, _
                     ByVal csvData As String, _
                     ByVal xmlEnv As XmlQueries)

        ' Stored for use by the Load handler and the list, save, delete and export steps, so this
        ' must run before the form is shown.
        Me.queryId = queryId
        Me.queryName = queryName
        Me.csvData = csvData
        Me.xmlEnv = xmlEnv

    End Sub

    Private Sub frmQueriesExport_Load(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) Handles MyBase.Load

        'set correct screen icon
        HRScreenFunctions.gsubSetFormIcon(Me)
        ' Appends the query name to the designer title, e.g. "Exports" becomes "Exports - Staff
        ' list".
        Me.Text = Me.Text + " - " + queryName

        PopulateQueriesExportList()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the query's stored export records. The row whose CODE_ID equals
    ''' exportID is selected and activated, so after a save that returns, say, ID 17, row 17 is
    ''' highlighted and the buttons match it.
    ''' </summary>
    Private Sub PopulateQueriesExportList(Optional ByVal exportID As String = "")

        Dim strData As String

        ' Append XML records
        '----------------------------------------------------------
        strData = xmlEnv.QueryExportList(queryId)

        ' Get data
        '----------------------------------------------------------
        strData = HRGlobalFunctions.gfncGetArgument(strData, "XML_DATA")

        ' Populate list view
        '----------------------------------------------------------
        lstExportList.BeginUpdate()
        ' Cleared first so a reload after save or delete does not duplicate rows.
        lstExportList.Items.Clear()

        ' When XML_DATA is empty the list stays empty. EndUpdate below still runs, so the
        ' Begin/End pair is always balanced.
        If strData <> String.Empty Then

            Dim objReader As System.Xml.XPath.XPathNavigator
            Dim strCodeID, strDescription, strCreate, strLoad As String
            ' The navigator starts on the first record. Do...Loop While reads the current record
            ' before MoveToNext, and the loop ends when there is no next sibling.
            objReader = HRGlobalFunctions.GetADODBXMLData(strData, False)

            Do
                ' Collect data
                '----------------------------------------------------------
                strCodeID = objReader.GetAttribute("CODE_ID", String.Empty)
                strDescription = objReader.GetAttribute("DESCRIPTION", String.Empty)
                strCreate = objReader.GetAttribute("CREATE_FILE", String.Empty)
                ' CREATE_FILE becomes the item's CSVFile and DOCUMENT_NAME its OutFile.
                strLoad = objReader.GetAttribute("DOCUMENT_NAME", String.Empty)

                ' Add list item
                '----------------------------------------------------------
                If exportID = strCodeID Then
                    ' The row is selected before the activate handler runs, because that handler
                    ' reads SelectedItems(0).
                    With lstExportList.Items.Add(New ExportListViewItem(strCodeID, _
                                                      strDescription, _
                                                      strCreate, _
                                                      strLoad))
                        .Selected = True
                        .Name = strCodeID
                        ' The handler is called directly with no event args; it uses only the list
                        ' selection.
                        lstExportList_ItemActivate(lstExportList, Nothing)
                    End With
                Else
                    With lstExportList.Items.Add(New ExportListViewItem(strCodeID, _
                                                      strDescription, _
                                                      strCreate, _
                                                      strLoad))
                        ' Name holds the code ID so that Delete can remove the row with
                        ' RemoveByKey.
                        .Name = strCodeID
                    End With
                End If

            Loop While objReader.MoveToNext()
        End If

        lstExportList.EndUpdate()
    End Sub

    Private Sub txtExportName_KeyDown(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExportName.KeyDown

        ' Enter in the name box acts like pressing Finish.
        If e.KeyData = Keys.Enter Then
            'Call the finish button click event
            Call btnFinish_Click(btnFinish, Nothing)
        End If

    End Sub

    Private Sub btnCSVFile_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnCSVFile.Click

        ' One dialog serves both browse buttons, so the default extension and filter are reset on
        ' every use.
        selectFileDialog.FileName = txtCSVFile.Text
        selectFileDialog.DefaultExt = "csv"
        selectFileDialog.Filter = "CSV files (*.csv)|*.csv"
        If selectFileDialog.ShowDialog() = DialogResult.OK Then
            txtCSVFile.Text = selectFileDialog.FileName
            ' Runs the validation handler at once so the default output path is filled without
            ' waiting for focus to leave the box.
            Call txtCSVFile_Validating(txtCSVFile, New System.ComponentModel.CancelEventArgs())
        End If
    End Sub

    Private Sub btnOutputFile_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles btnOutputFile.Click

        selectFileDialog.FileName = txtOutFile.Text
        ' Empty so that no extension is appended to the chosen output file name.
        selectFileDialog.DefaultExt = String.Empty
        selectFileDialog.Filter = "All files (*.*)|*.*"
        If selectFileDialog.ShowDialog() = DialogResult.OK Then
            txtOutFile.Text = selectFileDialog.FileName
        End If
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnFinish.Click

        ' Saves under selectedExport.Key, which is empty for a new export from ShowWizard(True)
        ' and the existing code ID for an edit. The ID that comes back is passed on so the rebuilt
        ' list reselects that row.
        If IsPageInValidState() Then

            ' set the export name to the csv file, if not set
            '----------------------------------------------------------
            If txtExportName.Text = String.Empty Then
                txtExportName.Text = IO.Path.GetFileNameWithoutExtension(txtCSVFile.Text)
            End If

            ' Save Export List
            '----------------------------------------------------------
            Dim strExportID As String = xmlEnv.QueryExportSave(queryId, _
                                                               selectedExport.Key, _
                                                               txtExportName.Text, _
                                                               txtCSVFile.Text, _
                                                               txtOutFile.Text)

            ' Update List View
            '----------------------------------------------------------
            Call UpdateQueryList(strExportID)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Returns to the list without saving. The wizard fields keep their text until ShowWizard
        ' overwrites them.
        ShowMaintenance()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Starts the wizard from a blank placeholder export with an empty key.
        ShowWizard(True)

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Starts the wizard prefilled from the currently selected export.
        ShowWizard(False)

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, _
                                ByVal e As EventArgs) Handles btnDelete.Click
        'Check if the user is sure to delete the export
        '----------------------------------------------------------
        If MsgBox( _
            "Are you sure you want to delete the selected export '" & selectedExport.Text & "'?", _
            MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
            "Attachment") = MsgBoxResult.Yes Then
            ' Deletes the stored record first, then the list row whose Name was set to the same
            ' code ID.
            Call xmlEnv.QueryExportDelete(queryId, selectedExport.Key)
            lstExportList.Items.RemoveByKey(selectedExport.Key)

            'The deleted export was the selected one, so disable the summary buttons
            '----------------------------------------------------------
            selectedExport = Nothing
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnAttachment.Enabled = False
            btnExport.Enabled = False
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles btnExport.Click
        'Export query data to spreadsheet file
        '----------------------------------------------------------
        If Not chkExportKeys.Checked Then
            Call subOutput()
            Return
        End If

        Dim strData As String = ""
        Dim strEntityCode As String
        Dim objInterface As Object
        ' Single quotes are doubled so the ID stays inside the SQL literal, e.g. AB'C becomes
        ' 'AB''C'.
        Dim strSQL As String = "SELECT ENTITY_ID FROM ADMGRIDH WHERE CODE_ID = '" & Replace(queryId, "'", "''") & "'"

        strEntityCode = CStr(HRDataFunctions.gfncGetDataItemFromSQL(strSQL, "", ""))
        objInterface = Nothing

        ' If the interface object cannot be opened, an error is reported and no request is sent.
        If Not HRGlobalFunctions.gfncOpenClass("XMLInterface", _
                                               objInterface) Then
            ' strSQL is reused here to hold the error message.
            strSQL = "Could not create required software object."
            Call HRGlobalFunctions.gsubError(strSQL, True)
            Exit Sub
        End If

        ' The request is built as named arguments in strData: request type, query, entity, the
        ' selected export's two paths and the keys flag. The flag is always "True" on this path,
        ' since it runs only when the box is checked.
        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "REQUEST", _
                                               "EXPORT_QUERY_DATA")
        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "QUERY_ID", _
                                               queryId)
        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "ENTITY_ID", _
                                               strEntityCode)

        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "CREATE_FILE", _
                                               selectedExport.CSVFile)
        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "LOAD_FILE", _
                                               selectedExport.OutFile)
        Call HRGlobalFunctions.gsubAddArgument(strData, _
                                               "EXPORT_KEYS", _
                                               chkExportKeys.Checked.ToString())

        ' Late-bound call on an Object variable, so it is resolved at run time.
        objInterface.XMLRequest(strData)
    End Sub


    Private Sub btnAttachment_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles btnAttachment.Click

        ' Produces the local output for the selected export.
        Call subOutput()

    End Sub

    ''' <summary>
    ''' Writes csvData to the selected CSV path and generates the output document if needed. It then
    ''' opens the output document when one is set, otherwise the CSV, through its associated
    ''' application.
    ''' </summary>
    Private Sub subOutput()
        'Display or invoke an output of the selected summary
        '----------------------------------------------------------

        Dim strCSVFile As String = selectedExport.CSVFile
        Dim strOutFile As String = selectedExport.OutFile

        ' Create export file
        '----------------------------------------------------------
        If Not WriteExportData(strCSVFile) Then
            ' Any write failure, such as a missing folder or denied access, ends here before
            ' anything is opened.
            MsgBox("CSV file could not be created. Verify the output path exists.")
            Return
        End If

        ' Create document file
        '----------------------------------------------------------
        If strOutFile <> String.Empty AndAlso
            Not HRGlobalFunctions.gfncFileExists(strOutFile) AndAlso
            Not CreateMailMergeDocument(strCSVFile, strOutFile) Then
            ' Reached only when an output path is set, no file exists there, and the merge fails.
            ' AndAlso stops early, so an existing document is reused rather than regenerated.
            MsgBox("The specified output file '" & strOutFile & "' does not exist", _
                   MsgBoxStyle.Exclamation, _
                   "Output")
            Return
        End If

        If strOutFile <> String.Empty Then
            ' Process.Start with a file path opens it with the application associated with its
            ' extension.
            Process.Start(strOutFile)
        Else
            Process.Start(strCSVFile)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub txtCSVFile_Validating(ByVal sender As Object, _
                                      ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCSVFile.Validating

        ' set the default load file, if not already set
        '----------------------------------------------------------
        If txtOutFile.Text = String.Empty Then
            ' Fills the output path only when it is empty, so a user's choice is kept, e.g.
            ' C:\out\staff.csv gives C:\out\staff.doc.
            txtOutFile.Text = IO.Path.ChangeExtension(txtCSVFile.Text, _
                                                      "doc")
        End If
    End Sub

    Private Sub lstExportList_ItemActivate(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles lstExportList.ItemActivate

        ' The selected row is taken to be an ExportListViewItem. Output and export are enabled
        ' only when it has a CSV path, because subOutput writes there first.
        selectedExport = lstExportList.SelectedItems(0)
        btnEdit.Enabled = True
        btnDelete.Enabled = True
        btnAttachment.Enabled = selectedExport.CSVFile <> String.Empty
        btnExport.Enabled = selectedExport.CSVFile <> String.Empty

    End Sub

    Private Function IsPageInValidState() As Boolean
        ' Checks the fields in order and stops at the first failure, putting focus on the field
        ' that failed.
        If txtCSVFile.Text = String.Empty Then
            MsgBox("Please enter a valid file location.", _
                   MsgBoxStyle.Exclamation, _
                   "Attachment")
            txtCSVFile.Focus()
            Return False
        End If

        If txtExportName.Text = String.Empty Then
            MsgBox("Please enter a summary name.", _
                   MsgBoxStyle.Exclamation, _
                   "Attachment")
            txtExportName.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub ShowWizard(ByVal newExport As Boolean)
        Dim strText As String
        Dim strCSVFile As String
        Dim strOutFile As String

        If newExport Then
            ' The empty key marks this as a new export when Finish saves it.
            selectedExport = New ExportListViewItem(String.Empty, _
                                                    String.Empty, _
                                                    String.Empty, _
                                                    String.Empty)
            strText = String.Empty
            strCSVFile = String.Empty
            strOutFile = String.Empty
        Else
            strText = selectedExport.Text
            strCSVFile = selectedExport.CSVFile
            strOutFile = selectedExport.OutFile
        End If

        txtExportName.Text = strText
        txtCSVFile.Text = strCSVFile
        txtOutFile.Text = strOutFile
        ' Tab 1 is the wizard and tab 0 the maintenance page. The two button panels are swapped to
        ' match.
        Me.tabWizard.SelectedIndex = 1
        selectedTabIndex = 1
        Me.pnlWizardButtons.Visible = True
        Me.pnlMaintenanceButtons.Visible = False
    End Sub

    Private Sub ShowMaintenance()
        Me.tabWizard.SelectedIndex = 0
        Me.pnlWizardButtons.Visible = False
        Me.pnlMaintenanceButtons.Visible = True
    End Sub

    ''' <summary>
    ''' Used after a save: shows the list page again, then reloads it and selects exportID.
    ''' </summary>
    Private Sub UpdateQueryList(ByVal exportID As String)
        ShowMaintenance()
        PopulateQueriesExportList(exportID)
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' File Creation
    '----------------------------------------------------------------------------------------------------
    Private Function WriteExportData(ByVal file As String, _
                                     Optional ByVal bolForceKeys As Boolean = False) As Boolean

        ' Write CSV file
        '----------------------------------------------------------
        Try
            ' False overwrites any existing file. Any exception, whether in opening or writing,
            ' makes the function return False.
            Dim objStream As New IO.StreamWriter(file, False)
            objStream.Write(csvData)
            objStream.Close()
            Return True
        Catch objException As Exception
            Return False
        End Try

    End Function

    Private Function CreateMailMergeDocument(ByVal csvFile As String, _
                                             ByVal docFile As String) As Boolean

        Dim application As Object
        Dim document As Object
        Dim mailMerge As Object

        Try
            ' Late-bound COM creation. If it fails, the function returns False, and subOutput then
            ' reports the output file as missing.
            application = CreateObject("Word.Application")
        Catch ex As Exception
            Return False
        End Try

        document = application.Documents.Add()

        mailMerge = document.MailMerge
        mailMerge.MainDocumentType = 0 'wdFormLetters

        ' The CSV file opens as the merge data source, queried by its file name, and Execute runs
        ' the merge without pausing.
        Try
            ' Open spreadsheet data source
            mailMerge.OpenDataSource(Name:=csvFile, _
                                     SQLStatement:="SELECT * FROM " & IO.Path.GetFileName(csvFile))

            ' do the merge
            mailMerge.Execute(Pause:=False)

        Catch ex As Exception
            ' On any merge failure the message is shown and the application quits without saving,
            ' so no document is written.
            MsgBox(ex.Message, _
                   MsgBoxStyle.Exclamation, _
                   "Mail Merge")

            application.Quit(False)
            application = Nothing
            Return False
        End Try

        ' clean up
        mailMerge = Nothing

        ' Saves the document to docFile, then closes it and quits the application so no instance
        ' is left running.
        document.SaveAs(docFile)
        document.Close()
        document = Nothing

        application.Quit(False)
        application = Nothing
        Return True
    End Function

    ''' <summary>
    ''' List row that shows the description as its text and carries the code ID, CSV path and output
    ''' path. The values are fixed when the row is built, so edits show up only when the list is
    ''' rebuilt.
    ''' </summary>
    Private Class ExportListViewItem
        Inherits ListViewItem

        Private mKey As String
        Private mCSVFile As String
        Private mOutFile As String

        Public Sub New(ByVal key As String, _
                       ByVal text As String, _
                       ByVal csvFile As String, _
                       ByVal outFile As String)

            MyBase.New(text)

            mKey = key
            mCSVFile = csvFile
            mOutFile = outFile
        End Sub

        Public ReadOnly Property Key() As String
            Get
                Return mKey
            End Get
        End Property

        Public ReadOnly Property CSVFile() As String
            Get
                Return mCSVFile
            End Get
        End Property

        Public ReadOnly Property OutFile() As String
            Get
                Return mOutFile
            End Get
        End Property
    End Class
End Class
