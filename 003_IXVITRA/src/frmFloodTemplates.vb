' Maintains one flood template row in PNLSIRTT for the current variation, and the PNLSIRTR value
' rules that belong to it, in a modal form. A caller runs GetArguments with a mode and a code.
' That call loads the record type choices, reads the row through GetRecord, fills the controls
' through DisplayRecord, and then blocks in ShowDialog. The data item combos are filled with
' column names, taken either from a browser template run through the web service or from a saved
' SQL note. The destination combo gets a fixed list chosen by the record type. cmdOK_Click
' validates and saves through NewRecord and AmendRecord, or deletes the row and its rules. The
' rule grid is re-read from PNLSIRTR on activation and after every rule action or import, and the
' module fields mstrMode, mstrCODE_ID, mstrRECORD_ID, mstrNOTE_ID and mstrDestDataItems carry
' state between these steps.
Imports GarraRia
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables
Imports GarraRia.GlobalEnvironment

Public Class frmFloodTemplates
    ''' <summary>
    ''' Current PNLSIRTT row; GetRecord replaces it on every read, NewRecord closes and reopens it,
    ''' and FormClosed closes it.
    ''' </summary>
    Private mrsPrimary As ADODB.Recordset
    Private mobjDetails As Object
    ''' <summary>
    ''' Last SQL built; both GetRecord and fncCheckDuplicate overwrite it, so it only holds a value
    ''' for the duration of one of those calls.
    ''' </summary>
    Private mstrSQL As String
    Private mstrEntity As String
    ''' <summary>
    ''' Template code used by GetRecord, fncCheckDuplicate and subCallForm; txtCODE_ID_Leave and
    ''' NewRecord copy the text box into it.
    ''' </summary>
    Private mstrCODE_ID As String
    Private mstrNOTE_ID As String
    Private mstrMode As String
    Private mbolValidated As Boolean
    Private mstrDisplayScreen As String
    ''' <summary>
    ''' Label-to-code argument list rebuilt by subPopulateDestinationCombo; AmendRecord looks up the
    ''' code for the destination combo's displayed label in it.
    ''' </summary>
    Private mstrDestDataItems As String

    ''' <summary>
    ''' Open only while cmdImport_Click adds rows through subAddRule, then closed.
    ''' </summary>
    Private mrsRules As New ADODB.Recordset
    ''' <summary>
    ''' One lookup form instance kept for the life of this form and reused on every lookup click.
    ''' </summary>
    Private frmTemplateLookup As New GarraRia.frmTemplateLookup
    ''' <summary>
    ''' Record type code, A/B or P/C, that decides which destination list
    ''' subPopulateDestinationCombo and subDisplayComboText build.
    ''' </summary>
    Private mstrRECORD_ID As String = ""


    Private Sub frmFloodTemplates_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        objStatusLabel.Text = ""


    End Sub
    ''' <summary>
    ''' Re-reads the rules on every activation, so rules changed in frmFloodRules show when focus
    ''' returns here.
    ''' </summary>
    Private Sub frmFloodTemplates_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        Me.subDisplayGrid()

        Exit Sub

    End Sub
    Private Sub frmFloodTemplates_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        GarraRia.HRDataFunctions.gsubCloseRecordSet(mrsPrimary)


    End Sub

    ''' <summary>
    ''' mstrEntity is fixed to PNLSIRTT here, so GetRecord and fncCheckDuplicate always read that
    ''' table.
    ''' </summary>
    Public Sub GetArguments(ByRef strModeArg As String, Optional ByRef strCODE_IDArg As String = "")

        mstrEntity = "PNLSIRTT"
        mstrCODE_ID = LTrim(RTrim(strCODE_IDArg))
        mstrMode = LTrim(RTrim(strModeArg))
        mstrNOTE_ID = ""

        ' Runs before the mode is normalised, and while mstrMode still holds the raw argument; it
        ' may turn A into E when the stored record type is P or C.
        subPopulateRecordType()


        ' Any unknown mode becomes E, for example "X" or an empty string.
        If mstrMode <> "A" And mstrMode <> "D" And mstrMode <> "I" Then
            mstrMode = "E"
        End If

        If mstrMode = "I" Then
            ' In insert mode the code is a run of zeros until the user types one and
            ' txtCODE_ID_Leave copies it back.
            mstrCODE_ID = "0000000000"
        End If

        mrsPrimary = New ADODB.Recordset

        If mstrMode = "D" Then
            cmdOK.Text = "&Delete"
        End If

        ' The rule buttons stay off until a template row exists; cmdOK_Click turns them on after a
        ' save.
        If mstrMode = "D" Or mstrMode = "I" Then
            cmdNew.Enabled = False
            cmdAmend.Enabled = False
            cmdDelete.Enabled = False
        End If

        If mstrMode = "E" Then
            cmdOK.Visible = False
        End If


        Call GetRecord()

        ' GetRecord closes the form when a non-insert row is missing, so the dialog must not be
        ' shown afterwards.
        If mstrMode <> "I" AndAlso (Me.IsDisposed OrElse mrsPrimary.EOF) Then Exit Sub

        tabMain.Focus()

        If mstrMode = "I" Then
            txtCODE_ID.Focus()
        Else
            txtDESCRIPTION.Focus()
        End If

        ' Modal, so GetArguments returns only after the form closes.
        Me.ShowDialog()

    End Sub
    Private Function fncSQLText(ByVal strValue As String) As String
        ' doubles single quotes so the value can be placed inside a SQL string literal
        Return Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' Fills cboRECORD_ID from a collection of EvriMex items, with the combo showing each item's
    ''' Value and returning its Key.
    ''' </summary>
    Private Sub subPopulateRecordType()

        Dim colItems As New Collection

        If mstrMode <> "I" Then
            '---------------------------------------------------------------------------------------
            ' Need to know what person_contract_flag this lookup code is (if A or B then only
            ' one option required)
            '---------------------------------------------------------------------------------------
            mstrRECORD_ID = gfncGetDataItemFromSQL("SELECT RECORD_ID FROM PNLSIRTT WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" & fncSQLText(mstrCODE_ID) & "'")
            ' A stored P or C keeps P/C keys in the list, so DisplayRecord can select the stored
            ' value; any other result, including none when no row is found, offers A/B.
            If mstrRECORD_ID = "P" Or mstrRECORD_ID = "C" Then
                ' change the mode if not already an edit
                If mstrMode = "A" Then mstrMode = "E"
                colItems.Add(New EvriMex("P", "Person"))
                colItems.Add(New EvriMex("C", "Contract"))
            Else
                colItems.Add(New EvriMex("A", "Person"))
                colItems.Add(New EvriMex("B", "Contract"))
            End If
        Else ' mode I - both options
            colItems.Add(New EvriMex("A", "Person"))
            colItems.Add(New EvriMex("B", "Contract"))
        End If

        With cboRECORD_ID
            ' Binding a new DataSource while ValueMember is still unset is why
            ' cboRECORD_ID_SelectedIndexChanged checks ValueMember before reading SelectedValue.
            .Items.Clear()
            .DataSource = colItems
            .DisplayMember = "Value"
            .ValueMember = "Key"
        End With

    End Sub
    ''' <summary>
    ''' bolStopRedisplay re-reads the row without touching the controls, so AmendRecord keeps
    ''' on-screen edits; bolJustGetRecordset only reopens the recordset, as NewRecord needs after
    ''' its insert.
    ''' </summary>
    Private Sub GetRecord(Optional ByVal bolStopRedisplay As Boolean = False, Optional ByVal bolJustGetRecordset As Boolean = False)

        mstrSQL = "SELECT * FROM " & mstrEntity _
                & " WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" & fncSQLText(mstrCODE_ID) & "'"

        gsubCloseRecordSet(mrsPrimary)
        mrsPrimary = New ADODB.Recordset
        mrsPrimary.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The recordset returned by rsDataMnt replaces the one just created.
        mrsPrimary = rsDataMnt(mstrSQL)

        If Not bolJustGetRecordset Then
            ' Insert mode starts with record type A and fills the destination list for it,
            ' whatever the query found.
            If mstrMode = "I" Then
                mstrRECORD_ID = "A"
                cboRECORD_ID.SelectedValue = "A"
                subPopulateDestinationCombo()
                mstrNOTE_ID = gfncNotes(mstrNOTE_ID)
            Else
                ' A non-insert mode with no matching row reports error 001 and closes;
                ' GetArguments then sees IsDisposed and stops.
                If mrsPrimary.EOF Then
                    gsubError("001", True)
                    Call Me.Close()
                    Exit Sub
                End If

                If Not bolStopRedisplay Then
                    DisplayRecord()
                End If
            End If
        End If


    End Sub
    Private Sub DisplayRecord()

        ' Only the first matching row is shown.
        mrsPrimary.MoveFirst()

        'Main tab
        txtCODE_ID.Text = mrsPrimary.Fields("CODE_ID").Value.ToString()
        txtDESCRIPTION.Text = mrsPrimary.Fields("Description").Value.ToString()
        ' need to set the field type back to original setting
        cboRECORD_ID.SelectedValue = mrsPrimary.Fields("RECORD_ID").Value.ToString()
        mstrNOTE_ID = mrsPrimary.Fields("NOTE_ID").Value.ToString()

        ' A row holds either a note id (SQL template) or a query id (browser template);
        ' AmendRecord clears the note whenever a browser query is set, so the note is checked
        ' first.
        If mstrNOTE_ID <> "" Then
            ' sql template
            txtSQL.Tag = mstrNOTE_ID
            Dim pobjClass As Object = Nothing
            ' The note title is shown only when the ADMNOTES class opens.
            If gfncOpenClass("ADMNOTES", pobjClass) Then
                With pobjClass
                    txtSQL.Text = .GetNoteTitle(mstrNOTE_ID)
                End With
            End If
            ' this call also populates the appropriate destination combo
            subPopulateCombos(mstrNOTE_ID, "S")
        Else
            ' browser template
            txtQUERY_ID.Tag = mrsPrimary.Fields("QUERY_ID").Value.ToString()
            txtQUERY_ID.Text = mrsPrimary.Fields("QUERY_DESC").Value.ToString()
            ' An empty or non-numeric query id leaves the combos unfilled, because
            ' subPopulateCombosFromBrowser converts the id to a Long.
            Select Case CStr(txtQUERY_ID.Tag)
                Case ""
                Case Else
                    If IsNumeric(txtQUERY_ID.Tag) Then
                        subPopulateCombos(txtQUERY_ID.Tag, "B")
                    End If
            End Select
        End If


        'Employee ref tab
        cboEMP_ID_DATA_ITEM.Text = mrsPrimary.Fields("EMP_ID_DATA_ITEM").Value.ToString()
        ' The contract item is restored only for Contract, since subPopulateDestinationCombo
        ' disables and clears that combo for Person.
        If cboRECORD_ID.Text = "Contract" Then
            cboCONTRACT_DATA_ITEM.Text = mrsPrimary.Fields("CONTRACT_DATA_ITEM").Value.ToString()
        End If
        cboSOURCE_DATA_ITEM.Text = mrsPrimary.Fields("SOURCE_DATA_ITEM").Value.ToString()
        ' The stored destination code is kept in Tag, and subDisplayComboText turns it into the
        ' displayed label.
        cboDEST_DATA_ITEM.Tag = mrsPrimary.Fields("DEST_DATA_ITEM").Value.ToString()
        subDisplayComboText()

        txtDEFALULT_DATA_ITEM.Text = mrsPrimary.Fields("DEFAULT_DATA_ITEM").Value.ToString()


        ' Read back as AmendRecord writes it (gfncBooleanToDB); empty leaves the box unchecked.
        If gfncDBToBoolean(mrsPrimary.Fields("DIRECT_TRANSFER").Value) Then
            cbxDIRECT_TRANSFER.Checked = True
        Else
            cbxDIRECT_TRANSFER.Checked = False
        End If

        ' The code is the row key, so it cannot change once a row is loaded.
        txtCODE_ID.Enabled = False


        ' Called here so the grid is filled from txtCODE_ID.Text, which has just been set.
        Call Me.subDisplayGrid()


    End Sub
    ''' <summary>
    ''' Builds the same code=label list as subPopulateDestinationCombo and shows the label for the
    ''' code held in cboDEST_DATA_ITEM.Tag.
    ''' </summary>
    Private Sub subDisplayComboText()

        ' This routine is necessary to get round the fact that when the combos are populated the first item is selected
        ' so for example destination combo is set to Gender=Gender, Employee ref combo is set to XYZ, etc.

        Dim strList As String

        ' load the destination combo with correct values depending on recordtype

        If mstrRECORD_ID = "A" Then

            strList = "STAFFID,OWNSTAFFID,ABLWELSH,ACTCHQUAL,ACTCHQUAL_2,ACTCHQUAL_3,ACTCHQUAL_4,ACTCHQUAL_5,ACTCHQUAL_6" _
                    & ",ACTLEAVE,BIRTHDTE,CLINARD,CURACCDIS,CURACCDIS_2,CURACCDIS_3,DATEFHEI,DATELEFT,DISABLE,ETHNIC" _
                    & ",GENDERID,HQHELD,LOCLEAVE,NATION,NATIOND,NATIOND_2,ORCID,PARLEAVE,PREVEMP,PREVHEI,REGBODY,REGBODY_2" _
                    & ",RELBLF,SEX,SEXORT"

            ' fncFormatList turns the bare codes into code=label pairs, so A and B use the same
            ' search below as the fixed lists.
            strList = fncFormatList(strList, "PNLEMPHESAP")

        ElseIf mstrRECORD_ID = "B" Then
            strList = "CONTID,OWNCONTID,ACEMPFUN,CAMPID,CLINICAL,CLINSUB,CLINSUB_2,CLINSUB_3,CONFTE,ENDCON,HEIJOINT,HSPEC,HSPEC_2" _
                    & ",HSPEC_3,LEVELS,MOEMP,NHSCON,NHSCONGR,PSCAG,RESAST,RESCON,SALREF,SOBS,SOBS_2,SOBS_3,SPOINT,STARTCON" _
                    & ",TCHWLH,TERMS,ACTSOC,CCENTRE,CCPROP,ACTSOC_2,CCENTRE_2,CCPROP_2,ACTSOC_3,CCENTRE_3,CCPROP_3,ACTSOC_4" _
                    & ",CCENTRE_4,CCPROP_4,ACTSOC_5,CCENTRE_5,CCPROP_5,ACTSOC_6,CCENTRE_6,CCPROP_6"

            strList = fncFormatList(strList, "PNLEMPHESAC")


        Else
            ' Used when mstrRECORD_ID is neither A nor B, for example P or C; the list then
            ' follows the displayed text.
            If cboRECORD_ID.Text = "Person" Then
                strList = "NATION=Nationality;ETHNIC=Ethnicity;NATID1=National Identity 1;NATID2=National Identity 2" _
                        & ";DATEFHEI=Date appointed at current HEI;PREVEMP=Previous Employment;PREVHEI=Previous HEI" _
                        & ";HQHELD=Highest qualification held;ACCDIS1=Academic discipline 1;ACCDIS2=Academic discipline 2" _
                        & ";REGBODY=Regulatory body;ABLWELSH=Ability to teach Welsh;DATELEFT=Date left HEI;LEDEST=Leaving Destination" _
                        & ";DISABLE1=Disability 1;DISABLE2=Disability 2;GENDER=Gender"
            Else

                strList = "CAMPID=Campus identifier;CONTID=Contract identifier;TERMS=Terms of employment;MOEMP=Mode of employment" _
                        & ";ACEMPFUN=Academic employment function;CONFTE=FTE during reporting period;TCHWLH=Teaching Through the Medium of Welsh" _
                        & ";SMPH=Senior Management Post Holder;SOBS=Source of Basic Salary;PSCAG=Proportion of basic salary charged against general income" _
                        & ";SSOBS=Secondary Source of Basic Salary;SPOINT=Salary point;SALREF=Basic salary at reference date" _
                        & ";NHSCON=NHS Contracts;NHSCONGR=NHS Contract Grade;HSPEC=Healthcare Professional Speciality;HEIJOINT=HEI Joint Contracts" _
                        & ";ACT1=Activity Code 1;CCENTRE1=Cost Centre 1;CCPROP1=Proportion in cost centre 1;ACT2=Activity Code 2" _
                        & ";CCENTRE2=Cost Centre 2;CCPROP2=Proportion in cost centre 2;ACT3=Activity Code 3;CCENTRE3=Cost Centre 3" _
                        & ";CCPROP3=Proportion in cost centre 3;STARTCON=Contract Start Date;ENDCON=Contract End Date;GRADID=Grade Identifier" _
                        & ";CLINICAL=Clinical Status;PROF=Professor"

            End If
        End If

        ' Takes the first place where the code is followed by "=". For example, with Tag ETHNIC,
        ' Mid starts after "ETHNIC=" and the cut at the next ";" leaves "Ethnicity"; a code not
        ' found leaves the combo text as it was.
        If cboDEST_DATA_ITEM.Tag <> "" Then
            Dim intIndex As Integer = InStr(strList, cboDEST_DATA_ITEM.Tag & "=")
            If intIndex > 0 Then
                strList = Mid(strList, intIndex + Len(cboDEST_DATA_ITEM.Tag) + 1) ' + 1 is for "="
                Dim intLastIndex As Integer = InStr(strList, ";")
                If intLastIndex > 0 Then
                    strList = Mid(strList, 1, intLastIndex - 1)
                End If
                cboDEST_DATA_ITEM.Text = strList
            End If
        End If

    End Sub
    ''' <summary>
    ''' Turns a comma list of field codes into "code=label;code=label" using field labels from
    ''' strEntity; for ACTCHQUAL,ACTCHQUAL_2 the second label gets " 2" appended.
    ''' </summary>
    Private Function fncFormatList(ByVal strList As String, ByVal strEntity As String) As String
        Dim strFieldName As String
        Dim strLabel As String
        Dim strTemp As String = ""
        Dim aryItems As String()

        aryItems = Split(strList, ",")
        For Each strFieldName In aryItems
            strLabel = gfncFieldLabel(strEntity & "." & strFieldName)
            If fncNumberedField(strFieldName) Then
                ' Appends only the last character, so "_2" shows as " 2".
                strLabel = strLabel & " " & strFieldName.Substring(strFieldName.Length - 1)
            End If
            strTemp = strTemp & strFieldName & "=" & strLabel & ";"
        Next
        ' Drops the trailing ";" left by the loop, so the list needs at least one item.
        Return strTemp.Substring(0, strTemp.Length - 1)

    End Function
    ''' <summary>
    ''' True only for names ending in _2 to _6; names shorter than two characters make Substring
    ''' throw.
    ''' </summary>
    Private Function fncNumberedField(ByVal strField As String) As Boolean

        Dim strCheck As String
        strCheck = strField.Substring(strField.Length - 2)
        If strCheck = "_2" OrElse strCheck = "_3" OrElse strCheck = "_4" OrElse strCheck = "_5" OrElse strCheck = "_6" Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Loads the rules for the code in txtCODE_ID.Text, not mstrCODE_ID, and relies on
    ''' gfncEnquiryDataSet naming its table "DATASET".
    ''' </summary>
    Private Sub subDisplayGrid()

        Dim dstResults As DataSet = New DataSet

        If gfncEnquiryDataSet("SELECT SEQ_ID, SOURCE_VALUE, DEST_VALUE FROM PNLSIRTR WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND TEMPLATE_ID = '" & fncSQLText(txtCODE_ID.Text) & "'", dstResults) Then

            If Not IsNothing(dstResults) Then

                With Me.gexRules
                    .DataSource = dstResults.Tables("DATASET")
                    ' RetrieveStructure rebuilds the columns on each refresh, which is why the
                    ' captions and hidden column are set again every time.
                    .RetrieveStructure(True)

                    .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                    .AlternatingColors = True
                    .GridLines = Janus.Windows.GridEX.GridLines.Both


                    ' SEQ_ID stays hidden, but subCallForm reads it through GetValue(0), so it
                    ' must remain the first selected column.
                    .RootTable.Columns(0).Visible = False
                    .RootTable.Columns(1).Caption = "From Value"
                    .RootTable.Columns(2).Caption = "To Value"

                    .GroupByBoxVisible = False
                    .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                    .ColumnAutoResize = True


                End With

            End If

        End If

    End Sub
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click

        Call subCallForm("I")
        Call Me.subDisplayGrid()


    End Sub
    Private Sub cmdAmend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAmend.Click

        ' Amend needs a selected row; the grid is refreshed either way.
        If gexRules.Row > -1 Then

            Call subCallForm("A")

        End If

        Call Me.subDisplayGrid()

    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        If gexRules.Row > -1 Then

            Call subCallForm("D")
            Call Me.subDisplayGrid()

        End If

    End Sub
    ''' <summary>
    ''' Works out the rule sequence id and row number for frmFloodRules. Insert uses a zero id and
    ''' RowCount + 1, so 3 rows give row 4. Amend and delete use the selected row's hidden SEQ_ID
    ''' and its index. An empty grid gives a zero id and row 1.
    ''' </summary>
    Private Sub subCallForm(Optional ByVal strMode As String = "")

        Dim strSEQ_ID As String
        Dim strRowNum As String

        strSEQ_ID = ""
        strRowNum = ""

        If strMode = "I" Then

            strSEQ_ID = "0000000000"
            If gexRules.RowCount > 0 Then
                strRowNum = gexRules.RowCount + 1
            Else
                strRowNum = 1
            End If

        Else

            If gexRules.RowCount > 0 Then
                If gexRules.Row > -1 Then
                    strSEQ_ID = gexRules.GetValue(0)
                    ' The integer row index is stored as a string, which is how frmFloodRules
                    ' receives it.
                    strRowNum = gexRules.Row
                End If
            Else
                strSEQ_ID = "0000000000"
                strRowNum = 1
            End If
        End If

        strSEQ_ID = LTrim(RTrim(strSEQ_ID))

        ' Recomputes the insert row number; the result matches the earlier branch.
        If strMode = "I" Then
            strRowNum = gexRules.RowCount + 1
        End If

        ' No rule form opens without a template code.
        If mstrCODE_ID <> "" Then
            Dim objFloodRules As New IXVITRA.frmFloodRules
            objFloodRules.GetArguments(strMode, mstrCODE_ID, strSEQ_ID, strRowNum)
        End If

        Call Me.subDisplayGrid()


    End Sub
    ''' <summary>
    ''' Delete removes the rules, then the template row, then closes. Amend and insert validate
    ''' first and save only on success. In E mode the button is hidden.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        mbolValidated = False

        ' validate
        If mstrMode = "D" Then
            ' The rules go first, keyed on the code shown in txtCODE_ID.
            subDeleteFloodRules()
            mrsPrimary.Delete()
            mbolValidated = True
        End If

        If mstrMode = "A" Then
            mbolValidated = ValidRecord()
            If mbolValidated Then
                AmendRecord()
            End If
        End If

        If mstrMode = "I" Then
            mbolValidated = ValidRecord()
            If mbolValidated Then
                NewRecord()
            End If
        End If

        If mbolValidated Then
            If mstrMode = "D" Then
                Call Me.Close()
            Else
                ' Later OK clicks amend the saved row instead of inserting it again.
                mstrMode = "A"
                txtCODE_ID.Enabled = False
                cmdNew.Enabled = True
                cmdAmend.Enabled = True
                cmdDelete.Enabled = True

                objStatusLabel.Text = "Update Complete"


            End If
        End If


    End Sub
    ''' <summary>
    ''' Removes every PNLSIRTR rule for this variation and the code in txtCODE_ID.
    ''' </summary>
    Private Sub subDeleteFloodRules()
        gDataUpdate("DELETE FROM PNLSIRTR WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND TEMPLATE_ID = '" & fncSQLText(txtCODE_ID.Text) & "'")
    End Sub
    ''' <summary>
    ''' Inserts a row holding only the variation and code, reopens it without redisplay, then fills
    ''' the other columns through AmendRecord.
    ''' </summary>
    Private Sub NewRecord()

        ' ValidRecord has already trimmed the text box, so the key is stored trimmed.
        mstrCODE_ID = txtCODE_ID.Text

        mrsPrimary.AddNew()
        gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), VARIATION_ID())
        gsubSetValue(mrsPrimary.Fields("CODE_ID"), mstrCODE_ID)
        mrsPrimary.Update()

        gsubCloseRecordSet(mrsPrimary)


        GetRecord(False, True)
        ' Must change before AmendRecord, because GetRecord in insert mode would reset the record
        ' type to A and rebuild the destination list, losing the user's choice.
        mstrMode = "A"
        AmendRecord()
    End Sub
    Private Sub AmendRecord()

        ' Re-reads the row without redisplay, so the values written below come from the controls
        ' as the user left them.
        Call GetRecord(True)

        ' A browser query replaces any SQL note, keeping one source per row.
        If txtQUERY_ID.Text <> "" Then
            mstrNOTE_ID = ""
        End If

        gsubSetValue(mrsPrimary.Fields("DESCRIPTION"), LTrim(RTrim(txtDESCRIPTION.Text)))
        gsubSetValue(mrsPrimary.Fields("RECORD_ID"), cboRECORD_ID.SelectedValue)
        gsubSetValue(mrsPrimary.Fields("NOTE_ID"), mstrNOTE_ID)
        gsubSetValue(mrsPrimary.Fields("QUERY_ID"), LTrim(RTrim(txtQUERY_ID.Tag)))
        gsubSetValue(mrsPrimary.Fields("QUERY_DESC"), LTrim(RTrim(txtQUERY_ID.Text)))

        gsubSetValue(mrsPrimary.Fields("EMP_ID_DATA_ITEM"), LTrim(RTrim(cboEMP_ID_DATA_ITEM.Text)))
        gsubSetValue(mrsPrimary.Fields("CONTRACT_DATA_ITEM"), LTrim(RTrim(cboCONTRACT_DATA_ITEM.Text)))
        gsubSetValue(mrsPrimary.Fields("SOURCE_DATA_ITEM"), LTrim(RTrim(cboSOURCE_DATA_ITEM.Text)))
        ' Converts the displayed label back to its code through mstrDestDataItems, the reverse of
        ' subDisplayComboText.
        gsubSetValue(mrsPrimary.Fields("DEST_DATA_ITEM"), gfncGetArgument(mstrDestDataItems, cboDEST_DATA_ITEM.Text))
        gsubSetValue(mrsPrimary.Fields("DEFAULT_DATA_ITEM"), LTrim(RTrim(txtDEFALULT_DATA_ITEM.Text)))
        gsubSetValue(mrsPrimary.Fields("DIRECT_TRANSFER"), gfncBooleanToDB(cbxDIRECT_TRANSFER.Checked))

        mrsPrimary.Update()


        ' Direct transfer removes the existing rules after the save.
        If cbxDIRECT_TRANSFER.Checked Then
            subDeleteFloodRules()

        End If

    End Sub
    ''' <summary>
    ''' Blanks the code and description and rebuilds the record type list for the current mode.
    ''' </summary>
    Private Sub ClearRecord()

        txtCODE_ID.Text = ""
        txtDESCRIPTION.Text = ""

        subPopulateRecordType()

    End Sub
    ''' <summary>
    ''' Trims the code and description in place, then checks, in order, for a duplicate (insert
    ''' only), an empty code and an empty description; the first failure shows a message, moves
    ''' focus and returns False.
    ''' </summary>
    Private Function ValidRecord() As Boolean

        Dim strError As String

        ValidRecord = True

        txtCODE_ID.Text = LTrim(RTrim(txtCODE_ID.Text))
        txtDESCRIPTION.Text = LTrim(RTrim(txtDESCRIPTION.Text))

        If mstrMode = "I" Then
            ' fncCheckDuplicate reads mstrCODE_ID, which txtCODE_ID_Leave has set from the text
            ' box.
            If fncCheckDuplicate() Then
                strError = "This template record already exists"
                gsubError(strError, True)
                ValidRecord = False
                txtCODE_ID.Focus()
                Exit Function
            End If
        End If

        If txtCODE_ID.Text = "" Then
            strError = "No code has been entered"
            gsubError(strError, True)
            ValidRecord = False
            txtCODE_ID.Focus()
            Exit Function
        End If

        If txtDESCRIPTION.Text = "" Then
            strError = "No description has been entered"
            gsubError(strError, True)
            ValidRecord = False
            txtDESCRIPTION.Focus()
            Exit Function
        End If

    End Function
    Private Function fncCheckDuplicate() As Boolean

        ' This function checks whether the entered code value already 
        ' exists in the framework for that variation, to prevent
        ' duplicate recordss being entered

        mstrSQL = "SELECT CODE_ID FROM " & mstrEntity _
                & " WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" & fncSQLText(mstrCODE_ID) & "'"

        ' strDataExists returns "Y" when the query finds a row.
        If strDataExists(mstrSQL) = "Y" Then
            fncCheckDuplicate = True
        Else
            fncCheckDuplicate = False
        End If

    End Function
    Private Sub cmdCLOSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Call Me.Close()
    End Sub
    Private Sub txtCODE_ID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCODE_ID.Enter
        Call gsubHighLight()
    End Sub
    ''' <summary>
    ''' gfncAlphaNumeric returns the key's code, or 0 to reject it; a 0 becomes Chr(0) and the key
    ''' is marked handled.
    ''' </summary>
    Private Sub txtCODE_ID_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCODE_ID.KeyPress
        Dim KeyAscii As Short
        KeyAscii = gfncAlphaNumeric(eventArgs.KeyChar.ToString(), True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps mstrCODE_ID in step with the text box for the duplicate check and the rule form.
    ''' </summary>
    Private Sub txtCODE_ID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCODE_ID.Leave

        mstrCODE_ID = txtCODE_ID.Text

    End Sub
    Private Sub txtDESCRIPTION_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDESCRIPTION.Enter
        Call gsubHighLight()
    End Sub
    ''' <summary>
    ''' The lookup form writes the chosen id into txtQUERY_ID.Tag; only a change to a non-empty id
    ''' counts as a new choice.
    ''' </summary>
    Private Sub cmdTemplateLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplateLookup.Click
        Dim strTemplateId As String = String.Empty
        Dim strOldTemplateId As String = txtQUERY_ID.Tag

        frmTemplateLookup.GetArguments(txtQUERY_ID, mobjWebService, mobjWSCredentials)

        If strOldTemplateId <> CStr(txtQUERY_ID.Tag) And CStr(txtQUERY_ID.Tag) <> String.Empty Then
            strTemplateId = txtQUERY_ID.Tag
        End If


        If strTemplateId.Length = 0 Then
            ' nothing selected
        Else
            If IsNumeric(strTemplateId) Then

                ' Choosing a browser template drops any SQL note, matching the single-source rule
                ' AmendRecord applies.
                txtSQL.Text = ""
                mstrNOTE_ID = ""

                objStatusLabel.Text = "Please wait retrieving browser details..."
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                ' DoEvents lets the status text and cursor repaint before the web service calls
                ' block the form.
                Windows.Forms.Application.DoEvents()

                subPopulateCombos(strTemplateId, "B")

                objStatusLabel.Text = ""
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Windows.Forms.Application.DoEvents()

                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            End If
        End If

    End Sub
    ''' <summary>
    ''' frmSQL supplies the note id and title; a non-empty title switches the template to SQL and
    ''' refills the combos, keeping their current text.
    ''' </summary>
    Private Sub cmdSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSQL.Click
        Dim objSQLForm As New IXVITRA.frmSQL
        objSQLForm.Owner = Me
        objSQLForm.GetArguments(mstrNOTE_ID)
        mstrNOTE_ID = objSQLForm.Id
        txtSQL.Tag = mstrNOTE_ID
        txtSQL.Text = objSQLForm.Title
        objSQLForm.Dispose()
        If txtSQL.Text <> String.Empty Then
            txtQUERY_ID.Tag = String.Empty
            txtQUERY_ID.Text = String.Empty
            subPopulateCombos(mstrNOTE_ID, "S", True)
        End If
    End Sub
    ''' <summary>
    ''' Saves the four combo texts, empties their lists and refills them from the chosen source;
    ''' with bolDataPersist the saved text is put back. A type other than B or S leaves the lists
    ''' empty.
    ''' </summary>
    Private Sub subPopulateCombos(ByVal strCodeId As String, ByVal strType As String, Optional ByVal bolDataPersist As Boolean = False)
        ' strType: B=Browser, S=SQL
        ' to be called from either template browse or sql

        Dim strEMP_ID_TEXT As String = cboEMP_ID_DATA_ITEM.Text
        Dim strCONTRACT_TEXT As String = cboCONTRACT_DATA_ITEM.Text
        Dim strSOURCE_TEXT As String = cboSOURCE_DATA_ITEM.Text
        Dim strDEST_TEXT As String = cboDEST_DATA_ITEM.Text

        cboEMP_ID_DATA_ITEM.Items.Clear()
        cboCONTRACT_DATA_ITEM.Items.Clear()
        cboSOURCE_DATA_ITEM.Items.Clear()
        cboDEST_DATA_ITEM.Items.Clear()

        If strType = "B" Then
            subPopulateCombosFromBrowser(strCodeId)
        End If

        If strType = "S" Then
            subPopulateCombosFromSQL(strCodeId)
        End If

        If bolDataPersist Then
            cboEMP_ID_DATA_ITEM.Text = strEMP_ID_TEXT
            cboCONTRACT_DATA_ITEM.Text = strCONTRACT_TEXT
            cboSOURCE_DATA_ITEM.Text = strSOURCE_TEXT
            cboDEST_DATA_ITEM.Text = strDEST_TEXT
        End If

    End Sub
    ''' <summary>
    ''' Runs the browser template through the web service and offers the column names of its first
    ''' result table as data items.
    ''' </summary>
    Private Sub subPopulateCombosFromBrowser(ByVal strTemplateId As String)

        Dim idx As Integer

        Dim strColumnList As String
        Dim lngTemplateId As Long

        Dim dstSearchCriteriaResult As DataSet

        Dim strEmpIdDataItem As String
        Dim strContractDataItem As String

        strColumnList = ""

        ' Implicit conversion to Long; callers pass only numeric ids, and an id of 0 is rejected
        ' below.
        lngTemplateId = strTemplateId

        If lngTemplateId = 0 Then
            gsubError("Browser not available", True)
            Exit Sub
        Else

            Dim searchCriteria As Object = mobjWebService.GetSearchCriteria(lngTemplateId, True, mobjWSCredentials)

            With mobjInputForTemplateResult
                .TemplateId = lngTemplateId
                ' The template's own search criteria are reused as the input for running it.
                .SearchCriteriaPropertiesList = searchCriteria.SearchCriteriaPropertiesList
            End With


            dstSearchCriteriaResult = mobjWebService.GetTemplateResultAsDataSet(mobjInputForTemplateResult, mobjWSCredentials).TemplateResult

            ' The names are wrapped in "-!-", for example "-!-A-!-B-!-", so a default matches only
            ' a whole column name.
            strColumnList = "-!-"

            For idx = 0 To dstSearchCriteriaResult.Tables(0).Columns.Count - 1
                strColumnList = strColumnList & dstSearchCriteriaResult.Tables(0).Columns(idx).ColumnName & "-!-"
                cboEMP_ID_DATA_ITEM.Items.Add(dstSearchCriteriaResult.Tables(0).Columns(idx).ColumnName)
                cboCONTRACT_DATA_ITEM.Items.Add(dstSearchCriteriaResult.Tables(0).Columns(idx).ColumnName)
                cboSOURCE_DATA_ITEM.Items.Add(dstSearchCriteriaResult.Tables(0).Columns(idx).ColumnName)
            Next

            ' Rebuilds the destination list and the Person/Contract enabling after the source
            ' combos are filled.
            subPopulateDestinationCombo()

            ' now set defaults
            strEmpIdDataItem = gGetParameter("", "PNL", "RES_FIELD", "")
            strContractDataItem = gGetParameter("", "PNL", "DEF_CONSEQ", "")

            If strEmpIdDataItem <> "" And InStr(strColumnList, "-!-" & strEmpIdDataItem & "-!-") Then
                cboEMP_ID_DATA_ITEM.Text = strEmpIdDataItem
            End If

            If strContractDataItem <> "" And InStr(strColumnList, "-!-" & strContractDataItem & "-!-") Then
                cboCONTRACT_DATA_ITEM.Text = strContractDataItem
            End If


        End If


    End Sub
    ''' <summary>
    ''' Runs the note's SQL only to read its column names; an empty id, empty text or failed query
    ''' shows a message and leaves the combos empty.
    ''' </summary>
    Private Sub subPopulateCombosFromSQL(ByVal strNoteId As String)

        Dim dstEnquiry As DataSet = New DataSet

        Dim idx As Integer

        Dim strColumnList As String = ""

        Dim strEmpIdDataItem As String
        Dim strContractDataItem As String

        If strNoteId = "" Then
            gsubMessage("No valid SQL available", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim strSQL As String = gfncNoteText(strNoteId)
        If strSQL = "" Then
            gsubMessage("No valid SQL available", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If


        If Not gfncEnquiryDataSet(strSQL, dstEnquiry) Then
            gsubMessage("Invalid SQL statement", "Drarovik HR", MsgBoxStyle.OkOnly)
            Exit Sub
        End If


        ' Same "-!-" wrapping as the browser path, so defaults match whole column names only.
        strColumnList = "-!-"

        For idx = 0 To dstEnquiry.Tables(0).Columns.Count - 1
            strColumnList = strColumnList & dstEnquiry.Tables(0).Columns(idx).ColumnName & "-!-"
            cboEMP_ID_DATA_ITEM.Items.Add(dstEnquiry.Tables(0).Columns(idx).ColumnName)
            cboCONTRACT_DATA_ITEM.Items.Add(dstEnquiry.Tables(0).Columns(idx).ColumnName)
            cboSOURCE_DATA_ITEM.Items.Add(dstEnquiry.Tables(0).Columns(idx).ColumnName)
        Next

        subPopulateDestinationCombo()

        ' now set defaults
        strEmpIdDataItem = gGetParameter("", "PNL", "RES_FIELD", "")
        strContractDataItem = gGetParameter("", "PNL", "DEF_CONSEQ", "")

        If strEmpIdDataItem <> "" And InStr(strColumnList, "-!-" & strEmpIdDataItem & "-!-") Then
            cboEMP_ID_DATA_ITEM.Text = strEmpIdDataItem
        End If

        If strContractDataItem <> "" And InStr(strColumnList, "-!-" & strContractDataItem & "-!-") Then
            cboCONTRACT_DATA_ITEM.Text = strContractDataItem
        End If
    End Sub
    ''' <summary>
    ''' Fills cboDEST_DATA_ITEM with labels for the current record type and records each label's
    ''' code in mstrDestDataItems; nothing happens until cboRECORD_ID has a selection.
    ''' </summary>
    Private Sub subPopulateDestinationCombo()

        Dim s As String
        Dim aryItems As Object
        Dim aryLists As Object

        If cboRECORD_ID.SelectedIndex >= 0 Then

            ' load the destination combo with correct values depending on recordtype

            If mstrRECORD_ID = "A" Then

                s = "STAFFID,OWNSTAFFID,ABLWELSH,ACTCHQUAL,ACTCHQUAL_2,ACTCHQUAL_3,ACTCHQUAL_4,ACTCHQUAL_5,ACTCHQUAL_6" _
                        & ",ACTLEAVE,BIRTHDTE,CLINARD,CURACCDIS,CURACCDIS_2,CURACCDIS_3,DATEFHEI,DATELEFT,DISABLE,ETHNIC" _
                        & ",GENDERID,HQHELD,LOCLEAVE,NATION,NATIOND,NATIOND_2,ORCID,PARLEAVE,PREVEMP,PREVHEI,REGBODY,REGBODY_2" _
                        & ",RELBLF,SEX,SEXORT"

                s = fncFormatList(s, "PNLEMPHESAP")


            ElseIf mstrRECORD_ID = "B" Then
                s = "CONTID,OWNCONTID,ACEMPFUN,CAMPID,CLINICAL,CLINSUB,CLINSUB_2,CLINSUB_3,CONFTE,ENDCON,HEIJOINT,HSPEC,HSPEC_2" _
                        & ",HSPEC_3,LEVELS,MOEMP,NHSCON,NHSCONGR,PSCAG,RESAST,RESCON,SALREF,SOBS,SOBS_2,SOBS_3,SPOINT,STARTCON" _
                        & ",TCHWLH,TERMS,ACTSOC,CCENTRE,CCPROP,ACTSOC_2,CCENTRE_2,CCPROP_2,ACTSOC_3,CCENTRE_3,CCPROP_3,ACTSOC_4" _
                        & ",CCENTRE_4,CCPROP_4,ACTSOC_5,CCENTRE_5,CCPROP_5,ACTSOC_6,CCENTRE_6,CCPROP_6"

                s = fncFormatList(s, "PNLEMPHESAC")

            Else

                If cboRECORD_ID.Text = "Person" Then
                    s = "NATION=Nationality;ETHNIC=Ethnicity;NATID1=National Identity 1;NATID2=National Identity 2" _
                            & ";DATEFHEI=Date appointed at current HEI;PREVEMP=Previous Employment;PREVHEI=Previous HEI" _
                            & ";HQHELD=Highest qualification held;ACCDIS1=Academic discipline 1;ACCDIS2=Academic discipline 2" _
                            & ";REGBODY=Regulatory body;ABLWELSH=Ability to teach Welsh;DATELEFT=Date left HEI;LEDEST=Leaving Destination" _
                            & ";DISABLE1=Disability 1;DISABLE2=Disability 2;GENDER=Gender"
                Else


                    s = "CAMPID=Campus identifier;CONTID=Contract identifier;TERMS=Terms of employment;MOEMP=Mode of employment" _
                            & ";ACEMPFUN=Academic employment function;CONFTE=FTE during reporting period;TCHWLH=Teaching Through the Medium of Welsh" _
                            & ";SMPH=Senior Management Post Holder;SOBS=Source of Basic Salary;PSCAG=Proportion of basic salary charged against general income" _
                            & ";SSOBS=Secondary Source of Basic Salary;SPOINT=Salary point;SALREF=Basic salary at reference date" _
                            & ";NHSCON=NHS Contracts;NHSCONGR=NHS Contract Grade;HSPEC=Healthcare Professional Speciality;HEIJOINT=HEI Joint Contracts" _
                            & ";ACT1=Activity Code 1;CCENTRE1=Cost Centre 1;CCPROP1=Proportion in cost centre 1;ACT2=Activity Code 2" _
                            & ";CCENTRE2=Cost Centre 2;CCPROP2=Proportion in cost centre 2;ACT3=Activity Code 3;CCENTRE3=Cost Centre 3" _
                            & ";CCPROP3=Proportion in cost centre 3;STARTCON=Contract Start Date;ENDCON=Contract End Date;GRADID=Grade Identifier" _
                            & ";CLINICAL=Clinical Status;PROF=Professor"
                End If
            End If

            ' Person has no contract item, so that combo is disabled and cleared.
            If cboRECORD_ID.Text = "Person" Then
                cboCONTRACT_DATA_ITEM.Enabled = False
                lblCONTRACT_DATA_ITEM.Enabled = False
                cboCONTRACT_DATA_ITEM.SelectedIndex = -1
            Else
                cboCONTRACT_DATA_ITEM.Enabled = True
                lblCONTRACT_DATA_ITEM.Enabled = True
            End If

            aryItems = Split(s, ";")

            ' populate combos here
            mstrDestDataItems = ""
            cboDEST_DATA_ITEM.Items.Clear()
            For Each s In aryItems
                aryLists = Split(s, "=")
                ' Each entry is split at "=", so entries must hold exactly code=label, with the
                ' label taken as the item text.
                gsubAddArgument(mstrDestDataItems, aryLists(1), aryLists(0))
                cboDEST_DATA_ITEM.Items.Add(aryLists(1))
                ' Leaves no item shown, so subDisplayComboText or the user sets the destination.
                cboDEST_DATA_ITEM.Text = ""
            Next

        End If

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        dlgFiles.FileName = ""
        dlgFiles.ShowDialog()
        ' A cancelled dialog leaves the existing path untouched.
        If dlgFiles.FileName <> "" Then
            txtPath.Text = dlgFiles.FileName
        End If
    End Sub

    Private Sub cboRECORD_ID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRECORD_ID.SelectedIndexChanged
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        ' SelectedValue is read only once ValueMember is set, because before that it returns the
        ' bound item itself.
        If cboRECORD_ID.SelectedIndex >= 0 AndAlso cboRECORD_ID.ValueMember <> "" Then
            mstrRECORD_ID = cboRECORD_ID.SelectedValue
        End If

        subPopulateDestinationCombo()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Private Sub cbxDIRECT_TRANSFER_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDIRECT_TRANSFER.CheckedChanged
        ' Direct transfer uses no rules, so the rules frame is locked while it is checked.
        If cbxDIRECT_TRANSFER.Checked = True Then
            fraFloodRules.Enabled = False
        End If
        If cbxDIRECT_TRANSFER.Checked = False Then
            fraFloodRules.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Imports from,to pairs, one per CRLF-separated line, as rules for the current template. Every
    ''' line is checked before any row is written, so one bad line imports nothing. Import and
    ''' browse are then disabled.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim strFile As String
        Dim strLine As String
        Dim V As Object
        Dim strFrom As String
        Dim strTo As String

        strFile = txtPath.Text

        If gfncFileExists(strFile) Then
            If gfncContinue("Are you sure you wish to import these values?") Then
                Dim contents As Object = Split(gfncGetFileContents(strFile), vbCrLf)

                ' first check for bad format
                For Each strLine In contents
                    If Not fncValidFormat(strLine) Then
                        gsubError("Invalid file format.", True)
                        Exit Sub
                    End If
                Next

                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

                ' Opens the rules for this template code only to add rows through subAddRule.
                mrsRules = rsDataMnt("SELECT * FROM PNLSIRTR WHERE TEMPLATE_ID = '" & fncSQLText(txtCODE_ID.Text) & "'")

                For Each strLine In contents
                    strLine = Trim(strLine)
                    If strLine <> "" Then
                        ' Only the whole line is trimmed, so for " M , 1 " the from value is "M "
                        ' and the to value is " 1".
                        V = Split(strLine, ",")
                        strFrom = V(0).ToString
                        strTo = V(1).ToString
                        subAddRule(strFrom, strTo)
                    End If
                Next

                gsubCloseRecordSet(mrsRules)

                Me.subDisplayGrid()

                cmdImport.Enabled = False
                cmdBrowse.Enabled = False


                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            End If

        Else
            gsubError("File not found.", True)

        End If
    End Sub
    ''' <summary>
    ''' Writes one rule row into mrsRules, which cmdImport_Click must have opened; SEQ_ID() is
    ''' called once per row.
    ''' </summary>
    Private Sub subAddRule(ByVal strFrom As String, ByVal strTo As String)

        mrsRules.AddNew()
        mrsRules.Fields("VARIATION_ID").Value = VARIATION_ID()
        mrsRules.Fields("TEMPLATE_ID").Value = txtCODE_ID.Text
        mrsRules.Fields("SEQ_ID").Value = SEQ_ID()
        mrsRules.Fields("SOURCE_VALUE").Value = strFrom
        mrsRules.Fields("DEST_VALUE").Value = strTo
        mrsRules.Update()

    End Sub
    ''' <summary>
    ''' A blank line passes; otherwise the line must split into exactly two fields, so "M,1" passes
    ''' while "M" and "M,1,2" fail.
    ''' </summary>
    Private Function fncValidFormat(ByVal strLine As String) As Boolean
        ' Checks that files conforms to format

        strLine = Trim(strLine)
        If strLine = "" Then
            fncValidFormat = True
        Else
            Dim V As Object = Split(strLine, ",")
            If UBound(V) < 1 Or UBound(V) > 1 Then
                fncValidFormat = False
            Else
                fncValidFormat = True
            End If
        End If

    End Function
    ''' <summary>
    ''' In insert mode a code already used for this variation is cleared, and e.Cancel keeps focus
    ''' in the box.
    ''' </summary>
    Private Sub txtCODE_ID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCODE_ID.Validating

        If mstrMode = "I" Then
            If strDataExists("SELECT * FROM PNLSIRTT WHERE VARIATION_ID = '" & VARIATION_ID() & "' AND CODE_ID = '" & fncSQLText(txtCODE_ID.Text) & "'") = "Y" Then
                gsubError("This code is already in use. Please enter a different one", True)
                txtCODE_ID.Text = ""
                e.Cancel = True
            End If
        End If
    End Sub

End Class
