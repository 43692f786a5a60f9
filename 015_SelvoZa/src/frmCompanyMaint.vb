Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports GarraRia.HRFieldFunctions
Imports GarraRia.HRDataFunctions
Imports GarraRia.HRGlobalFunctions
Public Class frmCompanyMaint

    Private mstrEntity As String
    Private mstrMode As String
    Private mstrCODE_ID As String
    Private mstrTitle As String
    Private mstrSQL As String
    Private mbolValidated As Boolean
    Private mstrPrevTYPE_ID As String
    Private mrsPrimary As ADODB.Recordset
    Private mstrKEY_ID As String

    Private Sub frmCompanyMaint_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'close the recordsets
        gsubCloseRecordSet(mrsPrimary)
    End Sub

    Private Sub frmCompanyMaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Puts the free text box where the combo was and caps input at 10 characters.
    ''' </summary>
    Private Sub companyDropToBox()
        'Force the dynamics company data into a text box if we can't read the dynamic db for whatever reason.
        txtCompany_ID.Size = cboMAP_TO_COMPANY_ID.Size
        txtCompany_ID.Location = cboMAP_TO_COMPANY_ID.Location
        txtCompany_ID.MaxLength = 10
        txtCompany_ID.Visible = True
        txtCompany_ID.Enabled = True
        'hide the combo
        cboMAP_TO_COMPANY_ID.Enabled = False
        cboMAP_TO_COMPANY_ID.Visible = False

    End Sub
    ''' <summary>
    ''' Rewriting Text moves the caret to the end, so the position is saved and restored around the
    ''' upper-casing.
    ''' </summary>
    Private Sub txtCompany_ID_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompany_ID.TextChanged
        'gets around problem with autoformatting text to integer causes the carrot to jump to the end of the text
        Dim pos As Integer = 0
        pos = txtCompany_ID.SelectionStart
        txtCompany_ID.Text = txtCompany_ID.Text.ToUpper()
        txtCompany_ID.SelectionStart = pos
    End Sub
    Public Sub GetArguments( _
            ByVal strEntityArg As String, _
            ByVal strModeArg As String, _
            ByVal strCODE_IDArg As String, _
            ByVal strTitleArg As String)

        mstrEntity = strEntityArg
        mstrKEY_ID = String.Empty
        mstrCODE_ID = RTrim(strCODE_IDArg)
        mstrMode = Trim(strModeArg)
        mstrTitle = Trim(strTitleArg)
        ' set the form's title
        Me.Text = mstrTitle

        ' Any mode other than A (amend), D (delete) or I (insert) becomes E, which hides OK and
        ' leaves the dialog read-only.
        If mstrMode <> "A" _
                And mstrMode <> "D" _
                And mstrMode <> "I" Then
            mstrMode = "E"
        End If

        If mstrMode = "I" Then
            ' In insert mode GetRecord neither displays nor checks the lookup for this code, but
            ' NewRecord reuses the same mstrSQL to open the recordset it calls AddNew on.
            mstrCODE_ID = "  -  "
        End If
        'Setup the recordset object, also mrsPrimary is a ADODB.Recordset type,
        'If we don = set the recordset here then we'll get errors because it doesn't exist
        mrsPrimary = New ADODB.Recordset

        ' Detect Delete mode and change "OK" button's caption 
        ' from "OK" to "Delete"
        If mstrMode = "D" Then
            cmdOK.Text = "&Delete"
        End If

        If mstrMode = "E" Then
            cmdOK.Visible = False
        End If

        ' Companies must be loaded first: DisplayRecord sets cboMAP_TO_COMPANY_ID.SelectedValue,
        ' which only matches once the combo is bound, and the free text box must already be in
        ' place if the finance list failed.
        subPopulateCompanies()
        GetRecord()
        'and show the form, unless GetRecord has already closed it
        If Not Me.IsDisposed Then
            Me.ShowDialog()
        End If

    End Sub
    Private Sub subPopulateCompanies()

        Dim strPath As String
        Dim rsCompanies As New ADODB.Recordset
        Dim bolCompaniesPopulated As Boolean = False

        'Get settings
        strPath = GarraRia.GlobalEnvironment.mobjEnvironment.ConnectionDYNAMICS

        'Do we have a dynamics path in IniEnvFile?
        If strPath <> String.Empty Then
            'GP Check
            bolCompaniesPopulated = fncGetCompanies(rsCompanies, "GP")
            ' GP tables are tried first and QLF only if that query fails; both use the DYNAMICS
            ' connection.
            If bolCompaniesPopulated = False Then
                'Check for QLF
                bolCompaniesPopulated = fncGetCompanies(rsCompanies, "QLF")
            End If
        End If
        If bolCompaniesPopulated Then

            Dim liTempList As New ArrayList
            Dim CompanyId As String
            Dim CompanyName As String
            Dim intRcds As Integer = 0

            ' A blank first entry lets the company be left unmapped; SelectedValue = String.Empty
            ' selects it.
            liTempList.Add(New GarraRia.EvriMex(String.Empty, String.Empty))
            ' If the query succeeds with no rows, the combo stays unbound and the free text box is
            ' still not shown.
            If gfncHasRecords(rsCompanies, intRcds) Then
                'Setup the tables entries
                Do While rsCompanies.EOF = False
                    CompanyId = gfncGetValue(rsCompanies.Fields("CMPANYID"), "")
                    CompanyName = gfncGetValue(rsCompanies.Fields("CMPNYNAM"), "")
                    liTempList.Add(New GarraRia.EvriMex(CompanyId, CompanyName))
                    rsCompanies.MoveNext()
                Loop
                'Setup properties
                With cboMAP_TO_COMPANY_ID
                    .Items.Clear()
                    .DisplayMember = "Value"
                    .ValueMember = "Key"
                    .DataSource = liTempList
                    .SelectedValue = String.Empty
                End With
            End If
        End If

        gsubCloseRecordSet(rsCompanies)

        If bolCompaniesPopulated = False Then
            companyDropToBox()
        End If
    End Sub
    Private Function fncGetCompanies(ByRef rsCompanies As ADODB.Recordset, ByVal Financials As String) As Boolean
        ' This checks to see if financials is configured and if it is retrieves a 
        'list of companies to populate the dropdown
        Dim strSQLStmt As String
        If Financials = "GP" Then
            strSQLStmt = "SELECT CMPANYID, CMPNYNAM FROM SY01500"
            fncGetCompanies = gfncEnquiryRecordSet(strSQLStmt, rsCompanies, "DYNAMICS")
        ElseIf Financials = "QLF" Then
            ' QLF columns are aliased to the GP names so the loading loop reads the same fields
            ' for either source.
            strSQLStmt = "SELECT COMP_ID AS CMPANYID, COMP_NAME AS CMPNYNAM FROM COMPANY"
            fncGetCompanies = gfncEnquiryRecordSet(strSQLStmt, rsCompanies, "DYNAMICS")
        Else
            ' Any other financials type counts as not configured.
            fncGetCompanies = False
        End If
    End Function

    Private Sub cmdcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        'close the recordset
        gsubCloseRecordSet(mrsPrimary)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'Validate and update the current record
        'Initialise the Update Successful Flag
        mbolValidated = False

        'Check if we are a Delete
        If mstrMode = "D" Then
            If Not gfncContinue("You are about to delete this company. " _
                            & "Are you sure you want to continue?", False) Then
                Exit Sub
            End If

            ' Delete reopens the code's row for update and removes it only if it still exists; a
            ' missing row still counts as success.
            mrsPrimary = rsDataMnt(mstrSQL, "")
            If Not mrsPrimary.EOF Then
                mrsPrimary.Delete(ADODB.AffectEnum.adAffectCurrent)
            End If
            mbolValidated = True
        ElseIf mstrMode = "A" Then 'Check if we are an Amend
            mbolValidated = ValidRecord()
            If mbolValidated Then
                ' Amend writes only if the row is still there.
                mrsPrimary = rsDataMnt(mstrSQL, "")
                If Not mrsPrimary.EOF Then
                    AmendRecord()
                End If
            End If
        ElseIf mstrMode = "I" Then 'Check if we are an Insert
            mbolValidated = ValidRecord()
            If mbolValidated Then
                NewRecord()
            End If
        End If

        'If we have been Validated, Update Sucessful
        'And clear the record Afterwards
        If mbolValidated Then
            ' Amend and delete finish the dialog; insert clears the form and stays open for the
            ' next company.
            If mstrMode = "A" Or mstrMode = "D" Then
                Me.Close()
                'close the recordset
                gsubCloseRecordSet(mrsPrimary)
            Else
                ClearRecord()
                txtVARIATION_ID.Focus()
            End If
        End If
    End Sub

    Private Sub NewRecord()

        'Get record and add new
        mrsPrimary = rsDataMnt(mstrSQL, "")
        ' AmendRecord fills the remaining fields and calls Update, so the new row is saved only
        ' through it.
        mrsPrimary.AddNew()

        ' For ADMCOMP the typed code is the key; other entities take the global VARIATION_ID, and
        ' only if they have that column.
        If mstrEntity = "ADMCOMP" Then
            gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), Trim(txtVARIATION_ID.Text), "")
        Else
            'Only set the variation ID if the entity has the field
            If gfncFieldExists(mstrEntity & ".VARIATION_ID", "", False) Then
                gsubSetValue(mrsPrimary.Fields("VARIATION_ID"), GarraRia.HRGlobalVariables.VARIATION_ID, "")
            End If
        End If
        AmendRecord()


    End Sub
    Private Sub AmendRecord()

        'Set the Description
        mrsPrimary.Fields("Description").Value = Trim(txtDESCRIPTION.Text)
        ' Whenever the text box holds any text, it takes priority over the combo selection.
        If txtCompany_ID.Text <> "" Then 'If Dynamics connection failed, free text box will contain data
            mrsPrimary.Fields("map_to_company_id").Value = (txtCompany_ID.Text)
        Else
            mrsPrimary.Fields("map_to_company_id").Value = cboMAP_TO_COMPANY_ID.SelectedValue
        End If
        mrsPrimary.Fields("WEB_SERVICE_ID").Value = Trim(txtWEB_SERVICE_ID.Text)
        'Update the record
        mrsPrimary.Update()

    End Sub

    Private Sub GetRecord()

        ' Single quotes are doubled so the code stays inside the SQL literal.
        mstrSQL = "select * from admcomp where " _
                & "VARIATION_ID = '" & Replace(mstrCODE_ID, "'", "''") & "'"

        mrsPrimary = rsDataEnq(mstrSQL, "")
        If mstrMode <> "I" Then
            'Check if we have a record for the code
            If mrsPrimary.EOF Then
                ' Outside insert mode a missing code is an error and the dialog closes.
                gsubError("001", True)
                Me.Close()
                Exit Sub
            Else
                DisplayRecord()
            End If
        End If
        'close the recordset
        gsubCloseRecordSet(mrsPrimary)
    End Sub

    Private Sub DisplayRecord()

        Dim strTemp As String

        mrsPrimary.MoveFirst()
        txtVARIATION_ID.Text = gfncGetValue(mrsPrimary.Fields("VARIATION_ID"), "")
        txtDESCRIPTION.Text = gfncGetValue(mrsPrimary.Fields("Description"), "")
        txtVARIATION_ID.Text = txtVARIATION_ID.Text.Trim()
        txtDESCRIPTION.Text = txtDESCRIPTION.Text.Trim()

        strTemp = gfncGetValue(mrsPrimary.Fields("map_to_company_id"), "")
        ' An empty stored value leaves the blank entry selected.
        If strTemp <> String.Empty Then
            cboMAP_TO_COMPANY_ID.SelectedValue = strTemp
        End If

        txtWEB_SERVICE_ID.Text = gfncGetValue(mrsPrimary.Fields("WEB_SERVICE_ID"), "")

        'Unpack the keys
        'If we are in an Insert then allow editing of the code
        txtVARIATION_ID.Enabled = (mstrMode = "I")

        If cboMAP_TO_COMPANY_ID.DataSource Is Nothing Then
            txtCompany_ID.Text = gfncGetValue(mrsPrimary.Fields("MAP_TO_COMPANY_ID"), "")
        End If

    End Sub

    Private Sub ClearRecord()
        txtVARIATION_ID.Text = String.Empty
        txtDESCRIPTION.Text = String.Empty
        cboMAP_TO_COMPANY_ID.SelectedValue = String.Empty
        txtCompany_ID.Text = String.Empty
        txtVARIATION_ID.Enabled = True
        txtWEB_SERVICE_ID.Text = String.Empty
        'close the recordset
        gsubCloseRecordSet(mrsPrimary)
    End Sub

    ''' <summary>
    ''' Checks run in order and only the first failure is reported and focused.
    ''' </summary>
    Private Function ValidRecord() As Boolean

        Dim strValueMsg As String = String.Empty

        ValidRecord = True

        'Strip out any leading or trailing spaces
        txtVARIATION_ID.Text = Trim(txtVARIATION_ID.Text)
        txtDESCRIPTION.Text = Trim(txtDESCRIPTION.Text)

        'No curly quotes
        txtDESCRIPTION.Text = Replace(txtDESCRIPTION.Text, "’", "'")

        'Validate that we have a company code
        If txtVARIATION_ID.Text = String.Empty Then
            gsubError("No company code has been entered", True)
            ValidRecord = False
            txtVARIATION_ID.Focus()

        ElseIf txtDESCRIPTION.Text = String.Empty Then 'Validate that we have a description
            gsubError("No description has been entered", True)
            ValidRecord = False
            txtDESCRIPTION.Focus()

        ElseIf txtVARIATION_ID.Text.ToUpper = "XYZXYZXYZX" Then
            gsubError("This company code has been reserved by the application. Please enter a different value.", True)
            ValidRecord = False
            txtVARIATION_ID.Focus()

        ElseIf mstrMode = "I" Then  'Validate that the record is not already there
            If strDataExists("SELECT * FROM ADMCOMP " _
                        & "WHERE VARIATION_ID = '" & Replace(txtVARIATION_ID.Text, "'", "''") & "'", "") = "Y" Then
                gsubError("This company code already exists. Please enter a different value.", True)
                ValidRecord = False
                txtVARIATION_ID.Focus()
            End If
        End If

    End Function

    Private Sub cmdReleaseLocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReleaseLocks.Click
        'Removes locks for the selected company
        If gfncContinue("Running this process will remove all form locks currently in place for the selected company. Do you wish to continue?", True) Then
            ' Uses the code currently in the box, and removes only rows with MODULE_ID LCK in
            ' ADMCNTRL.
            gDataUpdate("DELETE FROM ADMCNTRL WHERE VARIATION_ID = '" & Replace(txtVARIATION_ID.Text, "'", "''") & "' AND MODULE_ID = 'LCK'", "")
            gsubMessage("001", "Drarovik HR", MsgBoxStyle.OkOnly)
        End If

    End Sub

    Private Sub txtDESCRIPTION_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDESCRIPTION.GotFocus
        gsubHighLight()
    End Sub

    Private Sub txtVARIATION_ID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVARIATION_ID.KeyPress
        Dim intKeyAscii As Short
        intKeyAscii = gfncAlphaNumeric(e.KeyChar.ToString, True, "", True, True)
        ' A zero result rejects the key.
        e.KeyChar = Chr(intKeyAscii)
        'stop the invalid character being entered
        If intKeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtVARIATION_ID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVARIATION_ID.GotFocus
        gsubHighLight()
    End Sub

    Private Sub txtVARIATION_ID_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVARIATION_ID.LostFocus
        ' Codes are kept trimmed and in upper case.
        txtVARIATION_ID.Text = UCase(Trim(txtVARIATION_ID.Text))
    End Sub

    Private Sub txtWEB_SERVICE_ID_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWEB_SERVICE_ID.GotFocus
        gsubHighLight()
    End Sub

End Class
