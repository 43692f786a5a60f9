Imports GarraRia
''' <summary>
''' SETTINGS FORM. EVERY CONTROL TAGGED "PNL" IS LOADED AND SAVED BY fncParameters, WHILE THE TWO
''' SOURCE IDS LIVE IN THE Tag OF txtSQL AND txtEMP_QUERY AND ARE SAVED SEPARATELY.
''' </summary>
Friend Class frmRegistry
    Inherits System.Windows.Forms.Form
    Dim mbolUpdateEmpQueryId As Boolean = False
    Dim mbolLoadedFromMenu As Boolean = True
    Dim frmPassword As New GarraRia.frmPassword
    Dim frmTemplateLookup As New GarraRia.frmTemplateLookup

    Private Sub frmRegistry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lstrSQLId As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' THE LANGUAGE ITEMS MUST BE IN cboSIRFC BEFORE fncParameters SETS ITS SAVED TEXT.
        Call subPopulateCombos()
        'LOAD THE PARAMETER VALUES INTO THE CONTROLS
        Call gSetParameter("UK", "PNL", "ABW_LINK", "Yes")
        Call fncParameters(Me)

        'LOAD THE EMPSEARCH QUERY PARAMETER
        lstrSQLId = gGetParameter(String.Empty, "PNL", "HESASQL_ID", "", "")

        ' A SAVED SQL QUERY TAKES PRECEDENCE. THE BROWSER TEMPLATE IS ONLY READ WHEN NO SQL ID IS
        ' STORED.
        If lstrSQLId <> String.Empty Then
            txtSQL.Tag = lstrSQLId
            Dim objAdmNotes As Object = Nothing
            ' IF THE NOTES CLASS CANNOT BE OPENED THE TITLE STAYS BLANK, BUT THE COLUMN COMBOS ARE
            ' STILL LOADED.
            If gfncOpenClass("ADMNOTES", objAdmNotes) Then
                txtSQL.Text = objAdmNotes.GetNoteTitle(lstrSQLId)
            End If
            Call subPopulateCombosFromSQL(lstrSQLId)
        Else
            lstrSQLId = gGetParameter(String.Empty, "PNL", "BROWSER_ID", "", "")
            txtEMP_QUERY.Tag = lstrSQLId
            If lstrSQLId <> String.Empty Then
                Call subPopulateCombosFromBrowser(lstrSQLId)
                txtEMP_QUERY.Text = gGetParameter(String.Empty, "PNL", "BROWSER_DE", "", "")
            End If
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'SIMPLY CLOSE THE FORM
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'SAVE FORM TO REGISTRY AND THEN CLOSE IT
        fncParameters(Me, "A")
        ' BOTH SOURCE IDS ARE WRITTEN, SO THE ONE CLEARED BY SetActiveQuery IS STORED AS BLANK.
        Call gSetParameter(String.Empty, "PNL", "HESASQL_ID", txtSQL.Tag)
        Call gSetParameter(String.Empty, "PNL", "BROWSER_ID", txtEMP_QUERY.Tag)
        Call gSetParameter(String.Empty, "PNL", "BROWSER_DE", txtEMP_QUERY.Text)
        Me.Close()
    End Sub

    Private Sub subPopulateCombos()
        'SET UP THE COMBO ITEMS WHICH NEED TO BE LOADED INTO THE COMBO BOX
        Dim objCollection As New ArrayList

        objCollection.Add(New GarraRia.EvriMex("English", "English"))
        objCollection.Add(New GarraRia.EvriMex("Welsh", "Welsh"))

        With cboSIRFC
            .Items.Clear()
            .DataSource = objCollection
            .DisplayMember = "Value"  'property name
            .ValueMember = "Key"      'property name
        End With
    End Sub
    '====================================================================================
    Private Function fncParameters(ByVal objForm As frmRegistry, Optional ByRef strMode As String = "E") As Boolean
        Dim strControlName As String
        Dim strControlTag As String
        Dim strFieldValue As String
        Dim blnWrite As Boolean
        Dim strControlType As String
        Dim intCount As Integer
        Dim intFoundPos As Integer

        'ENSURE THAT PASSED MODE IS ALWAYS CONVERTED TO "E"dit OR "A"dd
        strMode = UCase(Trim(strMode))
        ' ANY MODE OTHER THAN "A", INCLUDING BLANK, READS VALUES INTO THE CONTROLS. "A" WRITES
        ' THEM BACK.
        If strMode <> "A" Then strMode = "E"

        ' Set the hourglass cursor.
        Cursor.Current = Cursors.WaitCursor

        'BEFORE READING PARAMETERS, PUT DEFAULT VALUES IN WHERE NO RECORDS EXIST
        If strMode = "A" Then
            strFieldValue = "No"
            ' EMP_SEARCH IS STORED PER USER AND IS EXCLUDED FROM THE CONTROL LOOP BELOW, SO EVERY
            ' SAVE RESETS IT TO "No".
            Call gSetParameter(HRGlobalVariables.USER_ID(), "PNL", "EMP_SEARCH", strFieldValue)
        End If

        'SET OBJECT REFERENCE TO THE PASSED FORM
        With objForm
            'NOW WORK THROUGH EACH CONTROL ON THE FORM, GRABBING THE FOLLOWING:
            '1. CONTROL NAME IS PARAMETER FIELD NAME (E.G. NAME)
            '2. CONTROL TAG IS SYSTEM NAME (E.G. HR IF TAG = M.HR)
            For intCount = 0 To .Controls.Count - 1
                strControlTag = .Controls(intCount).Tag

                'PARSE OFF "M." IF PRESENT
                intFoundPos = InStr(1, strControlTag, ".", CompareMethod.Text)
                ' ONLY TEXT AFTER THE FIRST DOT IS KEPT, SO "M.HR" BECOMES "HR". A TAG WITHOUT A
                ' DOT IS USED WHOLE, AND A MISSING TAG COUNTS AS BLANK, SO THAT CONTROL IS
                ' SKIPPED.
                If intFoundPos > 0 Then strControlTag = Mid(strControlTag, intFoundPos + 1)

                strControlName = .Controls(intCount).Name
                strFieldValue = String.Empty
                ' THE FIRST THREE LETTERS OF THE NAME GIVE THE CONTROL TYPE AND THE REST IS THE
                ' PARAMETER FIELD, E.G. "txtUKPRN" GIVES TYPE "TXT" AND FIELD "UKPRN".
                strControlType = UCase(Microsoft.VisualBasic.Left(strControlName, 3))
                strControlName = Mid(strControlName, 4)
                strControlName = Trim(strControlName)
                blnWrite = False

                'ONLY PROCESS THAT CONTROL IF TAG AND CONTROL NAME PROPERTY ARE NOT BLANK
                If strControlName <> String.Empty And strControlTag <> String.Empty And strControlType <> "LBL" And strControlName <> "EMP_SEARCH" Then
                    'IF mode = A THEN ALL PARAMETERS SHOULD HAVE ALREADY BEEN SET UP
                    'I.E. WE EXPECT ALL PARAMETER FIELDS TO BE THERE
                    If strMode = "E" Then
                        strFieldValue = gGetParameter(String.Empty, strControlTag, strControlName, "", "")
                    End If

                    If strControlType = "TXT" Then
                        If strMode = "E" Then
                            .Controls(intCount).Text = strFieldValue
                        Else
                            strFieldValue = .Controls(intCount).Text
                            blnWrite = True
                        End If
                    End If

                    'DATA VALIDATION
                    If strControlType = "CBO" Or strControlType = "DDL" Then
                        If strMode = "E" Then
                            .Controls(intCount).Text = strFieldValue
                        Else
                            strFieldValue = .Controls(intCount).Text
                            blnWrite = True
                        End If
                    End If

                    'DATE CONTROL
                    If strControlType = "DTP" Then
                        If strMode = "E" Then
                            ' A BLANK STORED DATE LEAVES THE CONTROL'S CURRENT DATE IN PLACE
                            ' RATHER THAN CLEARING IT.
                            If strFieldValue <> String.Empty Then .Controls(intCount).Text = strFieldValue
                        Else
                            strFieldValue = .Controls(intCount).Text
                            blnWrite = True
                        End If
                    End If

                    If strControlType = "CBX" Or strControlType = "CHK" Then
                        If strMode = "E" Then
                            ' ONLY THE EXACT VALUE "Yes" TICKS THE BOX. BLANK OR ANY OTHER VALUE
                            ' LEAVES IT UNTICKED, AND ON SAVE IT IS WRITTEN BACK AS "Yes" OR "No".
                            CType(.Controls(intCount), System.Windows.Forms.CheckBox).Checked = (strFieldValue = "Yes")
                        Else
                            strFieldValue = "No"
                            If CType(.Controls(intCount), System.Windows.Forms.CheckBox).Checked Then
                                strFieldValue = "Yes"
                            End If

                            blnWrite = True
                        End If
                    End If
                End If

                'IF MODE IS ADD THEN WE WISH TO WRITE BACK ANY CONTROLS WITH DATA IN THEM
                If blnWrite = True Then
                    'SO WE WANT TO WRITE BACK THIS PARAMETER
                    Call gSetParameter(String.Empty, strControlTag, strControlName, strFieldValue)
                End If
            Next
        End With

        ' Return the normal cursor.
        Cursor.Current = Cursors.Default
    End Function
    ''' <summary>
    ''' "S" CLEARS THE BROWSER TEMPLATE AND "B" CLEARS THE SQL QUERY, SO AT MOST ONE SOURCE ID IS
    ''' KEPT. ANY OTHER VALUE DOES NOTHING.
    ''' </summary>
    Private Sub SetActiveQuery(ByVal type As String)
        'REMOVE THE ID OF THE OTHER QUERY
        If (type = "S") Then
            txtEMP_QUERY.Tag = Nothing
            txtEMP_QUERY.Text = String.Empty
        ElseIf (type = "B") Then
            txtSQL.Tag = Nothing
            txtSQL.Text = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' ALL SIX MAPPING COMBOS GET THE SAME COLUMN LIST, IN TABLE ORDER. cboBR_ITEM IS NOT FILLED
    ''' HERE.
    ''' </summary>
    Private Sub subPopulateCombos(ByVal dt As DataTable)
        'FIRST REMOVE ALL ITEMS FROM COMBOS
        cboRES_FIELD.Items.Clear()
        cboHESA_ID_FIELD.Items.Clear()
        cboNAME_FIELD.Items.Clear()
        cboDOB_FIELD.Items.Clear()
        cboFROM_FIELD.Items.Clear()
        cboTO_FIELD.Items.Clear()
        'POPULATE THE COMBO BOX FROM THE DATATABLE
        For Each dc As DataColumn In dt.Columns
            cboRES_FIELD.Items.Add(dc.ColumnName)
            cboHESA_ID_FIELD.Items.Add(dc.ColumnName)
            cboNAME_FIELD.Items.Add(dc.ColumnName)
            cboDOB_FIELD.Items.Add(dc.ColumnName)
            cboFROM_FIELD.Items.Add(dc.ColumnName)
            cboTO_FIELD.Items.Add(dc.ColumnName)
        Next dc

    End Sub
    Private Sub subPopulateCombosFromSQL(ByVal strSQLQueryId As String)
        'POPULATES THE COMBOBOXES FROM THE FIELD NAMES RETURNED FROM THE GIVEN SQL QUERY
        Dim strSQL As String
        Dim objDataSet As New DataSet

        strSQL = gfncNoteText(strSQLQueryId)
        ' A BLANK QUERY TEXT OR A FAILED ENQUIRY LEAVES THE COMBOS AS THEY WERE. ONLY THE FIRST
        ' RESULT TABLE IS USED.
        If strSQL <> String.Empty Then
            If gfncEnquiryDataSet(strSQL, objDataSet) Then
                subPopulateCombos(objDataSet.Tables(0))
                cboRES_FIELD.Focus()
            End If
        End If
    End Sub
    Private Sub subPopulateCombosFromBrowser(ByVal strTemplateId As String)
        'POPULATES THE COMBOBOXES FROM THE FIELD NAMES RETURNED FROM THE GIVEN TEMPLATE
        If strTemplateId <> String.Empty Then
            ' A BLANK OR NON-NUMERIC TEMPLATE ID IS IGNORED SILENTLY, AND THE COMBOS KEEP THEIR
            ' ITEMS.
            If IsNumeric(strTemplateId) Then
                Dim objDataSet As New DataSet
                Dim lngTemplateId As Long
                Dim objResult As New GarraRia.AgressoWebService.TemplateResultAsDataSet
                lngTemplateId = CLng(strTemplateId)
                Try
                    Dim objCriteria As GarraRia.AgressoWebService.SearchCriteria = GlobalEnvironment.mobjWebService.GetSearchCriteria(lngTemplateId, True, GlobalEnvironment.mobjWSCredentials)
                    Dim objInput As GarraRia.AgressoWebService.InputForTemplateResult = GlobalEnvironment.mobjInputForTemplateResult
                    objInput.TemplateId = lngTemplateId
                    objInput.SearchCriteriaPropertiesList = objCriteria.SearchCriteriaPropertiesList
                    objResult = GlobalEnvironment.mobjWebService.GetTemplateResultAsDataSet(objInput, GlobalEnvironment.mobjWSCredentials)
                    subPopulateCombos(objResult.TemplateResult.Tables(0))
                    cboRES_FIELD.Focus()
                Catch ex As Exception
                    ' EVERY WEB SERVICE FAILURE GIVES THE SAME MESSAGE. IF IT HAPPENS BEFORE
                    ' subPopulateCombos, THE COMBOS ARE LEFT UNCHANGED.
                    Call gsubError("Browser not available", True)
                End Try
            End If
        End If
    End Sub

    Private Sub cmdTemplateLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplateLookup.Click
        'LOOKUP AND CAPTURE A SAVED TEMPLATE
        Dim templatechosen As String = String.Empty
        Dim oldtemplateid As String = txtEMP_QUERY.Tag
        Call frmTemplateLookup.GetArguments(txtEMP_QUERY, GlobalEnvironment.mobjWebService, GlobalEnvironment.mobjWSCredentials)
        ' AN UNCHANGED OR BLANK TEMPLATE LEAVES templatechosen EMPTY. subPopulateCombosFromBrowser
        ' IGNORES THAT, SO THE COLUMN COMBOS ARE KEPT.
        If oldtemplateid <> CStr(txtEMP_QUERY.Tag) And CStr(txtEMP_QUERY.Tag) <> String.Empty Then
            templatechosen = CStr(txtEMP_QUERY.Tag)
        End If
        Call subPopulateCombosFromBrowser(templatechosen)
        ' THIS RUNS EVEN WHEN NO NEW TEMPLATE WAS PICKED, SO THE SQL CHOICE IS CLEARED EITHER WAY.
        SetActiveQuery("B")
    End Sub

    Private Sub cmdSQLLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSQLLookup.Click
        'LOOKUP AND CAPTURE A SAVED SQL QUERY
        Dim frmSQL As New frmSQL
        frmSQL.Owner = Me
        Call frmSQL.GetArguments(CStr(txtSQL.Tag))
        'DETERMINE THE SQL CHOSEN
        txtSQL.Tag = frmSQL.Id
        txtSQL.Text = frmSQL.Title
        frmSQL.Dispose()

        ' ONLY WHEN A QUERY ID COMES BACK ARE THE COMBOS RELOADED AND THE BROWSER TEMPLATE
        ' DROPPED.
        If txtSQL.Tag <> String.Empty Then
            Call subPopulateCombosFromSQL(txtSQL.Tag)
            SetActiveQuery("S")
        End If
    End Sub
End Class
