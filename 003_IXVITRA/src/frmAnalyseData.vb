' Shows employee data-integrity problems in a read-only grid, one row per field in error. The rows
' come from a DataSet passed to GetArguments, which also disables refresh, or from the
' GPPNLBO.SIR_HE extract when the user refreshes or exports. Around each refresh the grid layout
' is saved to an XML file in c:\temp and loaded back, so the user's column arrangement survives
' rebinding. Double-clicking a row stores the employee id as a user parameter and opens a person
' or contract form. subBuildDataAnalysis builds the same eight-column table from a fixed-width
' report file.
#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region

Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HREnvFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.GlobalEnvironment

Public Class frmAnalyseData
#Region "Private constants and variables"
	''' <summary>
	''' Stays False until the first successful extract binds the grid. Until then, subSaveLayout and
	''' subLoadLayout do nothing, so no layout is written or read before the grid has columns.
	''' </summary>
	Private mbolLayoutAvailable As Boolean = False
	''' <summary>
	''' True means the form fetches its own data. GetArguments sets it False when given a DataSet,
	''' and then loading, refresh and export all skip their extract work.
	''' </summary>
	Private mbolDisplayGrid As Boolean = True
#End Region
	
#Region "Sub routines"
	''' <summary>
	''' Binds table 0 of the given DataSet by column position, so that table needs at least eight
	''' columns in the order subBuildDataAnalysis creates them. Without a DataSet the grid stays
	''' empty until Refresh is pressed.
	''' </summary>
	Public Sub GetArguments(Optional objDataSet As DataSet = Nothing)
		
		If Not IsNothing(objDataSet) Then
			mbolDisplayGrid = False
			cmdRefresh.Enabled = False
			objStatusLabel.Text = "Checking data integrity. Please wait..."
			Windows.Forms.Application.DoEvents()
			
			With gexMain
				.DataSource = objDataSet.Tables(0)
				.RetrieveStructure(True)
				.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
				.AlternatingColors = True
				' Column 0 is REPORT_ID, which subBuildDataAnalysis always fills with "0", so it
				' is hidden.
				.RootTable.Columns(0).Visible = False
				.RootTable.Columns(1).Caption = "Employee Id"
				.RootTable.Columns(2).Caption = "Knownas"
				.RootTable.Columns(3).Caption = "Record Type"
				.RootTable.Columns(4).Caption = "Field"
				.RootTable.Columns(5).Caption = "Description"
				.RootTable.Columns(6).Caption = "Value"
				.RootTable.Columns(7).Caption = "Error"
				.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
			End With
			' Sizing runs after the captions are set, so the widths fit the new caption text.
			For Each objColumn as Janus.Windows.GridEX.GridEXColumn In gexMain.RootTable.Columns
				objColumn.AutoSize()
			Next

			objStatusLabel.Text = "Process complete..."

		End If
		
		Me.BringToFront()
		' Blocks until the form closes, then disposes it: an instance cannot be shown again once closed.
		Me.ShowDialog()
		Me.Dispose()
	End Sub
	Private Sub frmContracts_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
		' Only a form that fetches its own data is forced visible here.
		If mbolDisplayGrid Then
			Me.Visible = True
		End If
	End Sub
	''' <summary>
	''' Expects an empty DataSet, because the table it adds is then addressed as Tables(0). If no
	''' line contains "ID ", no table is created and no rows are added.
	''' </summary>
	Private Sub subBuildDataAnalysis(objDataSet As DataSet, strFileName As String, Optional strSubmissionFile As String = "")
		
        Dim objNewRow As DataRow
		Dim strFileContents As Object
		Dim strRecord As String
		Dim bolSkipFirst As Boolean
		Dim intCount As Integer
		Dim strHESA_ID As String
		Dim strField As String
		Dim strValue As String
		Dim intStartId As Integer
		Dim intStartAbbrev As Integer
		Dim intStartData As Integer
		Dim intEndId As Integer
		Dim intEndAbbrev As Integer
		Dim strWhereClause As String
		Dim strEMP_ID As String
		Dim strKNOWNAS As String
		Dim strRECORD_TYPE As String = ""
		
		' Lines are split on CR LF only, so a file with bare LF line endings reads as a single
		' record.
		strFileContents = Split(gfncGetFileContents(strFileName), vbNewLine)
		
		bolSkipFirst = True
		
		' Every line is skipped until the header line is found. Blank lines and other lines before
		' the header are ignored.
		For Each strRecord In strFileContents
			strRecord = RTrim(strRecord)
			If Not bolSkipFirst Then
				' Each slice length is end minus start. If "ID " is at 1 and "Fld " is at 12,
				' intEndId is 11 and Mid takes characters 1 to 10.
				strHESA_ID = Mid(strRecord, intStartId, intEndId - intStartId)
				strHESA_ID = Trim(strHESA_ID)
				strField = Mid(strRecord, intStartAbbrev, intEndAbbrev - intStartAbbrev)
				strField = Trim(strField)
				' The value runs from the Data column to the end of the line, with angle brackets
				' stripped.
				strValue = Mid(strRecord, intStartData)
				strValue = Trim(strValue)
				strValue = Replace(strValue, "<", "")
				strValue = Replace(strValue, ">", "")
				
				' Single quotes in the id are doubled so the literal stays intact. The lookup is
				' limited to the current VARIATION_ID.
				strWhereClause = "select EMP_ID from PNLEMPMST where VARIATION_ID = '" & VARIATION_ID() & "' and HESA_ID = '" & Replace(strHESA_ID, "'", "''") & "'"
				strEMP_ID = RTrim(gfncGetDataItemFromSQL(strWhereClause, "", ""))
				
				strKNOWNAS = ""
				If Not strEMP_ID = "" Then
					' Reuses the same query with EMP_ID swapped for KNOWNAS, matching without
					' regard to case. It runs only when an employee was found.
					strKNOWNAS = gfncGetDataItemFromSQL(Replace(strWhereClause, "EMP_ID", "KNOWNAS", , , CompareMethod.Text), "", "")
				End If

				With objDataSet.Tables(0)
					objNewRow = .Rows.Add
					objNewRow(0) = "0"
					objNewRow(1) = strEMP_ID
					objNewRow(2) = strKNOWNAS
					objNewRow(3) = strRECORD_TYPE
					objNewRow(4) = strField
					objNewRow(5) = gfncFieldLabel("PNLEMPHESAP." & strField)
					objNewRow(6) = strValue
					' An empty value is reported as missing, and any other value as invalid.
					If strValue = "" Then
						objNewRow(7) = "Field is empty"
					Else
						objNewRow(7) = "Invalid value"
					End If
				End With
			Else
				If Not strRecord = "" Then
					' Scans the header for its column captions. A later match overwrites an
					' earlier one, so the last occurrence of each caption wins.
					For intCount = 1 To Len(strRecord)
						If Mid(strRecord, intCount, 3) = "ID " Then
							intStartId = intCount
						End If
						If Mid(strRecord, intCount, 4) = "Fld " Then
							intEndId = intCount - 1
						End If
						If Mid(strRecord, intCount, 6) = "Abbrev" Then
							intStartAbbrev = intCount
						End If
						If Mid(strRecord, intCount, 5) = "Error" Then
							intEndAbbrev = intCount - 1
						End If
						If Mid(strRecord, intCount, 4) = "Data" Then
							intStartData = intCount
						End If
					Next

					' The table is created only once a line contains "ID ". That line becomes the
					' header, and every line after it is treated as data.
					If intStartId > 0 Then
						With objDataSet
							.Tables.Add("DATASET")
							.Tables(0).Columns.Add("REPORT_ID", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("EMP_ID", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("KNOWNAS", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("RECORD_TYPE", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("FIELD_ID", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("FIELD_DESC", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("VALUE", System.Type.GetType("System.String"))
							.Tables(0).Columns.Add("ERROR", System.Type.GetType("System.String"))
						End With
						bolSkipFirst = False
					End If
				End If
			End If
		Next
    End Sub
	''' <summary>
	''' Runs the extract with an empty parameter string and copies the ADO recordset into a "row"
	''' table through OleDbDataAdapter.Fill. RetrieveStructure rebuilds the columns, which discards
	''' any earlier layout.
	''' </summary>
	Private Sub subDisplayGrid()
		Dim objDataSet As DataSet
		Dim objRecordSet As ADODB.Recordset
        Dim strParameters As String
		
		If mbolDisplayGrid Then
			objDataSet = New DataSet
			objRecordSet = New ADODB.Recordset
			Dim objExtract As Object = CreateObject("GPPNLBO.SIR_HE")
			objStatusLabel.Text = "Checking data integrity. Please wait..."
			Windows.Forms.Application.DoEvents()
			Cursor.Current = Cursors.WaitCursor
			strParameters = ""
			' If the extract does not return True, the grid keeps its earlier content, but the
			' status still reads complete.
			If objExtract.ExtractData(mobjEnvironment, "SIR_DATA", strParameters, objRecordSet) = True Then
				Dim objDataAdapter As New OleDb.OleDbDataAdapter
				objDataAdapter.Fill(objDataSet, objRecordSet, "row")
				With gexMain
					.DataSource = objDataSet.Tables("row")
					.RetrieveStructure(True)
					.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
					.AlternatingColors = True
					.RootTable.Columns(0).Visible = False
					.RootTable.Columns(1).Caption = "Employee Id"
					.RootTable.Columns(2).Caption = "Knownas"
					.RootTable.Columns(3).Caption = "Record Type"
					.RootTable.Columns(4).Caption = "Field"
					.RootTable.Columns(5).Caption = "Description"
					.RootTable.Columns(6).Caption = "Value"
					.RootTable.Columns(7).Caption = "Error"
					.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
				End With
				For Each objColumn as Janus.Windows.GridEX.GridEXColumn In gexMain.RootTable.Columns
					objColumn.AutoSize()
				Next
				' The first successful load saves the default layout, so subLoadLayout has a file
				' to read.
				If Not mbolLayoutAvailable Then
					mbolLayoutAvailable = True
					subSaveLayout()
				End If
			End If
			objStatusLabel.Text = "Process complete"
			Cursor.Current = Cursors.Default
		End If
	End Sub
	''' <summary>
	''' Does nothing when the row has no EMP_ID. Mode "I" is used when the row has no field id, and
	''' "A" otherwise.
	''' </summary>
	Private Sub gexMain_DoubleClick(sender As Object, e As EventArgs) Handles gexMain.DoubleClick
        Dim strSequenceNo As String = ""

        Dim strEmpId As String = Trim("" & gexMain.GetValue("EMP_ID"))
        Dim strField As String
		Dim strRecordType As String
		Dim strMode As String
		
        If Not strEmpId = "" Then

            gSetParameter(USER_ID(), "VAR", "EMP_ID", strEmpId)

            strRecordType = Trim("" & gexMain.GetValue("RECORD_TYPE"))
            strField = Trim("" & gexMain.GetValue("FIELD_ID"))
            If strField = "" Then
                strMode = "I"
            Else
                strMode = "A"
            End If

            If strRecordType = "Person" Then
                gsubLaunch("frmMPNL102", 2, strMode, strField, "", "", "", "", "", "", "")
            Else
                If strMode = "I" Then
                    strSequenceNo = ""
                End If
                If strMode = "A" Then
                    ' A record type of "Contract-3" gives the sequence number "3".
                    strSequenceNo = fncGetContractSeqId(strRecordType)
                End If
                strSequenceNo = Trim(strSequenceNo & "")
                gsubLaunch("frmMPNL211", 3, strMode, strSequenceNo, strField, "", "", "", "", "", "")
            End If
        End If
    End Sub
	''' <summary>
	''' Returns the text between the first and second hyphens. "A-2-B" gives "2", and text with no
	''' hyphen gives "".
	''' </summary>
	Private Function fncGetContractSeqId(strType As String) As String
		
		Dim strPartsArray As Object
		
		strPartsArray = Split(strType, "-")
		
		If UBound(strPartsArray) > 0 Then
			fncGetContractSeqId = strPartsArray(1)
		Else
			fncGetContractSeqId = ""
		End If
	End Function
	Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

    
	''' <summary>
	''' The current layout is saved before rebinding and loaded back afterwards, then the file is
	''' deleted. On the first refresh the save is skipped because the flag is False, but
	''' subDisplayGrid sets the flag and saves the default layout, so the load still finds a file.
	''' </summary>
	Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
		Dim strMessage As String
        Dim strFilename As String = "c:\temp\da_layout.xml"
        strMessage = "This process may take a long time to load, do you wish to continue?"
        If gfncContinue(strMessage, False) Then
            subSaveLayout()
            subDisplayGrid()
            subLoadLayout()
            gfncDeleteFile(strFilename)
        End If


    End Sub
	''' <summary>
	''' FileMode.Create overwrites any earlier file. Nothing is written when the folder is not
	''' accessible.
	''' </summary>
	Private Sub subSaveLayout()
        Dim strFilename As String = "c:\temp\da_layout.xml"
        Dim objOutputFile As IO.FileStream
        If mbolLayoutAvailable Then
            If gfncAccessToFolder("C:\temp\") Then
                objOutputFile = New IO.FileStream(strFilename, IO.FileMode.Create)
                gexMain.SaveLayoutFile(objOutputFile)
                objOutputFile.Close()
            End If
        End If
    End Sub
	''' <summary>
	''' If the file is missing or cannot be read, the stream is closed and the current layout is
	''' written in its place.
	''' </summary>
	Private Sub subLoadLayout()
        Dim strFilename As String = "c:\temp\da_layout.xml"
        Dim objInputFile As IO.FileStream = Nothing
        If mbolLayoutAvailable Then
            Try
                objInputFile = New IO.FileStream(strFilename, IO.FileMode.Open)
                gexMain.LoadLayoutFile(objInputFile)
                objInputFile.Close()
            Catch ex As Exception
                If objInputFile IsNot Nothing Then objInputFile.Close()
                subSaveLayout()
            End Try
        End If
    End Sub
	Private Sub cmdCollapse_Click(sender As Object, e As EventArgs) Handles cmdCollapse.Click
		Try
            ' Row 1 is selected before collapsing. Any exception, for example when the grid has no
            ' groups, is ignored.
            gexMain.Row = 1
            gexMain.CollapseGroups()
        Catch ex as System.Exception
        End Try
    End Sub
	Private Sub cmdExpand_Click(sender As Object, e As EventArgs) Handles cmdExpand.Click
		Try
            gexMain.ExpandGroups()
        Catch ex as System.Exception
        End Try
    End Sub
	''' <summary>
	''' Exports a fresh extract rather than the grid contents, so grid sorting and filters are not
	''' reflected in the file. When the form was given a DataSet, nothing happens after the dialog
	''' closes.
	''' </summary>
	Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
		Dim objSaveFileDialog As New SaveFileDialog
		Dim objRecordSet As ADODB.Recordset
		Dim strWhereClause As String

        objSaveFileDialog.Filter = "CSV Files (*.csv)|*.csv"

        If objSaveFileDialog.ShowDialog = DialogResult.OK Then
            If mbolDisplayGrid Then
                objRecordSet = New ADODB.Recordset
                Dim objExtract As Object = CreateObject("GPPNLBO.SIR_HE")
                objStatusLabel.Text = "Generating Export Data. Please wait..."
                Windows.Forms.Application.DoEvents()
                Cursor.Current = Cursors.WaitCursor
                strWhereClause = ""
                If objExtract.ExtractData(mobjEnvironment, "SIR_DATA", strWhereClause, objRecordSet) = True Then
                    gfncRecordSetToFile(objRecordSet, FileType.CSV, objSaveFileDialog.FileName)
                    gsubMessage("Output complete", "Drarovik HR", MsgBoxStyle.OkOnly)
                End If
                objStatusLabel.Text = "Process complete"
            End If
        End If
    End Sub
#End Region
End Class
