' Maintains one session contract record through the COM payroll component
' "GPPAYUO.SessionContracts", using tagged argument strings in both directions. On load the form
' fills its combos, asks the component for the record keyed by KeyValue (except in mode "I"), and
' copies each tag into its control. It then paints the form and snapshots the values. SaveRecord
' gathers the controls back into a string and returns the component's verdict. A grid lists the
' contract's dated rows from PAYCONDET, with their notes, and the delete and notes buttons act on
' the selected row only in mode "A". Each action creates, opens and releases its own COM object,
' so no component instance outlives a call.
Imports GarraRia
Imports GarraRia.HRGlobalVariables
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.JanusGridFunctions
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRScreenFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HREnvFunctions

Public Class frmSessionContracts

#Region "Declarations"
#End Region

    Public Overrides Function ChildForm() As System.Windows.Forms.Form
        Return Me
    End Function

    ''' <summary>
    ''' The args parameter is ignored. The record is fetched with MODE "E" for KeyValue, so KeyValue
    ''' must be set before this runs in any mode other than "I".
    ''' </summary>
    Public Overrides Sub GetArguments(ByVal args As String)

        'Get Contract Details to display on foorm....

        If Mode <> "I" Then

            Dim objPayroll As Object
            objPayroll = CreateObject("GPPAYUO.SessionContracts")
            objPayroll.OpenObject(GlobalEnvironment.mobjEnvironment)

            Dim strArguments As String
            strArguments = "<Arguments><CODE_ID>" & KeyValue & "</CODE_ID>" & _
                        "<MODE>E</MODE></Arguments>"
            ' Tags are read back from strArguments after this call, so the form relies on
            ' Transaction writing the record into the variable passed to it.
            objPayroll.Transaction(strArguments)
            ' Releasing the COM object before parsing is safe because every value below comes from
            ' strArguments, not from the object.
            If System.Runtime.InteropServices.Marshal.IsComObject(objPayroll) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPayroll)

            txtEMP_ID.Text = gfncGetArgument(strArguments, "EMP_ID")
            txtDES_ID.Text = gfncGetArgument(strArguments, "DES_ID")
            txtDESCRIPTION.Text = gfncGetArgument(strArguments, "DESCRIPTION")
            txtSUBJECT_ID.Text = gfncGetArgument(strArguments, "SUBJECT_ID")
            txtCOURSE_ID.Text = gfncGetArgument(strArguments, "COURSE_ID")
            txtDEPT_ID.Text = gfncGetArgument(strArguments, "DEPT_ID")
            txtPAYROLL_ID.Text = gfncGetArgument(strArguments, "PAYROLL_ID")

            'Dates / times etc
            cboDAY_NUMBER.SelectedValue = gfncGetArgument(strArguments, "DAY_NUMBER")
            dtpSTART_DATE.Text = gfncGetArgument(strArguments, "START_DATE")
            txtSTART_TIME.Text = gfncGetArgument(strArguments, "START_TIME")
            dtpEND_DATE.Text = gfncGetArgument(strArguments, "END_DATE")
            txtEND_TIME.Text = gfncGetArgument(strArguments, "END_TIME")
            txtOCCURENCES.Text = gfncGetArgument(strArguments, "OCCURENCES")
            txtDURATION.Text = gfncGetArgument(strArguments, "DURATION")
            ' Any value other than "OBSERVE", including an empty one, selects Ignore. SaveRecord
            ' writes an empty CALENDAR for Ignore, so the round trip stays consistent.
            If gfncGetArgument(strArguments, "CALENDAR") = "OBSERVE" Then
                rdoObserve.Checked = True
            Else
                rdoIgnore.Checked = True
            End If

            cboSTATUS_ID.SelectedValue = gfncGetArgument(strArguments, "STATUS_ID")
            txtYEAR_ID.Text = gfncGetArgument(strArguments, "YEAR_ID")
            txtLOC_ID.Text = gfncGetArgument(strArguments, "LOC_ID")
            txtLOC_DESC.Text = gfncGetArgument(strArguments, "LOC_DESC")
            txtROOM_ID.Text = gfncGetArgument(strArguments, "ROOM_ID")
            ' The tag must be non-empty for Substring to succeed. Only the first character counts,
            ' so "Yes" checks the box and "N" clears it.
            chkCOVER_YN.Checked = gfncGetArgument(strArguments, "COVER_YN").Substring(0, 1) = "Y"
            cboCOVER_REASON.SelectedValue = gfncGetArgument(strArguments, "COVER_REASON")
            txtSTATUS_NAME.Text = gfncGetArgument(strArguments, "STATUS_NAME")
            txtGEN_ANAL.Text = gfncGetArgument(strArguments, "GEN_ANAL")

            ' Each money tag must come back as numeric text, because CDec fails on text it cannot
            ' convert.
            txtCONT_RATE.Value = CDec(gfncGetArgument(strArguments, "CONT_RATE"))
            txtCONT_VALUE.Value = CDec(gfncGetArgument(strArguments, "CONT_VALUE"))
            txtEMP_NI_VALUE.Value = CDec(gfncGetArgument(strArguments, "EMP_NI_VALUE"))
            txtCLAIMED_VALUE.Value = CDec(gfncGetArgument(strArguments, "CLAIMED_VALUE"))
            txtNI_CLAIMED_VALUE.Value = CDec(gfncGetArgument(strArguments, "NI_CLAIMED_VALUE"))

            txtCODE_ID.Text = gfncGetArgument(strArguments, "CODE_ID")
            ' The key is locked after loading so an existing record cannot be re-keyed from the
            ' screen.
            txtCODE_ID.ReadOnly = True

            chkPRINTED_YN.Checked = gfncGetArgument(strArguments, "PRINTED_YN").Substring(0, 1) = "Y"
            txtCON_PRINT_REF.Text = gfncGetArgument(strArguments, "CON_PRINT_REF")
            txtREGISTER_ID.Text = gfncGetArgument(strArguments, "REGISTER_ID")

            'Get Contract Dates From...
            Call PopulateGrid()
        End If

    End Sub


    ''' <summary>
    ''' Sends every field plus the current Mode in one message and converts the component's reply
    ''' with CBool, so the reply must be something CBool accepts.
    ''' </summary>
    Public Overrides Function SaveRecord() As Boolean

        Dim objPayroll As Object
        objPayroll = CreateObject("GPPAYUO.SessionContracts")
        objPayroll.OpenObject(GlobalEnvironment.mobjEnvironment)

        Dim strMessage As String = String.Empty

        gsubAddArgument(strMessage, "MODE", Mode)
        gsubAddArgument(strMessage, "EMP_ID", txtEMP_ID.Text)
        gsubAddArgument(strMessage, "DES_ID", txtDES_ID.Text)
        gsubAddArgument(strMessage, "DESCRIPTION", txtDESCRIPTION.Text)
        gsubAddArgument(strMessage, "SUBJECT_ID", txtSUBJECT_ID.Text)
        gsubAddArgument(strMessage, "COURSE_ID", txtCOURSE_ID.Text)
        gsubAddArgument(strMessage, "DEPT_ID", txtDEPT_ID.Text)
        gsubAddArgument(strMessage, "PAYROLL_ID", txtPAYROLL_ID.Text)

        'Dates / times etc.....
        gsubAddArgument(strMessage, "DAY_NUMBER", CStr(cboDAY_NUMBER.SelectedValue))
        gsubAddArgument(strMessage, "START_DATE", dtpSTART_DATE.Text)
        gsubAddArgument(strMessage, "START_TIME", txtSTART_TIME.Text)
        gsubAddArgument(strMessage, "END_DATE", dtpEND_DATE.Text)
        gsubAddArgument(strMessage, "END_TIME", txtEND_TIME.Text)
        gsubAddArgument(strMessage, "OCCURENCES", txtOCCURENCES.Text)
        gsubAddArgument(strMessage, "DURATION", txtDURATION.Text)
        If rdoObserve.Checked = True Then
            gsubAddArgument(strMessage, "CALENDAR", "OBSERVE")
        Else
            gsubAddArgument(strMessage, "CALENDAR", String.Empty)
        End If

        gsubAddArgument(strMessage, "STATUS_ID", CStr(cboSTATUS_ID.SelectedValue))
        gsubAddArgument(strMessage, "YEAR_ID", txtYEAR_ID.Text)
        gsubAddArgument(strMessage, "LOC_ID", txtLOC_ID.Text)
        gsubAddArgument(strMessage, "LOC_DESC", txtLOC_DESC.Text)
        gsubAddArgument(strMessage, "ROOM_ID", txtROOM_ID.Text)
        ' IIf returns Object, hence ToString to pass a String.
        gsubAddArgument(strMessage, "COVER_YN", IIf(chkCOVER_YN.Checked, "Y", "N").ToString)
        gsubAddArgument(strMessage, "COVER_REASON", CStr(cboCOVER_REASON.SelectedValue))
        gsubAddArgument(strMessage, "STATUS_NAME", txtSTATUS_NAME.Text)
        gsubAddArgument(strMessage, "GEN_ANAL", txtGEN_ANAL.Text)

        gsubAddArgument(strMessage, "CONT_RATE", CStr(txtCONT_RATE.Value))
        gsubAddArgument(strMessage, "CONT_VALUE", CStr(txtCONT_VALUE.Value))
        gsubAddArgument(strMessage, "EMP_NI_VALUE", CStr(txtEMP_NI_VALUE.Value))
        gsubAddArgument(strMessage, "CLAIMED_VALUE", CStr(txtCLAIMED_VALUE.Value))
        gsubAddArgument(strMessage, "NI_CLAIMED_VALUE", CStr(txtNI_CLAIMED_VALUE.Value))

        gsubAddArgument(strMessage, "CODE_ID", txtCODE_ID.Text)
        gsubAddArgument(strMessage, "PRINTED_YN", IIf(chkPRINTED_YN.Checked, "Y", "N").ToString)
        gsubAddArgument(strMessage, "CON_PRINT_REF", txtCON_PRINT_REF.Text)
        gsubAddArgument(strMessage, "REGISTER_ID", txtREGISTER_ID.Text)

        ' The COM object is released only after the reply has been converted.
        SaveRecord = CBool(objPayroll.Transaction(strMessage))
        If System.Runtime.InteropServices.Marshal.IsComObject(objPayroll) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPayroll)

    End Function

    ''' <summary>
    ''' Entity is set before painting. The combos are filled before GetArguments so that the
    ''' SelectedValue assignments can find matching items.
    ''' </summary>
    Private Sub frmSessionContracts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Entity = "PAYCON"

        ' Populate Combo Boxes
        gsubPopulateDDL(cboSTATUS_ID, String.Empty, String.Empty, True, False, "", Mode)
        gsubPopulateDDL(cboDAY_NUMBER, String.Empty, String.Empty, False, False, "", Mode)
        gsubPopulateDDL(cboCOVER_REASON, "PAYCOVER", String.Empty, True, True, "", Mode)

        ' Read screen details from Database
        Call GetArguments(String.Empty)

        ' Check existing details against the database
        Call MyBase.GetArguments(String.Empty)

        ' Change to relevant mode and entity
        gsubPaintForm(Me, Mode, Entity)

        ' Save existing values, to chech if screen has changed later
        RecordFormValues()

    End Sub


    Private Sub txtSTART_TIME_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSTART_TIME.LostFocus
        ' Blank times are left blank; only entered text is reformatted when the box loses focus.
        If txtSTART_TIME.Text <> String.Empty Then
            txtSTART_TIME.Text = gfncFormatTime(txtSTART_TIME.Text)
        End If
    End Sub

    Private Sub txtEND_TIME_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtEND_TIME.LostFocus
        If txtEND_TIME.Text <> String.Empty Then
            txtEND_TIME.Text = gfncFormatTime(txtEND_TIME.Text)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the contract date grid for VARIATION_ID() and KeyValue and sets the button states.
    ''' It is called on load and again after a note is edited.
    ''' </summary>
    Private Sub PopulateGrid()

        Dim daDetailDates As DataSet = Nothing
        Dim strTables As String = "PAYCONDET"
        ' Single quotes are doubled so both keys can sit inside SQL string literals.
        Dim strWhere As String = "VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "' and " & _
                             "CONTRACT_ID = '" & Replace(KeyValue, "'", "''") & "'"

        ' Both branches give an outer join, so date rows without a note still appear. SQLOLEDB
        ' gets ANSI LEFT JOIN syntax; other databases get a comma join with the (+) outer-join
        ' marker.
        If DATABASE_TYPE("") = "SQLOLEDB" Then
            strTables &= " LEFT JOIN ADMNOTE ON PAYCONDET.NOTE_ID = ADMNOTE.SEQ_ID"
        Else
            strTables &= ", ADMNOTE"
            strWhere &= " and PAYCONDET.NOTE_ID = ADMNOTE.SEQ_ID(+)"
        End If

        Dim strSQL As String = "select PAYCONDET.CONT_DATE, rtrim(PAYCONDET.STATUS_ID) as STATUS_ID, " & _
                            "PAYCONDET.SEQ_ID, ADMNOTE.NOTE_TEXT from " & strTables & _
                            " where " & strWhere & _
                            " order by CONT_DATE asc"

        ' Clearing the structure before rebinding lets RetrieveStructure rebuild the columns from
        ' the new result on every call.
        gexContractDates.ClearStructure()

        If gfncEnquiryDataSet(strSQL, daDetailDates) Then
            With gexContractDates
                .DataSource = daDetailDates.Tables("DATASET")
                .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                .GroupByBoxVisible = False
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False

                With .RootTable
                    ' Columns are addressed by position, matching the select list: 0 CONT_DATE, 1
                    ' STATUS_ID, 2 SEQ_ID, 3 NOTE_TEXT. Each visible column takes 45% of the grid
                    ' width, so a 400-pixel grid gives 180 pixels each.
                    .Columns(0).Width = CInt(gexContractDates.Width * 0.45)
                    .Columns(0).Caption = "Date"
                    .Columns(0).HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center

                    .Columns(1).Width = CInt(gexContractDates.Width * 0.45)
                    .Columns(1).Caption = "Status"
                    .Columns(1).HeaderAlignment = Janus.Windows.GridEX.TextAlignment.Center
                    ' The raw trimmed STATUS_ID is shown through a value list for
                    ' PAYCONDET.STATUS_ID.
                    gsubSetValueList(.Columns(1), "PAYCONDET", "STATUS_ID", True)

                    ' SEQ_ID stays in the data because notesButton_Click reads it. NOTE_TEXT is
                    ' shown as a three-line preview row under each date instead of as a column.
                    .Columns(2).Visible = False
                    .Columns(3).Visible = False

                    .PreviewRow = True
                    .PreviewRowMember = "NOTE_TEXT"
                    .PreviewRowLines = 3
                    .PreviewRowLeftMargin = 0
                End With
            End With
        End If

        ' Both buttons work only when there are rows and the form is in mode "A".
        deleteButton.Enabled = (gexContractDates.RowCount > 0 AndAlso Mode = "A")
        notesButton.Enabled = (gexContractDates.RowCount > 0 AndAlso Mode = "A")
    End Sub

    Private Sub deleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteButton.Click
        ' Nothing happens unless a grid row is selected.
        If gexContractDates.Row >= 0 Then

            Dim strSTATUS_ID As String = gfncColumnValue(gexContractDates, "STATUS_ID")
            Dim strCONT_DATE As String = gfncColumnValue(gexContractDates, "CONT_DATE")

            ' Only allow the deletion of non contract booked dates
            If strSTATUS_ID = "O" AndAlso strCONT_DATE <> String.Empty AndAlso gfncContinue("Are you sure you want to remove this date from the contract?", False) Then

                Dim strMessage As String = String.Empty
                gsubAddArgument(strMessage, "VARIATION_ID", VARIATION_ID)
                gsubAddArgument(strMessage, "CODE_ID", KeyValue)
                gsubAddArgument(strMessage, "DELETE_DATE", strCONT_DATE)
                ' MODE "DD" asks the component to delete the single date named in DELETE_DATE for
                ' this variation and contract. ERRORS "Y" is passed through with the request.
                gsubAddArgument(strMessage, "MODE", "DD")
                gsubAddArgument(strMessage, "ERRORS", "Y")

                Dim objPayroll As Object
                objPayroll = CreateObject("GPPAYUO.SessionContracts")
                objPayroll.OpenObject(GlobalEnvironment.mobjEnvironment)

                If CBool(objPayroll.Transaction(strMessage)) Then
                    ' The grid row is removed only when the component reports success, which keeps
                    ' the grid matching the table without a requery.
                    gexContractDates.Delete()
                End If
                If System.Runtime.InteropServices.Marshal.IsComObject(objPayroll) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objPayroll)
            End If
        End If
    End Sub

    Private Sub notesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles notesButton.Click

        If gexContractDates.Row >= 0 Then

            ' SEQ_ID is trimmed before use because the key comparison uses exact text.
            Dim strSeqId As String = gfncColumnValue(gexContractDates, "SEQ_ID")
            strSeqId = Trim(strSeqId)

            Dim strSQL As String = "SELECT NOTE_ID FROM PAYCONDET" & _
                                " WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'" & _
                                " AND SEQ_ID = '" & Replace(strSeqId, "'", "''") & "'"

            ' Reads the row's current NOTE_ID; an empty result means the row has no note yet.
            Dim strNoteId As String = gfncGetDataItemFromSQL(strSQL, "", "")

            If strNoteId = String.Empty Then
                ' A new note id is created and then written to the row so that later clicks reuse
                ' it. If gfncNotes yields an empty id, the update still writes it and the launch
                ' below is skipped.
                strNoteId = gfncNotes(String.Empty)

                strSQL = "UPDATE PAYCONDET SET NOTE_ID = '" & Replace(strNoteId, "'", "''") & "'" & _
                            " WHERE VARIATION_ID = '" & Replace(VARIATION_ID(), "'", "''") & "'" & _
                            " AND SEQ_ID = '" & Replace(strSeqId, "'", "''") & "'"

                gDataUpdate(strSQL, "")
            End If

            strNoteId = Trim(strNoteId)
            If strNoteId <> String.Empty Then
                ' Opens the note editor for the id and then requeries the grid, so the preview row
                ' shows the edited note text.
                gsubLaunch("frmMADM010", 2, "A", strNoteId, String.Empty, String.Empty, String.Empty, "", "", "", "")
                PopulateGrid()
            End If
        End If
    End Sub

End Class
