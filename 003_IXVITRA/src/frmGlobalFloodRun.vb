' Lists the flood templates for the current variation in a grid, with a Run checkbox column added
' to the query result, and applies every ticked template when Next is pressed. The first
' activation fills the labels and the grid. Next builds a quoted IN clause from the ticked codes
' and asks gfncContinue before going on. It opens a PNLEMPHESAP object and works through the
' chosen templates in two groups. Templates sharing a numeric QUERY_ID take stored search-criteria
' results from the web service, and those sharing a NOTE_ID take the rows of that note's SQL; each
' template code is then passed to Mapping with its group's recordset.
Option Strict Off
Option Explicit On

Imports GarraRia
Imports System.Data

Public Class frmGlobalFloodRun
    ''' <summary>
    ''' Stays 0 until subActivate runs, so it also marks whether the wizard has been set up; only
    ''' one tab is ever set.
    ''' </summary>
    Private mintTotalTabs As Integer = 0
    Private mintCurrentTab As Integer = 0

    ''' <summary>
    ''' Activated fires each time the form regains focus; the guard means the grid is built only
    ''' once, so ticks made by the user are not wiped when they switch back to this window.
    ''' </summary>
    Private Sub frmGlobalFloodRun_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub

    Private Sub frmGlobalFloodRun_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Does not inherit from the main form and so has to set its own System icon.
        picQLX.ImageLocation = DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")


        Me.Visible = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        subMoveTabs("N")
    End Sub

    ''' <summary>
    ''' With a single tab, moving on from it starts the run in subCreateEvent.
    ''' </summary>
    Private Sub subMoveTabs(ByVal strAction As String, Optional ByVal intTabToActivate As Integer = -1)

        subCreateEvent()

    End Sub

    Private Sub subActivate()
        'Set number of tabs
        mintTotalTabs = 1

        'Set current tab
        mintCurrentTab = 0

        'Set tab labels
        subTabLabels()

        'Populate the grid
        subPopulateGrid()

    End Sub

    Private Sub subPopulateGrid()
        Dim objData As New DataSet
        Dim strSQL As String

        'Read list of templates with data items to be transferred
        strSQL = "SELECT CODE_ID, DESCRIPTION FROM PNLSIRTT WHERE VARIATION_ID = '" & _
            HRGlobalVariables.VARIATION_ID & "' AND " & HRGlobalFunctions.gfncSQLNull("SOURCE_DATA_ITEM", "<>") & " AND " & _
            HRGlobalFunctions.gfncSQLNull("DEST_DATA_ITEM", "<>") _
            & " AND RECORD_ID IN ('A','B')"
        ' The query returns only templates whose source and destination data items are both set
        ' and whose RECORD_ID is A or B; if the enquiry reports failure the grid structure is
        ' cleared instead.
        If HRDataFunctions.gfncEnquiryDataSet(strSQL, objData) Then
            'Add the run column
            objData.Tables(0).Columns.Add("RUN", Type.GetType("System.Boolean"))

            'Set datasource
            With gexMain
                ' RUN was added to Tables(0) but binding uses the table named DATASET; both must
                ' be the same table for the Run column to appear.
                .DataSource = objData.Tables("DATASET")
                ' RetrieveStructure builds the grid columns from the bound table, so it must come
                ' before the captions below, which address columns by position: 0 is CODE_ID, 1 is
                ' DESCRIPTION, 2 is RUN.
                .RetrieveStructure()
                ' API such as column hiding, will fail otherwise
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007

                ' Hide the group by box.
                .GroupByBoxVisible = False
                .ColumnAutoResize = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                'Set header captions
                .RootTable.Columns(0).Caption = "Template Code"
                .RootTable.Columns(1).Caption = "Flood Template"
                ' Editing is switched on for the whole grid so the Run box can be ticked; only the
                ' description is locked, and the code column keeps the grid default.
                .RootTable.Columns(1).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(2).Caption = "Run"
                .ColumnAutoResize = True
                ' Set after the auto-resize so the checkbox column ends up narrow.
                .RootTable.Columns(2).Width = 30
            End With
        Else
            'ClearStructure does not appear to work when all rows have been filtered out
            gexMain.ClearStructure()
        End If


    End Sub

    Private Sub subTabLabels()
        Dim strLabel As String
        Dim strHelp As String

        'Main Title
        lblMainTitle.Text = "Process Flood Templates"

        'Second Title
        strLabel = "This wizard will use the rules defined in the flood templates to transfer data into the HESA module"
        lblSecondTitle.Text = strLabel

        'Help
        strLabel = "Select Flood Templates"
        fraHelp.Text = strLabel

        strHelp = "Select one or more flood templates to be run from the list below. Note that any existing HESA data " & _
                  "will be replaced with new values as defined by the rules set up on the flood template(s) selected."


        lblHelp.Text = strHelp
    End Sub


    ''' <summary>
    ''' Collects the ticked templates, asks gfncContinue, then runs Mapping for each chosen template
    ''' code, grouped first by query and then by note.
    ''' </summary>
    Private Sub subCreateEvent()
        Dim intLoop As Integer
        Dim strTemplateList As String = ""
        Dim strTemplateIn As String = ""
        Dim strSQL As String
        Dim rsTemplates = New ADODB.Recordset
        Dim strCodeIn As String = ""
        Dim varSearchCriteria As Object
        Dim varSearchCriteriaItem As Object
        Dim lngSearchCriteriaID As Long
        Dim strSearchCriteriaItem As String = ""
        Dim varSearchCriteriaItems As Object
        Dim strResultItem As String
        Dim dsDS As New DataSet
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim strCodeID As String
        Dim strResultItemTemp As String

        ' Setting Row makes GetValue read that row; column 2 is RUN, and only a value whose text
        ' is "True" counts, so unticked rows and DBNull (which gives an empty string) are skipped.
        For intLoop = 0 To gexMain.RowCount - 1
            gexMain.Row = intLoop
            'If this line has been selected add it to the template lists
            If gexMain.GetValue(2).ToString = Boolean.TrueString Then

                ' Codes are joined with no separator; this string only serves to test that at
                ' least one row was ticked.
                strTemplateList = strTemplateList & gexMain.GetValue(0).ToString

                ' Single quotes are doubled for the SQL literal, so a code O'B becomes 'O''B',
                ' followed by a comma.
                strTemplateIn = strTemplateIn & "'" & Replace(gexMain.GetValue(0).ToString, "'", "''") & "',"
            End If
        Next

        If strTemplateList = "" Then
            HRGlobalFunctions.gsubMessage("Please select at least 1 flood template to run", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Drops the trailing comma, e.g. "'A1','B2'," becomes "'A1','B2'"; at least one code is
        ' present because of the check above.
        strTemplateIn = Mid(strTemplateIn, 1, Len(strTemplateIn) - 1)

        ' Appended to every later PNLSIRTT query so only the ticked templates are read.
        strTemplateIn = "AND CODE_ID IN (" & strTemplateIn & ")"

        If HRGlobalFunctions.gfncContinue("", False) Then

            strSQL = "SELECT DISTINCT(QUERY_ID) AS QUERY_ID FROM PNLSIRTT WHERE VARIATION_ID = '" & _
                HRGlobalVariables.VARIATION_ID() & "' " & strTemplateIn

            'Read list of templates with data items to be transferred
            If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsTemplates, "") Then
                While Not rsTemplates.EOF
                    ' QUERY_ID values are joined with "-!-", e.g. 12 and 15 give "12-!-15-!-",
                    ' trimmed to "12-!-15" and split into an array.
                    strCodeIn = strCodeIn & rsTemplates.Fields("QUERY_ID").Value & "-!-"
                    rsTemplates.MoveNext()
                End While

                rsTemplates.Close()

                strCodeIn = Mid(strCodeIn, 1, Len(strCodeIn) - Len("-!-"))

                varSearchCriteria = Split(strCodeIn, "-!-")

                strSQL = "SELECT DISTINCT(NOTE_ID) AS NOTE_ID FROM PNLSIRTT WHERE VARIATION_ID = '" & _
                    HRGlobalVariables.VARIATION_ID() & "' " & strTemplateIn

                'Read list of templates with data items to be transferred
                If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsTemplates, "") Then
                    While Not rsTemplates.EOF
                        ' NOTE_ID values are gathered and split the same way; empty entries are
                        ' skipped in the note pass.
                        strResultItem = strResultItem & rsTemplates.Fields("NOTE_ID").Value & "-!-"
                        rsTemplates.MoveNext()
                    End While

                    rsTemplates.Close()

                    strResultItem = Mid(strResultItem, 1, Len(strResultItem) - Len("-!-"))

                    varSearchCriteriaItems = Split(strResultItem, "-!-")


                    Dim objRun = Nothing

                    'Create MANAGE object using the class [PNLEMPHESAP]
                    If HRGlobalFunctions.gfncOpenClass("PNLEMPHESAP", objRun) Then

                        '*************************************
                        'Set mouse to busy, disable all buttons etc
                        '*************************************
                        cmdNext.Enabled = False
                        ' Nothing in this method enables cmdNext again.
                        Cursor.Current = Cursors.WaitCursor

                        'Set the preCriteria, which will be applied for all written rows
                        For Each varSearchCriteriaItem In varSearchCriteria

                            ' Non-numeric entries, including an empty one, are skipped.
                            If IsNumeric(varSearchCriteriaItem) Then
                                lngSearchCriteriaID = varSearchCriteriaItem
                                ' Reassigning varSearchCriteria does not disturb the loop, because
                                ' For Each took its enumerator from the split array before the
                                ' first pass.
                                varSearchCriteria = GlobalEnvironment.mobjWebService.GetSearchCriteria(lngSearchCriteriaID, True, GlobalEnvironment.mobjWSCredentials)

                                'Execute the stored criteria and return the results into a new dataset
                                GlobalEnvironment.mobjInputForTemplateResult.TemplateId = lngSearchCriteriaID
                                GlobalEnvironment.mobjInputForTemplateResult.SearchCriteriaPropertiesList = varSearchCriteria.SearchCriteriaPropertiesList
                                ' The stored criteria are run with this query's ID and properties;
                                ' the result data set is then turned into the recordset rs that
                                ' Mapping reads.
                                dsDS = GlobalEnvironment.mobjWebService.GetTemplateResultAsDataSet(GlobalEnvironment.mobjInputForTemplateResult, GlobalEnvironment.mobjWSCredentials).TemplateResult

                                'Use the new fast code to load results in place of using the GetTemplateResult web method (THIS IS FAR QUICKER)
                                rs = HRDataFunctions.gfncDataSetToRecordset(dsDS)

                                ' Limits the templates to those that are both ticked and tied to
                                ' this query ID.
                                strSQL = "SELECT CODE_ID FROM PNLSIRTT WHERE VARIATION_ID = '" & _
                                    HRGlobalVariables.VARIATION_ID() & "' AND QUERY_ID = '" & varSearchCriteriaItem & "' " & strTemplateIn

                                If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsTemplates, "") Then
                                    'Iterate the ResultItems, running the Filter method > Mapping method for each one.

                                    While Not rsTemplates.EOF

                                        strCodeID = rsTemplates.Fields("CODE_ID").Value
                                        strSearchCriteriaItem = ""
                                        HRGlobalFunctions.gsubAddArgument(strSearchCriteriaItem, "TEMPLATE_ID", strCodeID)
                                        ' Each template code goes in as a TEMPLATE_ID argument
                                        ' string, with the same rs shared by every template in the
                                        ' group.
                                        objRun.Mapping(strSearchCriteriaItem, rs)

                                        rsTemplates.MoveNext()
                                        ' Rewinds rs for the next template; when BOF and EOF are
                                        ' both true it holds no rows, and MoveFirst would raise an
                                        ' error.
                                        If Not (rs.BOF And rs.EOF) Then rs.MoveFirst()
                                    End While
                                End If
                            End If
                        Next varSearchCriteriaItem


                        ' Second pass: each note supplies its own SQL, whose results feed the
                        ' templates tied to that note.
                        For Each strResultItemTemp In varSearchCriteriaItems

                            If strResultItemTemp <> "" Then

                                strSQL = HRGlobalFunctions.gfncNoteText(strResultItemTemp)
                                'Read the results of the note
                                If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
                                ' A note whose SQL enquiry fails is skipped, and its templates are
                                ' not mapped.
                                If Not HRDataFunctions.gfncEnquiryRecordSet(strSQL, rs, "") Then Continue For

                                strSQL = "SELECT CODE_ID FROM PNLSIRTT WHERE VARIATION_ID = '" & _
                                    HRGlobalVariables.VARIATION_ID() & "' AND NOTE_ID = '" & Replace(strResultItemTemp, "'", "''") & "' " & strTemplateIn


                                If HRDataFunctions.gfncEnquiryDataSet(strSQL, dsDS) Then

                                    ' The template codes for this note are read through a data set
                                    ' and then converted to a recordset to be walked like the
                                    ' query pass.
                                    rsTemplates = HRDataFunctions.gfncDataSetToRecordset(dsDS)
                                    ' The XML copies are optional; a missing or read-only folder does not stop the run.
                                    Try
                                        ' Each note overwrites the same two files, so after the
                                        ' run they hold only the last note's template list, one
                                        ' with its schema and one without.
                                        dsDS.WriteXml("C:\Temp\WriteSchema.xml", XmlWriteMode.WriteSchema)

                                        dsDS.WriteXml("C:\Temp\IgnoreSchema.xml", XmlWriteMode.IgnoreSchema)
                                    Catch ex As System.IO.IOException
                                    Catch ex As UnauthorizedAccessException
                                    End Try

                                    'Iterate the ResultItems, running the Filter method > Mapping method for each one.
                                    While Not rsTemplates.EOF

                                        strCodeID = rsTemplates.Fields("CODE_ID").Value
                                        strSearchCriteriaItem = ""
                                        HRGlobalFunctions.gsubAddArgument(strSearchCriteriaItem, "TEMPLATE_ID", strCodeID)
                                        objRun.Mapping(strSearchCriteriaItem, rs)

                                        rsTemplates.MoveNext()
                                        ' Same rewind as in the query pass, so every template tied
                                        ' to this note reads the note's rows from the start.
                                        If Not (rs.BOF And rs.EOF) Then rs.MoveFirst()
                                    End While

                                End If
                            End If
                        Next strResultItemTemp

                        ' The cursor is reset only on this path; the error branch below leaves it
                        ' as it was.
                        Cursor.Current = Cursors.Default

                        HRGlobalFunctions.gsubMessage("Process Complete", "Drarovik HR", MsgBoxStyle.OkOnly)

                        ' Releases the reference to the mapping object once both passes are done.
                        objRun = Nothing

                    Else
                        'We should never get here but just in case
                        HRGlobalFunctions.gsubError("Object cannot be created", True)

                    End If

                End If
            End If

        End If
    End Sub


End Class
