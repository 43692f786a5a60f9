' Maintains one user account: it inserts, edits or deletes a user row in ADMUSER and the user's
' per-company rows in ADMUCOMP. A caller runs GetArguments with a mode code and user id. That
' fills the combos and company grid, ticks the companies the user already has, and shows the form
' modally. The Load handler then locks controls for mode "D" and, for any mode but "I", copies the
' stored user into the controls. The Save button sends mode "D" to DeleteRecord and every other
' mode to SaveRecord, which validates, writes the user row and rebuilds the company rows from the
' grid ticks.
Imports System.Globalization
Imports GarraRia

Public Class frmUserMaintenance


    ''' <summary>
    ''' Mode codes used here are "I" (insert), "D" (delete) and "A"; Load treats any code other than
    ''' "I" or "D" like "A". The default "I" makes a form shown without GetArguments behave as an
    ''' insert. SaveRecord overwrites the user id from the text box before the company rows are
    ''' rewritten with it.
    ''' </summary>
    Dim mstrModeID As String = "I", mstrUSER_ID As String = String.Empty

    ''' <summary>
    ''' Order matters. The combos and grid must be filled before ShowDialog, because the Load
    ''' handler then sets SelectedValue and grid ticks against them. ShowDialog blocks until Close
    ''' closes the form.
    ''' </summary>
    Public Sub GetArguments(ByVal strModeID As String, ByVal strUSER_ID As String)

        mstrModeID = strModeID
        mstrUSER_ID = Trim(strUSER_ID)

        subPopulateCombos()

        subPopulateGrid()

        ' Must run after subPopulateGrid, because it ticks rows that already exist in gexMain. In
        ' insert mode the id is usually blank, so no rows are ticked.
        subSetUserAccess(mstrUSER_ID)

        If mstrModeID = "D" Then
            cmdSAVE.Text = "&Delete"
        End If

        ShowDialog()

    End Sub

    Private Sub subPopulateCombos()

        Dim rsTemp As DataSet = Nothing
        Dim colGlobalAccess As ArrayList
        Dim rsUserGroups As DataSet = Nothing
        Dim colMenuAccess As ArrayList
        Dim colHRAccess As ArrayList
        Dim colDataAccess As ArrayList
        Dim strEntityList As String
        Dim vntAccessDrive As Array
        Dim objDataTable As DataTable
        Dim objDataRow As DataRow

        ' The columns are aliased to Key and Value to match the DisplayMember and ValueMember that
        ' PopulateComboBox binds.
        If HRDataFunctions.gfncEnquiryDataSet("select VARIATION_ID as ""Key"",DESCRIPTION as ""Value"" from ADMCOMP order by ""Value""", rsTemp) Then
            objDataTable = rsTemp.Tables("DATASET")
            ' A blank row is placed first so the combo can show no company. Its Key is DBNull, and
            ' SaveRecord's Convert.ToString check turns that into an empty string.
            objDataRow = objDataTable.NewRow()
            objDataTable.Rows.InsertAt(objDataRow, 0)
            PopulateComboBox(cboCompany, objDataTable)
        End If

        ' GetRecord and SaveRecord translate these four codes to and from the DEFAULTS and
        ' GLOBAL_ACCESS columns.
        colGlobalAccess = New ArrayList()
        colGlobalAccess.Add(New EvriMex("AD", "Administrator"))
        colGlobalAccess.Add(New EvriMex("AU", "Authoriser"))
        colGlobalAccess.Add(New EvriMex("PP", "Proposer"))
        colGlobalAccess.Add(New EvriMex("N", "No Access"))

        PopulateComboBox(cboGlobalAccess, colGlobalAccess)

        cboGlobalAccess.SelectedValue = "N" 'No access - until explicitly set another value

        'User group combobox
        If HRDataFunctions.gfncEnquiryDataSet("SELECT CODE_ID,DESCRIPTION FROM ADMUSRGRP ORDER BY DESCRIPTION", rsUserGroups) Then
            ' Declare a new collection to populate the combobox structure.
            Dim colUserGroup As New ArrayList()
            ' Add a list item: Default.
            colUserGroup.Add(New EvriMex(String.Empty, String.Empty))
            ' Add the list items from the database.
            For Each objRow As DataRow In rsUserGroups.Tables("DATASET").Rows
                ' Each group becomes a Key/Value item. The empty item added first lets a user have
                ' no group.
                colUserGroup.Add(New EvriMex(objRow("CODE_ID"), objRow("DESCRIPTION")))
            Next

            PopulateComboBox(cboUserGroup, colUserGroup)

        End If

        ' The menu, HR and data scope lists share the same codes. The leading empty item lets a
        ' stored blank value select something.
        colMenuAccess = New ArrayList()
        colMenuAccess.Add(New EvriMex(String.Empty, String.Empty))
        colMenuAccess.Add(New EvriMex("U", "User"))
        colMenuAccess.Add(New EvriMex("G", "User Group"))
        colMenuAccess.Add(New EvriMex("E", "Everyone User"))

        PopulateComboBox(cboMENU_ACCESS, colMenuAccess)

        colHRAccess = New ArrayList()
        colHRAccess.Add(New EvriMex(String.Empty, String.Empty))
        colHRAccess.Add(New EvriMex("U", "User"))
        colHRAccess.Add(New EvriMex("G", "User Group"))
        colHRAccess.Add(New EvriMex("E", "Everyone User"))

        PopulateComboBox(cboHR_ACCESS, colHRAccess)

        colDataAccess = New ArrayList()
        colDataAccess.Add(New EvriMex(String.Empty, String.Empty))
        colDataAccess.Add(New EvriMex("U", "User"))
        colDataAccess.Add(New EvriMex("G", "User Group"))
        colDataAccess.Add(New EvriMex("E", "Everyone User"))

        PopulateComboBox(cboDATA_ACCESS, colDataAccess)

        ' The entity list is one ";"-separated string, so "X;Y" gives two driver entries. When it
        ' is empty the driver combo is not filled at all.
        strEntityList = CStr(GlobalEnvironment.mobjEnvironment.HREnvironment.EntitiyList("A"))
        If strEntityList.Length > 0 Then
            vntAccessDrive = HRGlobalFunctions.gfncCreateArray(strEntityList, ";")
            HRFieldFunctions.gsubPopulateDDLFromArray(cboACCESS_DRIVER, vntAccessDrive, True, True, "")
        End If
    End Sub

    ''' <summary>
    ''' Clearing items first lets the new DataSource bind cleanly. Setting SelectedValue to empty
    ''' selects the item whose Key is an empty string, where a list has one.
    ''' </summary>
    Private Sub PopulateComboBox(ByRef cbo As ComboBox, ByVal data As Object)

        With cbo
            .Items.Clear()
            .DataSource = data
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .SelectedValue = String.Empty
        End With


    End Sub


    Private Sub subPopulateGrid()

        Dim strSQL As String
        Dim rsTemp As New DataSet

        strSQL = "SELECT VARIATION_ID, DESCRIPTION FROM ADMCOMP ORDER BY DESCRIPTION"

        If HRDataFunctions.gfncEnquiryDataSet(strSQL, rsTemp) = True Then

            ' DataSet.Locale sets the culture the tables use for string comparison and sorting.
            rsTemp.Locale = CultureInfo.CurrentCulture

            ' Adds an unbound Boolean tick column as the third column (index 2). New rows hold
            ' DBNull there, and its ToString is empty, so the later "TRUE" tests treat those rows
            ' as unticked.
            rsTemp.Tables(0).Columns.Add("ACCESS", Type.GetType("System.Boolean"))

            gexMain.DataSource = rsTemp.Tables("DATASET")

            With gexMain
                ' RetrieveStructure builds grid columns from the table, so indexes 0, 1 and 2 are
                ' VARIATION_ID, DESCRIPTION and ACCESS. Every other method in the form relies on
                ' this order.
                .RetrieveStructure(True)
                .VisualStyle = Janus.Windows.GridEX.VisualStyle.VS2005
                .GroupByBoxVisible = False
                .ColumnAutoResize = True
                .AllowEdit = Janus.Windows.GridEX.InheritableBoolean.True

                .RootTable.Columns(0).Caption = "Company Code"
                .RootTable.Columns(0).Visible = False
                .RootTable.Columns(1).Caption = "Company Name"
                .RootTable.Columns(1).EditType = Janus.Windows.GridEX.EditType.NoEdit
                .RootTable.Columns(2).Caption = "Access"
                .ColumnAutoResize = True

                .RootTable.Columns(2).Width = 30
            End With

        Else
            ' When the company query fails, the grid is left with no structure.
            gexMain.ClearStructure()
        End If

    End Sub

    Private Sub subSetUserAccess(ByVal strUserId As String)

        ' OleDb binds "?" placeholders by position, so the name given to AddWithValue is only a
        ' label.
        Dim ocmdTemp As New OleDb.OleDbCommand("SELECT VARIATION_ID FROM ADMUCOMP WHERE USER_ID = ?")
        Dim rsUser As DataSet = Nothing

        ocmdTemp.Parameters.AddWithValue("@USER_ID", strUserId)

        If HRDataFunctions.gfncEnquiryDataSet(ocmdTemp, rsUser) Then
            With rsUser.Tables("DATASET")
                For Each objRow As DataRow In .Rows
                    ' For each stored company, the grid is scanned until column 0 matches, and
                    ' that row is made current and ticked. For example, stored C1 and C3 against
                    ' grid rows C1, C2, C3 tick rows 0 and 2.
                    For i As Integer = 0 To gexMain.RowCount - 1
                        gexMain.Row = i
                        If gexMain.GetValue(0).ToString = objRow("VARIATION_ID") Then
                            gexMain.SetValue("ACCESS", True)
                            Exit For
                        End If
                    Next
                Next
            End With
        End If

    End Sub

    Private Sub frmUserMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Select Case mstrModeID

            Case "I"
                txtUSER_ID.Enabled = True

            ' Delete mode only shows the record. Every input is disabled, so the Delete button
            ' acts on exactly what was loaded.
            Case "D"
                txtUSER_ID.Enabled = False

                txtName.Enabled = False
                txtPassword.Enabled = False

                cboGlobalAccess.Enabled = False
                cboUserGroup.Enabled = False
                chkCUSTOM_SQL.Enabled = False
                cboMENU_ACCESS.Enabled = False
                cboHR_ACCESS.Enabled = False
                cboDATA_ACCESS.Enabled = False

                gexMain.Enabled = False

                cboCompany.Enabled = False
                cboACCESS_DRIVER.Enabled = False

            Case Else
                ' In edit modes only the user id is locked, because SaveRecord looks the row up by
                ' that id.
                txtUSER_ID.Enabled = False

        End Select

        ' GetRecord needs the combos filled first, since it sets SelectedValue against their bound
        ' items.
        If mstrModeID <> "I" Then GetRecord()

        txtUSER_ID.Focus()

    End Sub

    Private Sub GetRecord()

        Dim ocmdTemp As New OleDb.OleDbCommand("SELECT USER_ID,EXTERNAL_USER_ID,PASSWORD_ID as PASSWORD,NAME,GLOBAL_ACCESS,DEFAULTS,VARIATION_ID,GROUP_ID,CUSTOM_SQL,MENU_ACCESS,HR_ACCESS,DATA_ACCESS,ACCESS_DRIVER FROM ADMUSER WHERE USER_ID = ?")
        Dim rsTemp As DataSet = Nothing

        ocmdTemp.Parameters.AddWithValue("@USER_ID", mstrUSER_ID)

        If HRDataFunctions.gfncEnquiryDataSet(ocmdTemp, rsTemp) Then
            ' Takes the first row returned for the user id.
            With rsTemp.Tables("DATASET").Rows(0)
                txtUSER_ID.Text = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("USER_ID"), Nothing))
                txtEXTERNAL_USER_ID.Text = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("EXTERNAL_USER_ID"), Nothing))
                txtName.Text = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("NAME"), Nothing))

                txtPassword.Text = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("PASSWORD"), Nothing))
                ' Tag keeps the loaded password text so SaveRecord can tell whether the user typed
                ' a new one.
                txtPassword.Tag = txtPassword.Text

                ' Concatenating with String.Empty turns the returned object into a string before
                ' Trim.
                cboCompany.SelectedValue = Trim(String.Empty & HRUDFFunctions.GetValueIfNotNull(.Item("VARIATION_ID"), Nothing))
                cboUserGroup.SelectedValue = Trim(String.Empty & HRUDFFunctions.GetValueIfNotNull(.Item("GROUP_ID"), Nothing))
                chkCUSTOM_SQL.Checked = HRDataFunctions.gfncBoolean(String.Empty & HRUDFFunctions.GetValueIfNotNull(.Item("CUSTOM_SQL"), Nothing))
                cboMENU_ACCESS.SelectedValue = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("MENU_ACCESS"), Nothing))
                cboHR_ACCESS.SelectedValue = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("HR_ACCESS"), Nothing))
                cboDATA_ACCESS.SelectedValue = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("DATA_ACCESS"), Nothing))
                cboACCESS_DRIVER.SelectedValue = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("ACCESS_DRIVER"), Nothing))

                Dim strDefaults As String
                Dim blnGlobalAccess As Boolean = HRDataFunctions.gfncDBToBoolean(CStr(.Item("GLOBAL_ACCESS")))
                Try
                    strDefaults = Trim(HRUDFFunctions.GetValueIfNotNull(.Item("DEFAULTS"), Nothing))
                    ' An "AU" row whose GLOBAL_ACCESS is true shows as Administrator. SaveRecord
                    ' itself writes "AD" for administrators, and that value reaches Case Else and
                    ' selects "AD" directly. "PP" and "N" also pass straight through.
                    Select Case strDefaults
                        Case "AU"
                            If (blnGlobalAccess) Then
                                cboGlobalAccess.SelectedValue = "AD"
                            Else
                                cboGlobalAccess.SelectedValue = "AU"
                            End If
                        Case Else
                            cboGlobalAccess.SelectedValue = strDefaults
                    End Select
                Catch ex As Exception
                    ' Any failure while reading DEFAULTS falls back to No Access.
                    cboGlobalAccess.SelectedValue = "N"
                End Try
            End With
        End If

    End Sub


    ''' <summary>
    ''' Removes the user row and then all its company rows. Close then ends the ShowDialog in
    ''' GetArguments.
    ''' </summary>
    Private Sub DeleteRecord()

        ' The user row is removed first, then every company row for the same id. Both deletes run
        ' only after the user confirms.
        If gfncContinue("Are you sure that you want to delete the selected user?", False) Then

            Dim ocmdTemp As New OleDb.OleDbCommand("DELETE FROM ADMUSER WHERE USER_ID = ?")

            ocmdTemp.Parameters.AddWithValue("@USER_ID", mstrUSER_ID)
            DBOperations.Delete(ocmdTemp)

            ocmdTemp = New OleDb.OleDbCommand("DELETE FROM ADMUCOMP WHERE USER_ID = ?")

            ocmdTemp.Parameters.AddWithValue("@USER_ID", mstrUSER_ID)
            DBOperations.Delete(ocmdTemp)

            Me.Close()
        End If

    End Sub

    Private Sub SaveRecord()

        Dim rdoUser As New ADODB.Recordset
        Dim strSQL As String, strSalt As String

        Dim strGlobalAccess As String

        ' The checks run in order. The first one that fails focuses its control and exits before
        ' any database work.
        If txtUSER_ID.Text = String.Empty Then
            gsubMessage("Please enter a User Id.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtUSER_ID.Focus()
            Exit Sub
        End If

        ' This is an exact text match. It still catches lower-case typing, because the KeyPress
        ' handler upper-cases each typed letter.
        If mstrModeID = "I" And txtUSER_ID.Text = "EVERYONE" Then
            gsubMessage("The User Id 'EVERYONE' is a reserved system user. Please enter a different value.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtUSER_ID.Focus()
            Exit Sub
        End If

        If txtPassword.Text = String.Empty Then
            gsubMessage("Password can not be blank.", "Drarovik HR", MsgBoxStyle.OkOnly)
            txtPassword.Focus()
            Exit Sub
        End If

        ' This tests the displayed text, not SelectedValue.
        If cboGlobalAccess.Text = String.Empty Then
            gsubMessage("Please enter an access level.", "Drarovik HR", MsgBoxStyle.OkOnly)
            cboGlobalAccess.Focus()
            Exit Sub
        End If

        If Convert.ToString(cboCompany.SelectedValue) = String.Empty Then
            gsubMessage("Please enter a default company.", "Drarovik HR", MsgBoxStyle.OkOnly)
            cboCompany.Focus()
            Exit Sub
        End If

        ' The default company must be ticked in the grid. Otherwise subUpdateUserCompanies would
        ' write no company row with default_yn = 1.
        If (Not fncDefaultCompanyIsValid()) Then
            gsubMessage("The user being maintained does not have access to the company setup as the default company." & vbNewLine & " Please either add the default company to the available list, or change the default company to a selected one.", "Drarovik HR", MsgBoxStyle.OkOnly)
            cboCompany.Focus()
            Exit Sub
        End If

        ' The id is taken from the text box so that, on insert, the company rows are written under
        ' the new id.
        mstrUSER_ID = txtUSER_ID.Text

        ' RTRIM lets a stored id padded with trailing spaces still match the trimmed text.
        strSQL = "SELECT user_id, EXTERNAL_USER_ID, password_id AS password, password_salt, name, global_access, defaults, variation_id, data_x, GROUP_ID, CUSTOM_SQL, MENU_ACCESS, HR_ACCESS, DATA_ACCESS, access_driver FROM ADMUSER WHERE RTRIM(USER_ID) = '" & HRDataFunctions.gfncSanitiseSQLInput(txtUSER_ID.Text, "S") & "'"

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        rdoUser = rsDataMnt(strSQL, "")

        ' In insert mode, a row found here means the id is already taken; otherwise a new row is
        ' added. In the other modes, the fields below overwrite the row that was fetched.
        If mstrModeID = "I" Then
            If gfncContainsRecords(rdoUser) = True Then
                gsubMessage("The user id (""" & txtUSER_ID.Text & """) is already in use.", "Drarovik HR", MsgBoxStyle.OkOnly)
                gsubCloseRecordSet(rdoUser)
                Exit Sub
            Else
                rdoUser.AddNew()
            End If
        End If

        ' With no name entered, the user id is stored as the name.
        If txtName.Text = String.Empty Then
            txtName.Text = txtUSER_ID.Text
        End If

        rdoUser.Fields("user_id").Value = txtUSER_ID.Text.ToUpper
        rdoUser.Fields("EXTERNAL_USER_ID").Value = txtEXTERNAL_USER_ID.Text
        ' On insert, Tag was never set, so CStr gives "". Any non-blank password therefore differs
        ' and is encoded with a new salt. When editing, an unchanged password leaves the stored
        ' salt and value as they are.
        If txtPassword.Text <> CStr(txtPassword.Tag) Then
            strSalt = HRCryptoFunctions.GenerateSalt()
            rdoUser.Fields("password_salt").Value = strSalt
            rdoUser.Fields("password").Value = HRCryptoFunctions.EncodePassword(txtPassword.Text, strSalt)
        End If
        rdoUser.Fields("name").Value = txtName.Text
        rdoUser.Fields("data_x").Value = 0
        rdoUser.Fields("variation_id").Value = cboCompany.SelectedValue
        rdoUser.Fields("GROUP_ID").Value = cboUserGroup.SelectedValue
        If chkCUSTOM_SQL.Checked Then
            rdoUser.Fields("CUSTOM_SQL").Value = "Y"
        Else
            rdoUser.Fields("CUSTOM_SQL").Value = "N"
        End If
        rdoUser.Fields("MENU_ACCESS").Value = cboMENU_ACCESS.SelectedValue
        rdoUser.Fields("HR_ACCESS").Value = cboHR_ACCESS.SelectedValue
        rdoUser.Fields("DATA_ACCESS").Value = cboDATA_ACCESS.SelectedValue
        rdoUser.Fields("ACCESS_DRIVER").Value = cboACCESS_DRIVER.SelectedValue

        ' Only Administrator stores GLOBAL_ACCESS as yes; the other three store no. GetRecord
        ' reverses this mapping.
        strGlobalAccess = CStr(cboGlobalAccess.SelectedValue)
        Select Case strGlobalAccess
            Case "AD"
                rdoUser.Fields("defaults").Value = "AD"
                rdoUser.Fields("global_access").Value = HRDataFunctions.gfncStringBooleanToDB("Y")
            Case "AU"
                rdoUser.Fields("defaults").Value = "AU"
                rdoUser.Fields("global_access").Value = HRDataFunctions.gfncStringBooleanToDB("N")
            Case "PP"
                rdoUser.Fields("defaults").Value = "PP"
                rdoUser.Fields("global_access").Value = HRDataFunctions.gfncStringBooleanToDB("N")
            Case "N"
                rdoUser.Fields("defaults").Value = "N"
                rdoUser.Fields("global_access").Value = HRDataFunctions.gfncStringBooleanToDB("N")
        End Select

        ' The company rows are rewritten before the user row's Update or Delete below, in every
        ' mode that reaches this point.
        subUpdateUserCompanies()

        ' The mode decides what happens to the fetched row. After an insert, the controls are
        ' cleared before the form closes.
        Select Case mstrModeID
            Case "I"
                rdoUser.Update()
                ClearControls()
            Case "A"
                rdoUser.Update()
            Case "D"
                rdoUser.Delete()
        End Select

        gsubCloseRecordSet(rdoUser)

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Closing ends the ShowDialog started in GetArguments.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only if a ticked row's company code equals the combo's value, ignoring case.
    ''' For example, "c1" matches a ticked row "C1", but not an unticked one.
    ''' </summary>
    Private Function fncDefaultCompanyIsValid() As Boolean
        Dim strSelectedCompany, strCurrentCompany As String
        strSelectedCompany = cboCompany.SelectedValue.ToString.ToUpper
        strCurrentCompany = String.Empty
        For i As Integer = 0 To gexMain.RowCount - 1
            gexMain.Row = i
            If (gexMain.GetValue(2).ToString.ToUpper() = "TRUE") Then
                strCurrentCompany = gexMain.GetValue(0).ToString.ToUpper
                If (strSelectedCompany = strCurrentCompany) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    Private Sub subUpdateUserCompanies()

        Dim rdoTemp As ADODB.Recordset
        Dim strSQL As String, strCommandText As String

        ' Delete-then-insert replaces the user's whole company set with the current grid ticks.
        ' Untick every row and no rows remain.
        strCommandText = "DELETE FROM ADMUCOMP WHERE USER_ID = ?"
        Dim ocmdTemp As New OleDb.OleDbCommand(strCommandText)

        ocmdTemp.Parameters.AddWithValue("@USER_ID", mstrUSER_ID)
        DBOperations.Delete(ocmdTemp)
        ' After the delete, this opens an empty recordset on the same id, ready for AddNew.
        strSQL = "SELECT * FROM ADMUCOMP WHERE USER_ID = '" & HRDataFunctions.gfncSanitiseSQLInput(mstrUSER_ID, "S") & "'"
        rdoTemp = rsDataMnt(strSQL, "")

        For i As Integer = 0 To gexMain.RowCount - 1
            gexMain.Row = i
            If gexMain.GetValue(2).ToString.ToUpper = "TRUE" Then
                rdoTemp.AddNew()
                rdoTemp.Fields("user_id").Value = mstrUSER_ID
                rdoTemp.Fields("variation_id").Value = gexMain.GetValue(0).ToString
                rdoTemp.Fields("u_version").Value = "!"
                ' Only the row matching the default company gets default_yn = 1, and the
                ' validation in SaveRecord guarantees one is ticked.
                If gexMain.GetValue(0).ToString.ToUpper = cboCompany.SelectedValue.ToString.ToUpper Then
                    rdoTemp.Fields("default_yn").Value = 1
                Else
                    rdoTemp.Fields("default_yn").Value = 0
                End If
                rdoTemp.Update()
            End If
        Next

        gsubCloseRecordSet(rdoTemp)

    End Sub

    ''' <summary>
    ''' Resets only the text boxes, the global access level and the access driver. The other combos
    ''' and the grid ticks keep their values.
    ''' </summary>
    Private Sub ClearControls()

        txtUSER_ID.Text = String.Empty
        txtEXTERNAL_USER_ID.Text = String.Empty
        txtPassword.Text = String.Empty
        txtName.Text = String.Empty
        cboGlobalAccess.SelectedValue = "N"
        cboACCESS_DRIVER.SelectedValue = ""

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click

        ' The same button deletes or saves, and GetArguments relabels it for mode "D".
        If mstrModeID = "D" Then
            DeleteRecord()
        Else
            SaveRecord()
        End If

    End Sub

    Private Sub txtUSER_ID_GotFocus(sender As Object, e As EventArgs) Handles txtUSER_ID.GotFocus
        gsubHighLight()
    End Sub

    Private Sub txtUSER_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUSER_ID.KeyPress

        ' Upper-cases each typed letter so ids are entered in capitals, matching the upper-cased
        ' value SaveRecord stores.
        If Char.IsLower(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If

    End Sub

    Private Sub txtPassword_GotFocus(sender As Object, e As EventArgs) Handles txtPassword.GotFocus
        gsubHighLight()
    End Sub

    Private Sub txtName_GotFocus(sender As Object, e As EventArgs) Handles txtName.GotFocus
        gsubHighLight()
    End Sub

    Private Sub cmdResetForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetForms.Click

        Dim strSql As String = String.Empty

        If gfncContinue("Are you sure that you want to reinstate access to all forms for this user?", False) Then

            ' Removes this user's ADMFDAC rows that have ELEMENT_ID 'M' and MODULE_ID 'BBL'. The
            ' id is read from the text box, so it takes whatever is currently typed there.
            Dim ocmdTemp As New OleDb.OleDbCommand("DELETE FROM ADMFDAC WHERE ACCESS_ID = ? AND ELEMENT_ID = 'M' AND MODULE_ID = 'BBL'")

            ocmdTemp.Parameters.AddWithValue("@ACCESS_ID", txtUSER_ID.Text)
            DBOperations.Delete(ocmdTemp)

            MsgBox("This user will now have access to all forms the next time they login.", MsgBoxStyle.Information, "Reset Menu Access")
        End If

    End Sub

    Private Sub cmdAccessLevels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccessLevels.Click
        ' Opens the access-levels form modelessly for the id currently in the text box, so this
        ' form stays usable alongside it.
        frmAccessLevels.GetArguments(txtUSER_ID.Text)
        frmAccessLevels.Show()
    End Sub

    Private Sub txtEXTERNAL_USER_ID_GotFocus(sender As Object, e As EventArgs) Handles txtEXTERNAL_USER_ID.GotFocus
        gsubHighLight()
    End Sub
End Class
