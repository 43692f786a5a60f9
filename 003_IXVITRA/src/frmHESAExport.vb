' Drives a six-page wizard that exports employee PERSON, CONTRACT or GRADE records to a submission
' file, then can run an external validation executable over the result. Next and Back call
' subMoveTabs, which shows one panel at a time and skips page 3 for grade exports. As the user
' moves forward, it also resolves the validator path into mstrPath. Next on the last page runs
' subCreateEvent, which checks the inputs, hands the options to a PNLEMPHESAP object's Submit and
' may call subVerifyFile. That routine runs the tool, and subFeedDataAnalysis turns the tool's
' error listing into a DataSet for frmAnalyseData.
Imports ADODB
Imports System.Runtime.InteropServices
Imports GarraRia

Public Class frmHESAExport

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Stays 0 until subActivate sets it to 6; the Activated handler uses that 0 to run the page
	''' setup only once.
	''' </summary>
	Private mintTotalTabs As Integer = 0
	''' <summary>
	''' Current page, 1 to 6; 0 before the first move, so the initial subMoveTabs("N") lands on page
	''' 1.
	''' </summary>
	Private mintCurrentTab As Integer = 0
	''' <summary>
	''' Set True when the export stops for missing input or at the confirmation prompt, and False
	''' after an export attempt.
	''' </summary>
	Private mbolCreateEventCancelled As Boolean = False
	''' <summary>
	''' Holds first a settings value name and then the validator executable path. It is empty when
	''' no usable path was found, and page 5 and subCreateEvent treat empty as "validation
	''' unavailable".
	''' </summary>
	Private mstrPath As String = ""
	Private mstrAppPath As String = ""

	Private Sub frmHESAExport_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		' Activated fires every time the form regains focus, so this guard stops the wizard being
		' reset to page 1 each time.
		If mintTotalTabs < 1 Then
			subActivate()
		End If
	End Sub

	Private Sub frmHESAExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' Shows the module icon from the shared resources; the employee box is then enabled for
		' optional single-employee exports.
		picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")

		txtEMP_ID.Enabled = True

		Me.Visible = True

	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
		subMoveTabs("B")
	End Sub

	Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
		subMoveTabs("N")
	End Sub

	Private Sub cmdCREATE_FILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCREATE_FILE.Click
		' Clearing the name stops the designer default from prefilling.
		dlgFiles.FileName = ""
		' The text box changes only on OK, so a cancelled dialog keeps any name already typed.
		If dlgFiles.ShowDialog() = DialogResult.OK Then txtCREATE_FILE.Text = dlgFiles.FileName
	End Sub

	''' <summary>
	''' With intTabToActivate left at -1, the target page is worked out from strAction ("B" or "N");
	''' otherwise that page is shown directly. A result of 0 means there is no page to move to. Back
	''' is disabled on page 1, so 0 in practice comes from Next on page 6, which starts the export.
	''' </summary>
	Private Sub subMoveTabs(ByVal strAction As String, Optional ByVal intTabToActivate As Integer = -1)
		Dim intNewTab As Integer = 0
		Dim bolCreateExport As Boolean

		If intTabToActivate = -1 Then
			If strAction = "B" Then
				' Grade exports have no employee page, so Back from page 4 returns to page 2.
				If optGRADE.Checked = True Then
					If mintCurrentTab = 4 Then
						intNewTab = 2
					ElseIf mintCurrentTab > 1 Then
						intNewTab = mintCurrentTab - 1
					End If
				Else
					If mintCurrentTab > 1 Then
						intNewTab = mintCurrentTab - 1
					End If
				End If
			Else
				If optGRADE.Checked = True Then
					' Forward for grade jumps from page 2 straight to 4, skipping page 3.
					If mintCurrentTab = 2 Then
						intNewTab = 4
					ElseIf mintCurrentTab < mintTotalTabs Then
						intNewTab = mintCurrentTab + 1
					End If
				Else
					If mintCurrentTab < mintTotalTabs Then
						intNewTab = mintCurrentTab + 1
					End If
				End If
			End If
		Else
			intNewTab = intTabToActivate
		End If

		' The validator path is resolved when moving forward onto page 3, or onto page 4 for
		' grade, which never visits 3. Either way it is set before page 5 decides whether to offer
		' validation.
		bolCreateExport = False
		If intNewTab = 3 And strAction = "N" Then
			bolCreateExport = True
		End If
		If intNewTab = 4 And strAction = "N" And optGRADE.Checked = True Then
			bolCreateExport = True
		End If

		If bolCreateExport = True Then
			' Get the path to the QLS executable
			If optPERSON.Checked = True Then
				mstrPath = "Person"
			End If
			If optCONTRACT.Checked = True Then
				mstrPath = "Contract"
			End If
			If optGRADE.Checked = True Then
				mstrPath = "Grade"
			End If
			' The submission type first picks the settings value name ("Person", "Contract" or
			' "Grade"). The value read for it is decrypted and right-trimmed to give the
			' executable path for that type.
			mstrPath = RTrim(DecryptSettings(modApp.QueryValue("Software\Agresso HESA\ToolKit", mstrPath)))

			' Check whether the path to QLS.EXE is valid
			If mstrPath <> "" Then
				' A path pointing at no existing file is cleared, which later disables the
				' validation checkbox on page 5.
				If gfncFileExists(mstrPath) = False Then
					mstrPath = ""
				End If
			End If
		End If

		' All panels share one position (see subActivate), so hiding every panel and showing only
		' the target leaves exactly one page visible.
		If intNewTab > 0 Then
			tabPanel1.Visible = False
			tabPanel2.Visible = False
			tabPanel3.Visible = False
			tabPanel4.Visible = False
			tabPanel5.Visible = False
			tabPanel6.Visible = False
			Select Case intNewTab
				Case 1
					tabPanel1.Visible = True
				Case 2
					tabPanel2.Visible = True
				Case 3
					tabPanel3.Visible = True
				Case 4
					tabPanel4.Visible = True
				Case 5
					tabPanel5.Visible = True
				Case 6
					tabPanel6.Visible = True
			End Select
			mintCurrentTab = intNewTab
			subDisplayTabBits()
		Else
			subCreateEvent()
		End If
	End Sub

	''' <summary>
	''' Runs the validator on the exported file and waits for it to finish. It then looks in the
	''' validator's folder for an error file whose name is built from a two-character format version
	''' plus a per-type suffix. If that file exists, its contents go to subFeedDataAnalysis.
	''' </summary>
	Private Sub subVerifyFile()

		Dim pProcess As New Process
		Dim strErrFile As String

		strErrFile = ""

		' Check whether the path to QLS.EXE is valid
		If mstrPath <> "" Then

			Dim strVerifyArg As String
			Dim strVerifyPath As String
			Dim strFileFormatArg As String
			Dim strFileFormatPath As String

			If optHESA.Checked = True Then
				strFileFormatArg = "-tf"
			Else
				strFileFormatArg = "-tc"
			End If

			strVerifyArg = fncGetArgs(strFileFormatArg)

			' Get the path part of the file path
			strVerifyPath = Trim(mstrPath)
			' Drops characters from the end until the text ends in a backslash or separator,
			' leaving the folder with its trailing backslash. A path with no backslash shrinks to
			' an empty string.
			While Not strVerifyPath = "" AndAlso Not Mid(strVerifyPath, Len(strVerifyPath), 1) = "\" AndAlso Not Mid(strVerifyPath, Len(strVerifyPath), 1) = IO.Path.DirectorySeparatorChar
				strVerifyPath = Mid(strVerifyPath, 1, Len(strVerifyPath) - 1)
			End While

			' Get the file format version number from the file path directory
			strFileFormatPath = Mid(mstrPath, Len(strVerifyPath) + 1, 2)
			If Not IsNumeric(strFileFormatPath) Then
				' Check whether we can derive the version number by the path directory
				If InStr(mstrPath, "\060", CompareMethod.Text) > 0 Then
					strFileFormatPath = "06"
				End If
				If InStr(mstrPath, "\070", CompareMethod.Text) > 0 Then
					strFileFormatPath = "07"
				End If
				If InStr(mstrPath, "\080", CompareMethod.Text) > 0 Then
					strFileFormatPath = "08"
				End If
				If InStr(mstrPath, "\090", CompareMethod.Text) > 0 Then
					strFileFormatPath = "09"
				End If
				If InStr(mstrPath, "\100", CompareMethod.Text) > 0 Then
					strFileFormatPath = "10"
				End If
				If InStr(mstrPath, "\110", CompareMethod.Text) > 0 Then
					strFileFormatPath = "11"
				End If
				If InStr(mstrPath, "\120", CompareMethod.Text) > 0 Then
					strFileFormatPath = "12"
				End If
				If InStr(mstrPath, "\130", CompareMethod.Text) > 0 Then
					strFileFormatPath = "13"
				End If
			End If

			' Strip the backlash from the path if not done so yet
			If Not strVerifyPath = "" Then
				' The working directory is set without the trailing backslash; one is added back
				' when the error file name is built.
				If Mid(strVerifyPath, Len(strVerifyPath), 1) = "\" Then
					strVerifyPath = Mid(strVerifyPath, 1, Len(strVerifyPath) - 1)
				End If
			End If

			pProcess.StartInfo.FileName = mstrPath
			pProcess.StartInfo.WorkingDirectory = strVerifyPath
			' The arguments are the padded string from fncGetArgs followed by the export file name
			' in quotes, so names containing spaces stay one argument.
			pProcess.StartInfo.Arguments = strVerifyArg & """" & txtCREATE_FILE.Text & """"
			pProcess.Start()

			' WaitForExit blocks the form until the tool ends; the error file must be complete
			' before it is read below.
			pProcess.WaitForExit()
			pProcess.Dispose()

			If optPERSON.Checked = True Then
				' Continuing the example above, a person export then looks for
				' "C:\Tools\080\08025.err"; contract and grade use the suffixes 026 and 027.
				strErrFile = strVerifyPath & "\" & strFileFormatPath & "025.err"
			End If
			If optCONTRACT.Checked = True Then
				strErrFile = strVerifyPath & "\" & strFileFormatPath & "026.err"
			End If
			If optGRADE.Checked = True Then
				strErrFile = strVerifyPath & "\" & strFileFormatPath & "027.err"
			End If

			If gfncFileExists(strErrFile) = True Then
				subFeedDataAnalysis(strErrFile, txtCREATE_FILE.Text)
			End If
		End If
	End Sub

	''' <summary>
	''' Builds the argument prefix from the extra arguments stored for the chosen type plus the
	''' format switch: "-tf" for the HESA option, otherwise "-tc". Example: stored "x" with HESA
	''' format gives " x -tf ", and with nothing stored gives "  -tf ".
	''' </summary>
	Private Function fncGetArgs(ByVal strFileFormatArg As String) As String
		Dim strArgs As String = ""

		If optPERSON.Checked = True Then
			strArgs = modApp.QueryValue("Software\Agresso HESA\ToolKit", "PersonArgs")
			' A value that reads back as empty or as the text "System.Object" is treated as having
			' no extra arguments.
			If strArgs = "" Or strArgs = "System.Object" Then
				strArgs = ""
			End If
		End If

		If optCONTRACT.Checked = True Then
			strArgs = modApp.QueryValue("Software\Agresso HESA\ToolKit", "ContractArgs")
			If strArgs = "" Or strArgs = "System.Object" Then
				strArgs = ""
			End If
		End If

		If optGRADE.Checked = True Then
			strArgs = modApp.QueryValue("Software\Agresso HESA\ToolKit", "GradeArgs")
			If strArgs = "" Or strArgs = "System.Object" Then
				strArgs = ""
			End If
		End If

		fncGetArgs = " " & Trim(strArgs) & " " & Trim(strFileFormatArg) & " "
	End Function

	''' <summary>
	''' Parses the fixed-column error listing in two phases. Lines are skipped until one contains an
	''' "ID " caption; that line fixes the column positions and creates the result table. Every
	''' later non-empty line becomes one error row. If no header is ever found, nothing is shown.
	''' </summary>
	Private Sub subFeedDataAnalysis(ByVal strFileName As String, Optional ByVal strSubmissionFile As String = "")
		Dim dstError As New DataSet
		Dim drwError As DataRow
		Dim arrContents As Object
		Dim strLine As String
		Dim bolRowsExist As Boolean
		Dim intLength As Integer
		Dim strRecordType As String
		Dim strRecId As String
		Dim strFieldId As String
		Dim strValue As String
		Dim intRecPos, intFldPos, intDataPos, intPos1, intPos2 As Integer
		Dim strQuery As String
		Dim strEmpId As String
		Dim strKnownas As String
		Dim strRecType As String = ""
		Dim strLastRecId As String = ""

		arrContents = Split(gfncGetFileContents(strFileName), vbCrLf)

		bolRowsExist = True
		For Each strLine In arrContents
			strLine = RTrim(strLine)
			If Not bolRowsExist AndAlso strLine <> "" Then

				' The employee key lies between the "ID " caption and just before "Fld ", and the
				' field abbreviation runs from "Abbrev" to just before "Error". The value runs
				' from "Data" to the end of the line. Example: "ID " at 6 and "Fld " at 11 give
				' intFldPos 10, so Mid(line, 6, 4).
				strRecordType = Mid(strLine, intRecPos, intFldPos - intRecPos)
				strRecordType = Trim(strRecordType)

				strFieldId = Mid(strLine, intPos1, intPos2 - intPos1)
				strFieldId = Trim(strFieldId)

				strValue = Mid(strLine, intDataPos)
				strValue = Trim(strValue)
				' Angle brackets around the reported value are removed, so an empty "<>" becomes
				' "" and is reported as "Field is empty".
				strValue = Replace(strValue, "<", "")
				strValue = Replace(strValue, ">", "")

				strQuery = "select EMP_ID from PNLEMPMST where VARIATION_ID = '" & VARIATION_ID() & "' and HESA_ID = '" & Replace(strRecordType, "'", "''") & "'"
				strEmpId = RTrim(gfncGetDataItemFromSQL((strQuery)))

				strKnownas = ""
				If strEmpId <> "" Then
					' The query names EMP_ID only in its select list, so this case-insensitive
					' swap reuses the same filter to fetch KNOWNAS instead.
					Dim strSql As String = Replace(strQuery, "EMP_ID", "KNOWNAS", , , vbTextCompare)
					strKnownas = gfncGetDataItemFromSQL((strSql))
				End If

				If optPERSON.Checked = True Then
					strRecType = "Person"
				Else
					' The text before the "ID " column is the record number in the submission
					' file. The record type is looked up again only when that number changes, so
					' consecutive errors on one record reuse strRecType.
					strRecId = Trim(Mid(strLine, 1, intRecPos - 1))
					If strRecId <> strLastRecId Then
						strRecType = fncRecordType(strSubmissionFile, strRecId, strEmpId)
						strLastRecId = strRecId
					End If
				End If

				With dstError.Tables(0)
					drwError = .Rows.Add
					drwError(0) = "0"
					drwError(1) = strEmpId
					drwError(2) = strKnownas
					drwError(3) = strRecType
					drwError(4) = strFieldId
					drwError(5) = gfncFieldLabel("PNLEMPHESAP." & strFieldId)
					drwError(6) = strValue
					If strValue = "" Then
						drwError(7) = "Field is empty"
					Else
						drwError(7) = "Invalid value"
					End If
				End With
			Else
				If strLine <> "" Then
					' Scans the header for each caption; if a caption appears more than once, its
					' last position is kept.
					For intLength = 1 To Len(strLine)
						If Mid(strLine, intLength, 3) = "ID " Then
							intRecPos = intLength
						End If
						If Mid(strLine, intLength, 4) = "Fld " Then
							intFldPos = intLength - 1
						End If
						If Mid(strLine, intLength, 6) = "Abbrev" Then
							intPos1 = intLength
						End If
						If Mid(strLine, intLength, 5) = "Error" Then
							intPos2 = intLength - 1
						End If
						If Mid(strLine, intLength, 4) = "Data" Then
							intDataPos = intLength
						End If
					Next
					' Only a header containing "ID " switches to row mode; until then, lines that
					' lack it are treated as preamble and skipped.
					If intRecPos > 0 Then
						With dstError
							.Tables.Add("DATASET")
							.Tables(0).Columns.Add("REPORT_ID", Type.GetType("System.String"))
							.Tables(0).Columns.Add("EMP_ID", Type.GetType("System.String"))
							.Tables(0).Columns.Add("KNOWNAS", Type.GetType("System.String"))
							.Tables(0).Columns.Add("RECORD_TYPE", Type.GetType("System.String"))
							.Tables(0).Columns.Add("FIELD_ID", Type.GetType("System.String"))
							.Tables(0).Columns.Add("FIELD_DESC", Type.GetType("System.String"))
							.Tables(0).Columns.Add("VALUE", Type.GetType("System.String"))
							.Tables(0).Columns.Add("ERROR", Type.GetType("System.String"))
						End With
						bolRowsExist = False
					End If
				End If
			End If
		Next
		If bolRowsExist = False Then

			Dim frmAnalyseData As New frmAnalyseData

			frmAnalyseData.GetArguments(dstError)

		End If
	End Sub

	''' <summary>
	''' An empty record number gives an empty type. Otherwise the submission file is read in the
	''' format the export used: CSV or fixed length.
	''' </summary>
	Private Function fncRecordType(ByVal strSubmissionFile As String, ByVal strRecordId As String, ByVal strEmpId As String) As String
		If strRecordId = "" Then
			fncRecordType = ""
		Else
			If optCSV.Checked = True Then
				fncRecordType = fncRecordTypeCSV(strSubmissionFile, strRecordId, strEmpId)
			Else
				fncRecordType = fncRecordTypeHESA(strSubmissionFile, strRecordId, strEmpId)
			End If

		End If
	End Function

	''' <summary>
	''' Treats the record number as a 1-based line number in the fixed-length submission and reads a
	''' 20-character contract id from column 24. A non-numeric number stays 0 and never matches, and
	''' an empty file also yields "Contract". A contract id with a known sequence gives
	''' "Contract-&lt;seq&gt;". When no sequence is found, the trimmed contract id text itself is
	''' returned.
	''' </summary>
	Private Function fncRecordTypeHESA(ByVal strSubmissionFile As String, ByVal strRecordId As String, ByVal strEmpId As String) As String
		Dim lonRecordId As Long
		Dim strRtn As String = "Contract"
		Dim strSubmission As String
		Dim arrContents As Object
		Dim strLine As Object
		Dim lonCount As Long

		If IsNumeric(strRecordId) Then
			lonRecordId = CLng(strRecordId)

		End If

		strSubmission = gfncGetFileContents(strSubmissionFile)
		If strSubmission = "" Then
		Else
			arrContents = Split(strSubmission, vbCrLf)
			lonCount = 1

			For Each strLine In arrContents
				If lonCount = lonRecordId Then
					strRtn = Mid(strLine, 24, 20)
					strRtn = Trim(strRtn)
					Dim strSeqId As String = fncContSeqId(strEmpId, strRtn)
					If strSeqId = "" Then
						Exit For
					Else
						strRtn = "Contract-" & strSeqId
						Exit For
					End If
				Else
					lonCount = lonCount + 1
				End If
			Next
		End If

		Return strRtn

	End Function
	''' <summary>
	''' Opens the submission's folder as a text data source with no header row, so columns are named
	''' F1, F2 and so on. It then reads F5 of the record at the given 1-based position as the
	''' contract id. A missing record, an empty value or no sequence match gives "Contract"; a match
	''' gives "Contract-&lt;seq&gt;".
	''' </summary>
	Private Function fncRecordTypeCSV(ByVal strSubmissionFile As String, ByVal strRecordId As String, ByVal strEmpId As String) As String
		Dim objConnection As Connection = New Connection
		Dim rstSubmission As Recordset = New Recordset
		Dim lonRecordId As Long
		Dim strPath As String
		Dim strFile As String
		Dim strRtn As String

		If IsNumeric(strRecordId) Then
			lonRecordId = CLng(strRecordId)

		End If
		strPath = strSubmissionFile
		' Shortens the path until it ends in "\", leaving the folder for the data source; the
		' remainder is the file name used as the table.
		Do Until Mid(strPath, Len(strPath)) = "\"
			strPath = Mid(strPath, 1, Len(strPath) - 1)
		Loop
		strFile = Mid(strSubmissionFile, Len(strPath) + 1)

		Try
			objConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & ";Extended Properties=""Text;HDR=No;""")
			rstSubmission.Open("SELECT * FROM [" & strFile & "]", objConnection, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)

			' Starts on the first record and steps forward until the position equals the record
			' number. A record number of 0 from non-numeric input runs to EOF.
			Do Until rstSubmission.EOF OrElse rstSubmission.AbsolutePosition = lonRecordId
				rstSubmission.MoveNext()
			Loop

			strRtn = "Contract"
			If Not rstSubmission.EOF Then
				strRtn = "" & rstSubmission.Fields("F5").Value

				Dim strSeqId As String = fncContSeqId(strEmpId, strRtn)
				If strSeqId = "" Then
					strRtn = "Contract"
				Else
					strRtn = "Contract-" & strSeqId

				End If
			End If
		Finally
			' The Finally block closes the recordset and connection and releases the connection
			' object even if the open or query throws.
			gsubCloseRecordSet(rstSubmission)
			If objConnection.State <> ObjectStateEnum.adStateClosed Then
				objConnection.Close()
			End If
			Marshal.ReleaseComObject(objConnection)
		End Try
		If strRtn = "" Then
			strRtn = "Contract"
		End If

		fncRecordTypeCSV = strRtn
	End Function

	''' <summary>
	''' Looks up SEQ_ID for the employee and contract id in the current variation. An empty contract
	''' id matches rows whose CONTID is null, through gfncSQLNull.
	''' </summary>
	Private Function fncContSeqId(ByVal strEmpId As String, ByVal strContractId As String) As String
		Dim rstReport As Recordset = New Recordset
		Dim strRecordSource As String

		strRecordSource = "SELECT SEQ_ID FROM PNLEMPHESAC WHERE EMP_ID = '" & Replace(strEmpId, "'", "''") & "' AND VARIATION_ID = '" & VARIATION_ID() & "' "

		'need to check if contract id is part of the key and accommodate for records where contid is null
		If Not strContractId = "" Then
			strRecordSource = strRecordSource & "AND CONTID = '" & Replace(strContractId, "'", "''") & "'"
		Else
			strRecordSource = strRecordSource & gfncSQLNull("CONTID", "=")
		End If

		Dim strRtn As String = ""
		If gfncEnquiryRecordSet(strRecordSource, rstReport) = True Then
			' Advancing once and then hitting EOF means the cursor sat on the last row, so it
			' steps back to read SEQ_ID. When further rows remain, the result stays empty rather
			' than picking one.
			rstReport.MoveNext()
			If rstReport.EOF = True Then
				rstReport.MovePrevious()
				strRtn = rstReport.Fields("SEQ_ID").Value
			End If
		End If
		gsubCloseRecordSet(rstReport)

		fncContSeqId = strRtn
	End Function


	''' <summary>
	''' Refreshes titles and help for the current page. Back is enabled from page 2 on, and Next
	''' reads "Finish" on page 6, where pressing it starts the export. The status line shows e.g. "
	''' Page 3 of 6".
	''' </summary>
	Private Sub subDisplayTabBits()
		Dim strText As String

		subTabLabels()

		If mintCurrentTab > 1 Then
			cmdBack.Enabled = True
		Else
			cmdBack.Enabled = False
		End If

		If mintCurrentTab < mintTotalTabs Then
			cmdNext.Text = "Next >"
		Else
			cmdNext.Text = "Finish"
		End If

		strText = " Page " & CStr(mintCurrentTab) & " of " & CStr(mintTotalTabs)

		objStatusLabel.Text = strText
	End Sub

	Private Sub subActivate()
		Dim objApp As System.IO.DirectoryInfo

		' Records the folder holding the running executable.
		objApp = New System.IO.DirectoryInfo(Application.ExecutablePath).Parent
		mstrAppPath = objApp.FullName

		' All six panels get the same position and size, so each page occupies the same area and
		' visibility alone selects the page.
		tabPanel1.Visible = True
		tabPanel1.Left = 12
		tabPanel1.Top = 241
		tabPanel1.Width = 388
		tabPanel1.Height = 153

		tabPanel2.Visible = False
		tabPanel2.Left = 12
		tabPanel2.Top = 241
		tabPanel2.Width = 388
		tabPanel2.Height = 153

		tabPanel3.Visible = False
		tabPanel3.Left = 12
		tabPanel3.Top = 241
		tabPanel3.Width = 388
		tabPanel3.Height = 153

		tabPanel4.Visible = False
		tabPanel4.Left = 12
		tabPanel4.Top = 241
		tabPanel4.Width = 388
		tabPanel4.Height = 153

		tabPanel5.Visible = False
		tabPanel5.Left = 12
		tabPanel5.Top = 241
		tabPanel5.Width = 388
		tabPanel5.Height = 153

		tabPanel6.Visible = False
		tabPanel6.Left = 12
		tabPanel6.Top = 241
		tabPanel6.Width = 388
		tabPanel6.Height = 153

		mintTotalTabs = 6
		mintCurrentTab = 0

		' With mintCurrentTab at 0, this Next moves to page 1 and sets the buttons and status
		' text.
		subMoveTabs("N")
	End Sub

	Private Sub subTabLabels()
		Dim strHelp As String

		lblMainTitle.Text = "Prepare Submission"
		lblSecondTitle.Text = "This wizard will guide you through the steps required to create the submission file ready to be transferred to HESA."
		fraHelp.Text = ""
		lblHelp.Text = ""

		strHelp = ""

		Select Case mintCurrentTab
			Case 1
				fraHelp.Text = " Submission Type "
				strHelp = "Enter the type of submission that you require from the options provided below. The PERSON, CONTRACT and GRADE records are separate entities so a separate submission is required for each. The CONTRACT file may be created in 1 of 3 formats as shown below. Please see the submission documentation for further details."
				subContractType()

			Case 2
				fraHelp.Text = " YEAR Reference "
				strHelp = vbNewLine & vbNewLine & "Enter the year reference of the proposed submission (1-99). " & vbNewLine & vbNewLine & "This will be included in the file type identifier at the beginning of each PERSON and CONTRACT record."

			Case 3
				fraHelp.Text = " Employee "
				strHelp = vbNewLine & vbNewLine & "If required please select an employee." & vbNewLine & vbNewLine & "If no individual employee is selected the export will include records for all employees"

			Case 4
				fraHelp.Text = " Export Format "
				strHelp = vbNewLine & "Please select the format in which you would like the export to be produced. " & vbNewLine & "CSV format will produce a comma separated format with the data in columns. This file can then be examined using tools such as a spreadsheet. " & vbNewLine & "HESA  format will produce a file in the format required by HESA for submission. This file can then be checked using HESA's validation toolkit before final submission."

			Case 5
				fraHelp.Text = " Run HESA's Validation Toolkit "
				' mstrPath was resolved when leaving page 2 or 3. Without it, the checkbox is
				' unticked and disabled, so subCreateEvent will not try to validate.
				If Not mstrPath = "" Then
					strHelp = "Do you want to verify the exported file using the HESA validation tool?"
					cbxValidate.Enabled = True
				Else
					strHelp = "One or more files required to run the validation process are missing." & vbCrLf & "Please consult documentation for instructions on how to setup the HESA validation toolkit."
					cbxValidate.Checked = False
					cbxValidate.Enabled = False
				End If

			Case 6
				fraHelp.Text = " Destination File Name "
				strHelp = "Please enter the full directory path and file name of the destination file into which the data is to be copied." & vbCrLf & vbCrLf & "Use the browse button to select the file if it already exists. Note that the selected file will be overwritten with the new export."


		End Select
		lblHelp.Text = strHelp
	End Sub

	''' <summary>
	''' Contract format options only apply to contract exports. For other types they are disabled
	''' and reset to opt0, so a later switch to contract starts from that choice.
	''' </summary>
	Private Sub subContractType()
		Dim bolEnabled As Boolean

		If optCONTRACT.Checked = True Then
			bolEnabled = True
		Else
			bolEnabled = False
			opt1.Checked = False
			opt9.Checked = False
			opt0.Checked = True
		End If

		fraCONTRACT_TYPE.Enabled = bolEnabled

		opt0.Enabled = bolEnabled
		opt1.Enabled = bolEnabled
		opt9.Enabled = bolEnabled
	End Sub


	''' <summary>
	''' Turns the wizard choices into the export. The year is checked first, then the file name; the
	''' first missing one sends the user back to its page with error "004". Otherwise, after
	''' confirmation, the options are passed as named arguments to the object opened for
	''' PNLEMPHESAP.
	''' </summary>
	Private Sub subCreateEvent()
		Dim intTabToReturnTo As Integer
		Dim args As Object = New Object
		Dim strRecords As String = ""
		Dim strFileName As String
		Dim strFormat As String
		Dim strYear As String
		Dim strEmpId As String
		Dim strProcessForm As String
		Dim strContractType As String
		Dim strReport As String = ""
		Dim strArgs As String

		intTabToReturnTo = 0

		strContractType = ""
		If optPERSON.Checked = True Then
			strRecords = "PERSON"
		End If
		If optCONTRACT.Checked = True Then
			strRecords = "CONTRACT"
			' Contract format code: "9" for opt9, "1" for opt1, otherwise "0". For person and
			' grade exports it stays empty.
			If opt9.Checked = True Then
				strContractType = "9"
			ElseIf opt1.Checked = True Then
				strContractType = "1"
			Else
				strContractType = "0"
			End If
		End If
		If optGRADE.Checked = True Then
			strRecords = "GRADE"
		End If

		If optCSV.Checked = True Then
			strFormat = "CSV"
		Else
			strFormat = "FIXED LENGTH"
		End If

		strYear = Trim(txtYEAR.Text)
		strEmpId = txtEMP_ID.Text

		strFileName = Trim(txtCREATE_FILE.Text)

		If strYear = "" Then
			intTabToReturnTo = 2
		ElseIf strFileName = "" Then
			intTabToReturnTo = 6
		End If

		If intTabToReturnTo > 0 Then
			subMoveTabs("N", intTabToReturnTo)
			mintCurrentTab = intTabToReturnTo
			mbolCreateEventCancelled = True
			subDisplayTabBits()
			gsubError(("004"), True)
		Else
			If gfncContinue("", False) Then
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				strArgs = ""
				gsubAddArgument(strArgs, "RECORDS", strRecords)
				gsubAddArgument(strArgs, "FILE_NAME", strFileName)
				gsubAddArgument(strArgs, "FORMAT", strFormat)
				gsubAddArgument(strArgs, "YEAR", strYear)
				gsubAddArgument(strArgs, "EMP_ID", strEmpId)
				gsubAddArgument(strArgs, "CONTRACT_TYPE", strContractType)

				strProcessForm = "PNLEMPHESAP"
				If gfncOpenClass(strProcessForm, args) Then

					' The existing target is deleted first, so finding the file after Submit shows
					' that this run produced it.
					If gfncFileExists(strFileName) Then
						gfncDeleteFile(strFileName)
					End If

					args.Submit(strArgs)

					If gfncFileExists(strFileName) Then
						strReport = "Export completed successfully."
						' Validation runs only when a validator path was found and the user ticked
						' the checkbox on page 5.
						If mstrPath <> "" And cbxValidate.Checked = True Then
							' Run file through HESA VB312 form to analyse the results
							subVerifyFile()
						End If
					Else
						strReport = "Export failed."
					End If
				Else
					strReport = "Export failed."
				End If

				args = Nothing
				objStatusLabel.Text = strReport
				mbolCreateEventCancelled = False

				Cursor.Current = System.Windows.Forms.Cursors.Default
			Else
				mbolCreateEventCancelled = True
			End If
		End If

	End Sub

	Private Sub optSUBMISSION_TYPE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCONTRACT.CheckedChanged, optGRADE.CheckedChanged, optPERSON.CheckedChanged
		subContractType()

	End Sub

	''' <summary>
	''' Passes each typed key to gfncNumeric; a result of 0 marks the key as rejected and suppresses
	''' it, otherwise the returned key is used.
	''' </summary>
	Private Sub txtYEAR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYEAR.KeyPress
		Dim sngKeyAscii As Short

		sngKeyAscii = Asc(e.KeyChar)
		sngKeyAscii = gfncNumeric(sngKeyAscii, 0)
		e.KeyChar = Chr(sngKeyAscii)
		If sngKeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
End Class
