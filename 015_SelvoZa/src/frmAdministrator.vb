' Lets an administrator configure sign-in and password rules and maintain the company and user
' lists, then exits the application. The first activation loads stored parameters into the
' authentication and password-control frames and fills both grids from the ADMCOMP and ADMUSER
' tables. The selected company code is kept in mstrSelectedCompanyId and refreshed by grid clicks
' and deletes; user buttons read the current user grid row directly. The New, Edit and Delete
' buttons pass a mode code ("I", "A" or "D") and a key to a maintenance form, then re-query the
' affected grid. OK writes both frames back as parameters before exiting, while Cancel exits
' without saving.
Imports System.Data
Imports GarraRia
Public Class frmAdministrator
    ''' <summary>
    ''' Used as a run-once flag: it is 0 until subActivate sets it to 1, so later activations skip
    ''' reloading.
    ''' </summary>
    Private mintTotalTabs As Integer = 0
    Private mintCurrentTab As Integer = 0
    ''' <summary>
    ''' Company code (column 0 of the company grid) that the edit and delete buttons act on; empty
    ''' means no company is selected and both buttons do nothing.
    ''' </summary>
    Private mstrSelectedCompanyId As String = ""

    Private Sub frmAdministrator_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires each time the form regains focus, so this guard keeps the grids and
        ' frames from being reloaded and edits from being overwritten.
        If mintTotalTabs < 1 Then
            subActivate()
        End If
    End Sub
    Private Sub frmAdministrator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = True
    End Sub
    Private Sub frmAdministrator_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        picQLX.ImageLocation = DotNetFunctions.gfncGetResource("module-icon.bmp", "HESA")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Application.Exit()

    End Sub

    ''' <summary>
    ''' Order matters: the company grid must be filled before the first row can be selected and its
    ''' code read into mstrSelectedCompanyId.
    ''' </summary>
    Private Sub subActivate()
        mintTotalTabs = 1
        mintCurrentTab = 0

        subTabLabels()
        subPopulateAuthenticationFrame()
        subPopulatePasswordControlFrame()
        subPopulateCompanyGrid()
        subPopulateUserGrid()

        If gexCompanies.RowCount > 0 Then
            gexCompanies.Row = 0
            mstrSelectedCompanyId = gexCompanies.GetValue(0)
        End If
    End Sub

    Private Sub subPopulateAuthenticationFrame()

        txtLDAPSERVER.Text = HRDataFunctions.gGetParameter("UK", "JSE", "LDAPSERVER", "", "")
        ' A check box is ticked only when the stored value is exactly "Y"; any other value,
        ' including an empty one, leaves it clear.
        chkSSO.Checked = HRDataFunctions.gGetParameter("UK", "JSE", "USE_SSO", "", "") = "Y"
        chkSSL.Checked = HRDataFunctions.gGetParameter("UK", "JSE", "LDAP_SSL", "", "") = "Y"

    End Sub
    Private Sub subPopulatePasswordControlFrame()

        Dim arrItems As ArrayList
        arrItems = New ArrayList
        arrItems.Add(New EvriMex("L", "Low"))
        arrItems.Add(New EvriMex("M", "Medium"))
        arrItems.Add(New EvriMex("H", "High"))
        With cboPCCOMP
            .Items.Clear()
            ' Binding the list makes the combo display each item's Value text and report its Key
            ' code, so SelectedValue is "L", "M" or "H".
            .DataSource = arrItems
            .DisplayMember = "Value"
            .ValueMember = "Key"
            ' Low is the default shown when no password rules are stored or PCFORCE is not "Y".
            .SelectedValue = "L"
        End With

        'Populate the values if already setup......
        If HRDataFunctions.gGetParameter(String.Empty, "JSE", "PCFORCE", "", "") = "Y" Then
            ' Setting Checked raises chkPCFORCE_CheckedChanged, which enables the use-count, days,
            ' complexity and per-user controls.
            chkPCFORCE.Checked = True
            txtPCUSES.Text = HRDataFunctions.gGetParameter(String.Empty, "JSE", "PCUSES", "", "")
            txtPCDAYS.Text = HRDataFunctions.gGetParameter(String.Empty, "JSE", "PCDAYS", "", "")
            ' Reads PCCOMP with an empty first argument, matching how SetPasswordControl saves it.
            cboPCCOMP.SelectedValue = HRDataFunctions.gGetParameter("", "JSE", "PCCOMP", "", "")
            If HRDataFunctions.gGetParameter(String.Empty, "JSE", "PCUSERS", "", "") = "Y" Then
                chkPCUSERS.Checked = True
            End If
        End If

    End Sub

    Private Sub chkPCFORCE_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPCFORCE.CheckedChanged
        ' Each password-rule control is usable only while enforcement is ticked.
        txtPCUSES.Enabled = chkPCFORCE.Checked
        txtPCDAYS.Enabled = chkPCFORCE.Checked
        cboPCCOMP.Enabled = chkPCFORCE.Checked
        chkPCUSERS.Enabled = chkPCFORCE.Checked
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Both groups of settings are saved before the application exits, so closing through OK
        ' keeps all changes.
        SetAuthentication()
        SetPasswordControl()
        Application.Exit()

    End Sub
    Private Sub SetAuthentication()
        HRDataFunctions.gSetParameter("UK", "JSE", "LDAPSERVER", txtLDAPSERVER.Text)
        ' Check boxes are stored as "Y" or "N", matching the "= Y" tests used when the frame is
        ' loaded.
        HRDataFunctions.gSetParameter("UK", "JSE", "USE_SSO", IIf(chkSSO.Checked, "Y", "N"))
        HRDataFunctions.gSetParameter("UK", "JSE", "LDAP_SSL", IIf(chkSSL.Checked, "Y", "N"))
    End Sub
    Private Sub SetPasswordControl()
        ' Each key is added exactly once in either branch, so Dictionary.Add never meets a
        ' duplicate key.
        Dim hshParameters As New Generic.Dictionary(Of String, String)

        If chkPCFORCE.Checked Then
            With hshParameters
                .Add("PCFORCE", "Y")
                .Add("PCUSES", txtPCUSES.Text)
                .Add("PCDAYS", txtPCDAYS.Text)
                .Add("PCCOMP", cboPCCOMP.SelectedValue)
                If chkPCUSERS.Checked Then
                    .Add("PCUSERS", "Y")
                Else
                    .Add("PCUSERS", "N")
                End If
            End With
        Else
            ' With enforcement off the rule values are written as empty strings, so when
            ' enforcement is ticked again the fields start blank.
            hshParameters.Add("PCFORCE", "N")
            hshParameters.Add("PCUSES", String.Empty)
            hshParameters.Add("PCDAYS", String.Empty)
            hshParameters.Add("PCCOMP", String.Empty)
            hshParameters.Add("PCUSERS", String.Empty)
        End If

        ' All five password keys are saved in a single call, unlike the three separate calls in
        ' SetAuthentication.
        HRDataFunctions.gSetParameters(String.Empty, "JSE", hshParameters)

    End Sub

    Private Sub subPopulateCompanyGrid()
        Dim strSQLQuery As String
        Dim datData As DataSet
        Dim blnOK As Boolean

        strSQLQuery = "SELECT VARIATION_ID, " & _
            "DESCRIPTION " & _
            "FROM ADMCOMP " & _
            "ORDER BY DESCRIPTION"
        datData = New DataSet

        ' The enquiry returns its rows in a table named "DATASET"; a failed query clears the grid
        ' structure so it shows no columns.
        blnOK = HRDataFunctions.gfncEnquiryDataSet(strSQLQuery, datData)
        If blnOK Then
            gexCompanies.DataSource = datData.Tables.Item("DATASET")
            With gexCompanies
                .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                .GroupByBoxVisible = False
                .ColumnAutoResize = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                .RootTable.Columns(0).Caption = "Company Code"
                ' NoEdit keeps the grid read-only even though AllowEdit is on; changes go through
                ' the maintenance form.
                .RootTable.Columns(0).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(1).Caption = "Company Name"
                .RootTable.Columns(1).EditType = Janus.Windows.GridEX.EditType.NoEdit

            End With
        Else
            gexCompanies.ClearStructure()
        End If
    End Sub

    Private Sub gexCompanies_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gexCompanies.Click

        If gexCompanies.RowCount > 0 Then
            ' Column 0 is VARIATION_ID; the value comes from the grid's current row after the
            ' click.
            mstrSelectedCompanyId = gexCompanies.GetValue(0)
        Else
            mstrSelectedCompanyId = String.Empty
        End If

    End Sub


    Private Sub subPopulateUserGrid()
        Dim strSQLQuery As String
        Dim datData As DataSet
        Dim blnOK As Boolean
        Dim strTrueDefault As String
        Dim strFalseDefault As String

        datData = New DataSet
        ' The access code is built by joining DEFAULTS and GLOBAL_ACCESS, using + and STR() on SQL
        ' Server OLE DB and the || operator on other databases.
        If HRGlobalVariables.DATABASE_TYPE("") = "SQLOLEDB" Then
            strSQLQuery = "SELECT USER_ID, " & _
                "NAME, " & _
                "RTRIM(LTRIM(DEFAULTS)) + RTRIM(LTRIM(STR(GLOBAL_ACCESS))) AS DEFAULTS " & _
                "FROM ADMUSER " & _
                "ORDER BY NAME"
        Else
            strSQLQuery = "SELECT USER_ID, " & _
                "NAME, " & _
                "RTRIM(LTRIM(DEFAULTS)) || RTRIM(LTRIM(GLOBAL_ACCESS)) AS DEFAULTS " & _
                "FROM ADMUSER " & _
                "ORDER BY NAME"

        End If

        blnOK = HRDataFunctions.gfncEnquiryDataSet(strSQLQuery, datData)

        If Not blnOK Then
            gexUsers.ClearStructure()
        Else
            gexUsers.DataSource = datData.Tables.Item("DATASET")
            With gexUsers
                .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2003
                .GroupByBoxVisible = False
                .ColumnAutoResize = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True
                .RootTable.Columns(0).Caption = "User Id"
                .RootTable.Columns(0).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(1).Caption = "User Name"
                .RootTable.Columns(1).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(2).Caption = "Access"
                .RootTable.Columns(2).EditType = Janus.Windows.GridEX.EditType.NoEdit
                ' The value list turns the joined code into a label, for example "AU0" shows
                ' "Authoriser" on SQL Server and "AUF" on other databases.
                .RootTable.Columns(2).HasValueList = True
                ' The flag suffix follows the same database test as the query: SQL Server yields
                ' "1"/"0" from the numeric column, other databases yield "T"/"F".
                If HRGlobalVariables.DATABASE_TYPE("") = "SQLOLEDB" Then
                    strTrueDefault = "1"
                    strFalseDefault = "0"
                Else
                    strTrueDefault = "T"
                    strFalseDefault = "F"
                End If
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("AD" & strTrueDefault, "Administrator"))
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("AD" & strFalseDefault, "Administrator"))
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("AU" & strTrueDefault, "Administrator"))
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("AU" & strFalseDefault, "Authoriser"))
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("PP" & strFalseDefault, "Proposer"))
                ' "NO" carries no suffix, so it matches only a joined value that is exactly "NO".
                .RootTable.Columns(2).ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("NO", "No HR Access"))
            End With

            If gexUsers.RowCount > 0 Then
                ' Selecting the first row makes Edit and Delete act on it when the user has not
                ' clicked a row.
                gexUsers.Row = 0
            End If
        End If
    End Sub



    Private Sub subTabLabels()

        lblMainTitle.Text = "Application Access Setup"
        lblSecondTitle.Text = "This function allows the creation and amendment of companies and users " & _
            "that will be used within the application"

    End Sub


    ''' <summary>
    ''' No selection is needed to add; the grid is re-queried once GetArguments returns so a new
    ''' company appears.
    ''' </summary>
    Private Sub cmdNewCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNewCompany.Click
        Dim frmMaint As New frmCompanyMaint
        Call HRScreenFunctions.gsubSetFormIcon(frmMaint)
        frmMaint.GetArguments("ADMCOMP", "I", "", "Company Maintenance")
        frmMaint.Dispose()
        subPopulateCompanyGrid()
    End Sub

    Private Sub cmdEditCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditCompany.Click
        If mstrSelectedCompanyId <> "" Then
            Dim frmMaint As New frmCompanyMaint
            Call HRScreenFunctions.gsubSetFormIcon(frmMaint)
            frmMaint.GetArguments("ADMCOMP", "A", mstrSelectedCompanyId, "Company Maintenance")
            frmMaint.Dispose()
            subPopulateCompanyGrid()
        End If
    End Sub

    Private Sub cmdDeleteCompany_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteCompany.Click
        If mstrSelectedCompanyId <> "" Then
            Dim frmMaint As New frmCompanyMaint
            ' "D" asks the maintenance form to delete the selected company.
            frmMaint.GetArguments("ADMCOMP", "D", mstrSelectedCompanyId, "Company Maintenance")
            frmMaint.Dispose()
            subPopulateCompanyGrid()
            ' The deleted code may no longer exist, so the selection moves to the first remaining
            ' row, or is cleared when the table is empty.
            If gexCompanies.RowCount > 0 Then
                gexCompanies.Row = 0
                mstrSelectedCompanyId = gexCompanies.GetValue(0)
            Else
                mstrSelectedCompanyId = String.Empty
            End If
        End If
    End Sub
    Private Sub cmdNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUser.Click

        ' Uses the form's default instance; disposing it means the next button click works with a
        ' fresh instance.
        frmUserMaintenance.GetArguments("I", "")
        frmUserMaintenance.Dispose()
        subPopulateUserGrid()
    End Sub
    Private Sub cmdEditUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditUser.Click
        ' A Row of -1 means no current row, so Edit and Delete do nothing on an empty grid.
        If gexUsers.Row > -1 Then
            ' Column 0 of the current row is USER_ID, passed as the key with amend mode "A".
            frmUserMaintenance.GetArguments("A", gexUsers.GetValue(0))
            frmUserMaintenance.Dispose()
            subPopulateUserGrid()
        End If

    End Sub
    Private Sub cmdDeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteUser.Click

        If gexUsers.Row > -1 Then
            frmUserMaintenance.GetArguments("D", gexUsers.GetValue(0))
            frmUserMaintenance.Dispose()
            subPopulateUserGrid()
        End If

    End Sub


    Private Sub gexCompanies_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gexCompanies.KeyUp
        ' Tab moves focus out of the grid to that grid's New button.
        If e.KeyValue = Keys.Tab Then cmdNewCompany.Focus()
    End Sub


    Private Sub gexUsers_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gexUsers.KeyUp

        If e.KeyValue = Keys.Tab Then cmdNewUser.Focus()

    End Sub

    Private Sub GotFocusHandler_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPCUSES.GotFocus, txtPCDAYS.GotFocus
        HRFieldFunctions.gsubHighLight()
    End Sub

    ''' <summary>
    ''' Only keys that gfncNumeric accepts reach the use-count and days boxes.
    ''' </summary>
    Private Sub KeyPressHandlerForNumerics_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPCUSES.KeyPress, txtPCDAYS.KeyPress

        Dim intKeyAscii As Short = Asc(e.KeyChar)

        intKeyAscii = HRFieldFunctions.gfncNumeric(intKeyAscii, 0, False, Nothing, "")

        e.KeyChar = Chr(intKeyAscii)

        ' A result of 0 marks the key as rejected; setting Handled stops the character from being
        ' typed.
        If intKeyAscii = 0 Then e.Handled = True

    End Sub


End Class
