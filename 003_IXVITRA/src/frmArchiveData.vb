' A three-page wizard that archives the current variation's data under a new reference, either by
' copying it or by moving it. The first Activated event lays the pages out and shows page 1, and
' Back and Next then step through the pages via subMoveTabs. Next on the last page ("Finish") runs
' subCreateEvent, which validates the entries page by page and adds the ADMCOMP company row. It
' then calls subArchiveData once for each ticked option to copy or re-key table rows from
' VARIATION_ID() to the reference. subArchiveParameters moves the ADMCNTRL parameter rows once per
' run, and mstrFailedParameters collects the ids that failed so the status line can report them.
Imports GarraRia.DotNetFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Imports GarraRia.HRGlobalVariables


Public Class frmArchiveData

    ''' <summary>
    ''' Stays 0 until the first activation sets it to 3; the Activated handler uses it as a run-once
    ''' flag.
    ''' </summary>
    Dim mintTotalTabs As Integer = 0
    ''' <summary>
    ''' Number of the visible page, 1 to mintTotalTabs; 0 means no page has been shown yet.
    ''' </summary>
    Dim mintCurrentTab As Integer = 0
    ' The parameters that subArchiveParameters could not archive, each after ", ".
    Dim mstrFailedParameters As String = ""

    ''' <summary>
    ''' Activated fires every time the window regains focus, so the layout and the jump to page 1
    ''' happen only on the first activation, and later activations keep the current page and the
    ''' user's entries.
    ''' </summary>
    Private Sub frmCreateEmpty_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If mintTotalTabs < 1 Then
            Call subActivate()
        End If
    End Sub

    ''' <summary>
    ''' Sets the header picture from the HESA module icon resource and shows the form before the
    ''' first Activated event lays out the pages.
    ''' </summary>
    Private Sub frmCreateEmpty_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        'set window icon
        picQLX.ImageLocation = gfncGetResource("module-icon.bmp", "HESA")
        Me.Visible = True
    End Sub


    ''' <summary>
    ''' Closes the wizard without archiving anything; archiving only starts from the Finish path in
    ''' subCreateEvent.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Back and Next both route through subMoveTabs, which decides whether to change page or, on
    ''' the last page, finish.
    ''' </summary>
    Private Sub cmdBack_Click(sender As Object, e As System.EventArgs) Handles cmdBack.Click
        Call subMoveTabs("B")
    End Sub

    Private Sub cmdNext_Click(sender As Object, e As System.EventArgs) Handles cmdNext.Click
        Call subMoveTabs("N")
    End Sub

    ''' <summary>
    ''' Works out the target page, then shows it. For example, "B" on page 2 gives 1 and "N" on page
    ''' 2 gives 3. "B" on page 1 and "N" on page 3 leave the counter at 0. A tab number passed in
    ''' overrides the action, which lets subCreateEvent jump straight to the page that failed
    ''' validation.
    ''' </summary>
    Private Sub subMoveTabs(ByVal strAction As String, Optional ByVal intTabToActivate As Integer = -1)
        'type determines B = back, N = next
        Dim lngCurrentCounter As Integer = 0
        If intTabToActivate = -1 Then
            If strAction = "B" Then
                If mintCurrentTab > 1 And lngCurrentCounter = 0 Then
                    lngCurrentCounter = mintCurrentTab - 1
                End If
            Else
                If mintCurrentTab < mintTotalTabs Then
                    lngCurrentCounter = mintCurrentTab + 1
                End If
            End If
        Else
            lngCurrentCounter = intTabToActivate
        End If

        ' All panels are hidden first so only one is visible. Only pages 1 to 3 have a Case here,
        ' so adding a page means adding a panel here, in subActivate and in mintTotalTabs.
        If lngCurrentCounter > 0 Then
            'show current active tab
            tabPanel1.Visible = False
            tabPanel2.Visible = False
            tabPanel3.Visible = False
            Select Case lngCurrentCounter
                Case 1
                    tabPanel1.Visible = True
                Case 2
                    tabPanel2.Visible = True
                Case 3
                    tabPanel3.Visible = True
            End Select
            mintCurrentTab = lngCurrentCounter
            Call subDisplayTabBits()
            Exit Sub
        Else
            ' Reached only when no page change was possible. Back on page 1 does nothing, while
            ' Next on the last page runs the finish logic.
            If strAction = "N" And mintCurrentTab = mintTotalTabs Then
                Call subCreateEvent()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes everything that depends on mintCurrentTab, so callers must set the page before
    ''' calling it.
    ''' </summary>
    Private Sub subDisplayTabBits()
        Call subTabLabels()
        If mintCurrentTab > 1 Then
            cmdBack.Enabled = True
        Else
            ' Back is disabled on page 1 because subMoveTabs ignores "B" there.
            cmdBack.Enabled = False
        End If
        If mintCurrentTab < mintTotalTabs Then
            cmdNext.Text = "Next >"
        Else
            ' On the last page the Next button becomes Finish, matching subMoveTabs, which runs
            ' subCreateEvent on "N" from that page.
            cmdNext.Text = "Finish"
        End If
        ' For example, on the second page this gives " Page 2 of 3".
        Dim strMessage As String = " Page " & mintCurrentTab & " of " & mintTotalTabs
        objStatusLabel.Text = strMessage

    End Sub

    ''' <summary>
    ''' Stacks all three panels at the same position and size, so switching visibility looks like
    ''' one body changing content. mintCurrentTab is reset to 0 so that the "N" call lands on page
    ''' 1.
    ''' </summary>
    Private Sub subActivate()
        'body needs to be same size for every tab 
        tabPanel1.Visible = False
        tabPanel1.Left = 12
        tabPanel1.Top = 174
        tabPanel1.Width = 387
        tabPanel1.Height = 155
        tabPanel2.Visible = False
        tabPanel2.Left = 12
        tabPanel2.Top = 174
        tabPanel2.Width = 387
        tabPanel2.Height = 155
        tabPanel3.Visible = False
        tabPanel3.Left = 12
        tabPanel3.Top = 174
        tabPanel3.Width = 387
        tabPanel3.Height = 155

        mintTotalTabs = 3
        mintCurrentTab = 0
        Call subMoveTabs("N")

    End Sub

    ''' <summary>
    ''' Sets the fixed titles, then the help frame caption and text for the current page. Both are
    ''' cleared first, so a page with no Case shows a blank help area.
    ''' </summary>
    Private Sub subTabLabels()

        lblMainTitle.Text = "Archive Active Data"
        lblSecondTitle.Text = "This wizard will archive the current active data."
        fraHelp.Text = ""
        lblHelp.Text = ""
        Dim strHelp = ""
        Select Case mintCurrentTab
            Case "1"
                fraHelp.Text = " Data to Archive "
                strHelp = vbNewLine & "Select which data you wish to archive. You can backup the Employee details, coding manuals, or both. If you are archiving the Employee details it is recommended that you also archive the coding manual to maintain cross references."
            Case "2"
                fraHelp.Text = " Archive Reference "
                strHelp = vbNewLine & "Please enter the reference you wish to use to identify the archive data set. The reference must be unique and a meaningful value is suggested. Click on the button for a system generated reference."
                strHelp = strHelp & "Please also enter a description which will be used as the company name for viewing archived data."
            Case "3"
                fraHelp.Text = " Copy or Move "
                strHelp = vbNewLine & "If you wish to archive the current data and leave it active, select Copy. If you wish to archive the current data and clear the tables down for a fresh flood/import, please select Move."
        End Select
        lblHelp.Text = strHelp
    End Sub

    ''' <summary>
    ''' Checks the pages in order and stops at the first one that fails, sending the user back to it
    ''' before any data is written.
    ''' </summary>
    Private Sub subCreateEvent()
        Dim intMaxTab As Integer = -1
        'validate tab by tab so that we can force them back to the first tab causing the error
        If chkSystem.Checked = False And chkCodingManuals.Checked = False Then
            ' If nothing is ticked, page 1 fails. The reference and description checks sit in the
            ' Else branch, so they are not reached.
            intMaxTab = 1
        Else
            If txtReference.Text = "" Then
                intMaxTab = 2
            Else
                ' Which tables fncReferenceUnique searches depends on the ticked boxes. The jump
                ' to page 2 is repeated in the intMaxTab block below, where a non-empty reference
                ' selects the "already been used" message.
                If fncReferenceUnique(txtReference.Text) = False Then
                    intMaxTab = 2
                    Call subMoveTabs("N", intMaxTab)
                    mintCurrentTab = intMaxTab
                    Call subDisplayTabBits()
                End If
            End If
            ' intMaxTab is still -1 only when page 1 and the reference have passed. The
            ' empty-description case exits on its own here, so it never shows the
            ' duplicate-reference message.
            If intMaxTab < 0 Then
                If txtDESCRIPTION.Text = "" Then
                    intMaxTab = 2
                    Call subMoveTabs("N", intMaxTab)
                    mintCurrentTab = intMaxTab
                    Call subDisplayTabBits()
                    Call gsubError("004", True)
                    txtDESCRIPTION.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' For example, an empty reference gives tab 2 with error "004", a duplicate reference
        ' gives tab 2 with the "already been used" text, and nothing ticked gives tab 1 with
        ' "004".
        If intMaxTab > 0 Then
            Call subMoveTabs("N", intMaxTab)
            mintCurrentTab = intMaxTab
            Call subDisplayTabBits()
            If intMaxTab = 2 And txtReference.Text <> "" Then
                Call gsubError("Archive reference has already been used", True)
            Else
                Call gsubError("004", True)
            End If
            Exit Sub
        End If


        'All mandatory and unique fields have passed so get on with it

        If gfncContinue("", False) Then

            ' Runs only when gfncContinue returns True. DoEvents lets the status label repaint
            ' before the long, blocking archive work starts.
            objStatusLabel.Text = "Archiving active data, this process may take a few minutes..."
            System.Windows.Forms.Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            ' The company row is created first. If that fails (reference taken, or the row not
            ' found afterwards), no data is archived and the wizard stays open.
            If fncCreateArchiveCompany(txtReference.Text, txtDESCRIPTION.Text) Then
                ' Cleared before the archive calls so the status reports only this run. Each
                ' failure is appended as ", id", so Mid from position 3 drops the leading
                ' separator; for example, ", SIRQUAL, SQL" shows as "SIRQUAL, SQL".
                mstrFailedParameters = ""
                If chkSystem.Checked = True Then
                    ' With both boxes ticked, only the first call runs subArchiveParameters before
                    ' its own tables.
                    Call subArchiveData("SYSTEM", txtReference.Text, optMove.Checked)
                End If
                If chkCodingManuals.Checked = True Then
                    Call subArchiveData("CODING_MANUAL", txtReference.Text, optMove.Checked)
                End If
                ' Parameters that could not be archived are named in place of the completion message.
                objStatusLabel.Text = If(mstrFailedParameters = "", "Process Completed!", "Process failed. Parameters not archived: " & Mid(mstrFailedParameters, 3))
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses one SELECT both as the duplicate check and, when it returns no rows, as the updatable
    ''' recordset the new row is added to. It then re-runs the same SELECT to confirm the row was
    ''' saved.
    ''' </summary>
    Private Function fncCreateArchiveCompany(ByVal strReference As String, ByVal strDESCRIPTION As String) As Boolean
        Dim rsADMCOMP As New ADODB.Recordset
        Dim strSQL As String = "SELECT * FROM ADMCOMP WHERE VARIATION_ID = '" & strReference & "'"
        rsADMCOMP = rsDataMnt(strSQL, "")
        ' Any existing ADMCOMP row with this reference stops the process, so references are never
        ' shared between companies.
        If rsADMCOMP.RecordCount > 0 Then
            Call gsubError("A company already exists with the specified reference. Please select a new one.", True)
            Call gsubCloseRecordSet(rsADMCOMP)
            Return False
        Else
            'add record
            rsADMCOMP.AddNew()
            rsADMCOMP.Fields("VARIATION_ID").Value = strReference
            rsADMCOMP.Fields("DESCRIPTION").Value = strDESCRIPTION
            rsADMCOMP.Update()
            Call gsubCloseRecordSet(rsADMCOMP)
            ' strSQL still holds the original SELECT, so this confirms the new row exists after
            ' the recordset has been closed.
            If strDataExists(strSQL, "") = "N" Then
                Call gsubError("The archive company coulde not be created, process aborted.", True)
                Return False
            End If
            'Add record to ADMCNTRL to tell Payroll that this is an Archive company
            'This will prevent them generating their own ID's in the generator function
            Try
                ' The EMPIDGEN row is inserted only if absent, so a repeated run adds no
                ' duplicate. An exception from either statement is swallowed and the function
                ' still returns True.
                Dim strGenerate As String = "SELECT * FROM ADMCNTRL WHERE VARIATION_ID = '" & strReference & "' AND PARAM_ID = 'EMPIDGEN'"
                If strDataExists(strGenerate, "") = "N" Then
                    gDataUpdate("INSERT INTO ADMCNTRL (control_type,variation_id,language_id,module_id,param_id,param_label,local_value,param_default,param_value,param_type) VALUES('P','" & strReference & "', 'UK','PNL','EMPIDGEN','Generate',0,'No','No','S')", "")
                End If
            Catch ex As Exception
                'if the command fails then carry on, probably a PGL variant
            End Try
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns False as soon as any query finds rows for the reference, and True only if every
    ''' query comes back empty. The ticked boxes decide which tables are searched, while ADMCOMP is
    ''' always searched.
    ''' </summary>
    Private Function fncReferenceUnique(ByVal strReference As String) As Boolean
        Dim rsBase As New ADODB.Recordset
        If chkSystem.Checked = True Then
            Dim strSQL As String = "SELECT * FROM PNLEMPMST WHERE VARIATION_ID = '" & strReference & "'"
            If gfncEnquiryRecordSet(strSQL, rsBase, "") Then
                Return False
            End If
            strSQL = "SELECT * FROM PNLEMPHESAP WHERE VARIATION_ID = '" & strReference & "'"
            If gfncEnquiryRecordSet(strSQL, rsBase, "") Then
                Return False
            End If
        End If
        If chkCodingManuals.Checked = True Then
            Dim strSQL As String = "SELECT * FROM ENTITY WHERE VARIATION_ID = '" & strReference & "'"
            Dim objList As Array
            ' Same table list as strArchiveList in subArchiveData. A table added there also needs
            ' adding here so that a reference already present in it is rejected.
            objList = Split("PNLETHNIC,PNLSEX,PNLHESAABLWELSH,PNLHESAACTCHQUAL,PNLHESAACTLEAVE,PNLHESACLINARD,PNLHESACURACCDIS,PNLHESADISABLE,PNLHESAECRSTAT,PNLHESAETHNIC,PNLHESAGENDERID,PNLHESAHQHELD,PNLHESASEX,PNLHESALOCLEAVE,PNLHESANATIOND,PNLHESANATION,PNLHESAPARLEAVE,PNLHESAPREVEMP,PNLHESAPREVHEI,PNLHESAREFUOA2014,PNLHESAREGBODY,PNLHESARELBLF,PNLHESARESAST,PNLHESASEXORT,PNLHESATERMS,PNLHESAMOEMP,PNLHESAACEMPFUN,PNLHESATCHWLH,PNLHESALEVELS,PNLHESARESCON,PNLHESASOBS,PNLHESANHSCON,PNLHESANHSCONGR,PNLHESAHSPEC,PNLHESACLINICAL,PNLHESACLINSUB,PNLHESAACTSOC,PNLHESACCENTRE", ",")
            For Each objEntity In objList
                ' Replace swaps the placeholder word ENTITY for the table name; for example,
                ' PNLSEX gives "SELECT * FROM PNLSEX WHERE VARIATION_ID = '…'" with the reference.
                Dim strTestSQL As String = Replace(strSQL, "ENTITY", objEntity.ToString)
                If gfncEnquiryRecordSet(strTestSQL, rsBase, "") Then
                    Return False
                End If
            Next
        End If
        Dim strSQLC As String = "SELECT * FROM ADMCOMP WHERE VARIATION_ID = '" & strReference & "'"
        ' The ADMCOMP check also runs when neither box is ticked, so the Generate button still
        ' avoids existing company references.
        If gfncEnquiryRecordSet(strSQLC, rsBase, "") Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Archives one data set from the current variation (VARIATION_ID()) to strReference. Move
    ''' re-keys rows with UPDATE statements, while copy inserts duplicates row by row through
    ''' subCopyRecord.
    ''' </summary>
    Private Sub subArchiveData(ByVal strDataToArchive As String, ByVal strReference As String, Optional ByVal bolMove As Boolean = False)
        'strDataToArchive = (SYSTEM,CODING_MANUAL)
        'bolMove=false the data is copied, true the data is archived

        Dim strArchiveList As String = "PNLETHNIC,PNLSEX,PNLHESAABLWELSH,PNLHESAACTCHQUAL,PNLHESAACTLEAVE,PNLHESACLINARD,PNLHESACURACCDIS,PNLHESADISABLE,PNLHESAECRSTAT,PNLHESAETHNIC,PNLHESAGENDERID,PNLHESAHQHELD,PNLHESASEX,PNLHESALOCLEAVE,PNLHESANATIOND,PNLHESANATION,PNLHESAPARLEAVE,PNLHESAPREVEMP,PNLHESAPREVHEI,PNLHESAREFUOA2014,PNLHESAREGBODY,PNLHESARELBLF,PNLHESARESAST,PNLHESASEXORT,PNLHESATERMS,PNLHESAMOEMP,PNLHESAACEMPFUN,PNLHESATCHWLH,PNLHESALEVELS,PNLHESARESCON,PNLHESASOBS,PNLHESANHSCON,PNLHESANHSCONGR,PNLHESAHSPEC,PNLHESACLINICAL,PNLHESACLINSUB,PNLHESAACTSOC,PNLHESACCENTRE"
        Dim objList As Array
        objList = Split(strArchiveList, ",")
        Dim rsBase As New ADODB.Recordset
        Dim rsMaint As New ADODB.Recordset
        Dim strSql As String

        'Archive the parameters
        If strDataToArchive = "SYSTEM" Or chkSystem.Checked = False Then
            ' With only coding manuals ticked, the CODING_MANUAL call runs this instead, so the
            ' parameters are archived exactly once per Finish.
            Call subArchiveParameters(strReference, bolMove)
        End If

        ' PNLEMPMST and PNLEMPMSTX are copied before the move/copy split, so they are copied in
        ' both modes and Move leaves their rows under the current variation too.
        If strDataToArchive = "SYSTEM" Then

            'Copy tables from base into coding manuals, system parameters already handled above
            strSql = "SELECT * FROM PNLEMPMST WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
            ' rsBase holds the source rows. Appending " AND 1=0" to the same SELECT returns no
            ' rows but the same columns, which gives rsDataMnt an empty recordset of that table to
            ' add the copies into.
            If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                'reset so we get a blank recordset
                strSql = strSql & " AND 1=0"
                rsMaint = rsDataMnt(strSql, "")

                Do While rsBase.EOF = False
                    Call subCopyRecord(rsBase, rsMaint, "PNLEMPMST", strReference)
                    rsBase.MoveNext()
                Loop
            End If

            strSql = "SELECT * FROM PNLEMPMSTX WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
            If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                'reset so we get a blank recordset
                strSql = strSql & " AND 1=0"
                rsMaint = rsDataMnt(strSql, "")

                Do While rsBase.EOF = False
                    Call subCopyRecord(rsBase, rsMaint, "PNLEMPMSTX", strReference)
                    rsBase.MoveNext()
                Loop
            End If
        End If

        'update archive company id
        strSql = "UPDATE ENTITY SET VARIATION_ID = '" & strReference & "' WHERE VARIATION_ID = '" & VARIATION_ID() & "'"

        ' Move re-keys the rows in place with one statement per table, so the current variation no
        ' longer holds them afterwards. The results of gDataUpdate are not checked here.
        If bolMove Then
            If strDataToArchive = "SYSTEM" Then
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLEMPHESAP"), "")
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLEMPHESAC"), "")
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLSIRTT"), "")
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLSIRTR"), "")
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLSIRFT"), "")
                Call gDataUpdate(Replace(strSql, "ENTITY", "PNLSIRFR"), "")
            End If

            If strDataToArchive = "CODING_MANUAL" Then
                For Each objEntity In objList
                    Call gDataUpdate(Replace(strSql, "ENTITY", objEntity.ToString), "")
                Next
            End If
            ' Leaves before the copy branch, so Move never also inserts copies of these tables.
            Exit Sub
        Else

            'copy
            If strDataToArchive = "SYSTEM" Then
                ' Copy handles the same six tables as the move branch, using the same
                ' blank-recordset pattern as PNLEMPMST above.
                strSql = "SELECT * FROM PNLEMPHESAP WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLEMPHESAP", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
                strSql = "SELECT * FROM PNLEMPHESAC WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLEMPHESAC", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
                strSql = "SELECT * FROM PNLSIRTT WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLSIRTT", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
                strSql = "SELECT * FROM PNLSIRTR WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLSIRTR", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
                strSql = "SELECT * FROM PNLSIRFT WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLSIRFT", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
                strSql = "SELECT * FROM PNLSIRFR WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                    'reset so we get a blank recordset
                    strSql = strSql & " AND 1=0"
                    rsMaint = rsDataMnt(strSql, "")

                    Do While rsBase.EOF = False
                        Call subCopyRecord(rsBase, rsMaint, "PNLSIRFR", strReference)
                        rsBase.MoveNext()
                    Loop
                End If
            End If
            If strDataToArchive = "CODING_MANUAL" Then
                For Each objEntity In objList
                    ' The table name comes straight from the coding manual list; each table with
                    ' rows for the current variation gets its own empty target recordset.
                    strSql = "SELECT * FROM " & objEntity.ToString & " WHERE VARIATION_ID = '" & VARIATION_ID() & "'"
                    If gfncEnquiryRecordSet(strSql, rsBase, "") Then
                        'reset so we get a blank recordset
                        strSql = strSql & " AND 1=0"
                        rsMaint = rsDataMnt(strSql, "")

                        Do While rsBase.EOF = False
                            Call subCopyRecord(rsBase, rsMaint, objEntity.ToString, strReference)
                            rsBase.MoveNext()
                        Loop
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each statement is built from a template in which the literal text PARAMETER_ID is replaced
    ''' by one parameter id. Move re-keys the matching ADMCNTRL rows, while copy inserts new rows
    ''' for the reference selected from the current variation's rows.
    ''' </summary>
    Private Sub subArchiveParameters(ByVal strReference As String, ByVal bolMove As Boolean)
        'This section adds parameters to the new company based either on copy or move
        Dim strBaseSQL As String = ""
        Dim strSQL As String = ""
        If bolMove Then
            'this is much quicker as previously done with script
            strBaseSQL = "UPDATE ADMCNTRL SET VARIATION_ID = '" & strReference & "' " & VARIATION_WHERE() & "AND PARAM_ID = 'PARAMETER_ID'"
        Else
            strBaseSQL = "INSERT INTO ADMCNTRL (variation_id, control_type, language_id, module_id,param_id, param_label,local_value, param_default, param_value,param_type) " &
                "SELECT '" & strReference & "' as variation_id, control_type, language_id, module_id,param_id, param_label,local_value, param_default, param_value,param_type " &
                "FROM admcntrl " & VARIATION_WHERE() & " AND param_id = 'PARAMETER_ID'"
        End If

        Dim objList As Array
        ' gDataUpdate returns False for a statement that fails: its id is noted for subCreateEvent
        ' and the loop goes on. Any other exception skips the remaining ids in that list, and the
        ' SQL is then appended to the debug file.
        Try
            'do this for pgl parameters
            objList = Split("SIRHEFE,SIRSUBREF,SIRSTARTDT,SIRENDDT,SIRPRRAFTE,SIRQUAL,SIRCOLINK", ",")
            For Each objParam In objList
                ' For example, SIRQUAL turns the move template into "UPDATE ADMCNTRL SET
                ' VARIATION_ID = '…' … AND PARAM_ID = 'SIRQUAL'".
                strSQL = Replace(strBaseSQL, "PARAMETER_ID", objParam.ToString)
                If Not gDataUpdate(strSQL, "") Then mstrFailedParameters &= ", " & objParam.ToString
            Next
        Catch ex As Exception
            Call gsubOutputToDisk("C:\temp\archivedebug.txt", strSQL & vbNewLine, False)
        End Try

        Try
            'do this for derived category metadata
            objList = Split("SIRENTRAP,SQL,EMP_QUERY,RES_FIELD,HESA_ID_FIELD,NAME_FIELD,DOB_FIELD,FROM_FIELD,TO_FIELD,DEF_CONSEQ,BR_ITEM,BR_VALUE", ",")
            For Each objParam In objList
                strSQL = Replace(strBaseSQL, "PARAMETER_ID", objParam.ToString)
                If Not gDataUpdate(strSQL, "") Then mstrFailedParameters &= ", " & objParam.ToString
            Next
        Catch ex As Exception
            Call gsubOutputToDisk("C:\temp\archivedebug.txt", strBaseSQL & vbNewLine, False)
        End Try

        Try
            If bolMove Then
                ' Move re-keys every ADMCNTRL row of the SIR module for the current variation in
                ' one statement, whatever its parameter id.
                strBaseSQL = "UPDATE ADMCNTRL SET VARIATION_ID = '" & strReference & "' " & VARIATION_WHERE() & "AND MODULE_ID = 'SIR'"
                If Not gDataUpdate(strBaseSQL, "") Then mstrFailedParameters &= ", SIR module"
            Else
                strBaseSQL = "SELECT * FROM admcntrl WHERE variation_id = '" & strReference & "' AND module_id = 'SIR'"
                ' In copy mode, if any SIR row already exists under the reference, none are added,
                ' so a repeated copy does not duplicate them.
                If strDataExists(strBaseSQL, "") = "Y" Then
                    'nothing to do as the archive already has SIR parameters copied over
                Else
                    strBaseSQL = "INSERT INTO ADMCNTRL (variation_id, control_type, language_id, module_id,param_id, param_label,local_value, param_default, param_value,param_type) " &
                        "SELECT '" & strReference & "' as variation_id, control_type, language_id, module_id,param_id, param_label,local_value, param_default, param_value,param_type " &
                        "FROM admcntrl " & VARIATION_WHERE() & " AND module_id = 'SIR'"
                    If Not gDataUpdate(strBaseSQL, "") Then mstrFailedParameters &= ", SIR module"
                End If
            End If
        Catch ex As Exception
            Call gsubOutputToDisk("C:\temp\archivedebug.txt", strBaseSQL & vbNewLine, False)
        End Try
    End Sub

    ''' <summary>
    ''' Tries the current year and month followed by a counter starting at 1, and keeps the first
    ''' candidate that fncReferenceUnique accepts. The tables searched therefore depend on the boxes
    ''' ticked when the button is clicked.
    ''' </summary>
    Private Sub cmdGenerate_Click(sender As Object, e As System.EventArgs) Handles cmdGenerate.Click
        'generates a possible archive reference for the user, sytem default is year in yyyymm format plus 2 digit number
        Dim lngValue As Integer = 0
        Dim strReference As String
        Do
            lngValue = lngValue + 1
            ' Format pads the month to two digits and the counter to at least two. For example,
            ' month 5 with counter 1 gives the year followed by "0501", the next try ends in
            ' "0502", and counter 100 gives "100".
            strReference = Today.Year & Format(Today.Month, "00") & Format(lngValue, "0#")
        Loop While fncReferenceUnique(strReference) = False
        txtReference.Text = strReference
    End Sub

    ''' <summary>
    ''' Adds one row to rsMaint with every field value taken from the current row of rsBase, except
    ''' VARIATION_ID, which becomes the reference. The caller moves rsBase to the next row
    ''' afterwards.
    ''' </summary>
    Private Sub subCopyRecord(ByVal rsBase As ADODB.Recordset, ByVal rsMaint As ADODB.Recordset, ByVal strEntity As String, ByVal strReference As String)
        'Takes a base recordset object (rsBase), that contains at least one record, and moves it to
        'the equivalent fields in a maintenance recordset (rsMaint)
        rsMaint.AddNew()
        Dim objFld As ADODB.Field
        'Loop thru every field in Base table
        For Each objFld In rsBase.Fields
            ' The name match ignores case. Every field name in rsBase must also exist in rsMaint,
            ' which holds when both come from a SELECT * on the same table.
            If UCase(objFld.Name) = "VARIATION_ID" Then
                rsMaint.Fields(objFld.Name).Value = strReference
            Else
                rsMaint.Fields(objFld.Name).Value = objFld.Value
            End If
        Next objFld
        ' Each copied row is saved as soon as it is filled, so rows already copied stay in the
        ' table even if a later row fails.
        rsMaint.Update()
    End Sub
End Class
