' Keeps an employee's role/sub-role maps and DfE programme maps in the PNLFEWEMPROLMAP and
' PNLFEWEMPDFEMAP tables in step with the form's controls, and adds a few date-picker and
' key-filter handlers. Role maps use five fixed slots, each made of a role combo, a sub-role
' combo, a group box and a label holding that row's MAP_ID. BindFEWEmpRoleDetails fills the slots
' from the database, UpdateRoleMaps writes them back, and the delete buttons hide a slot and
' remove its row. DfE maps live in the SelectedDfe list bound to lstEmpDfe, and adding or removing
' an item writes to the database at once. Each statement built here is a concatenated SQL string
' whose values pass through SqlEscape and which is scoped by mstrVariationId.
Imports System.ComponentModel

Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    'Maps And Codes

    Private Shared Function SqlEscape(value As String) As String
        ' Nothing is returned unchanged, and the callers' & concatenation turns it into an empty
        ' string inside the quotes.
        If value Is Nothing Then
            Return Nothing
        End If
        ' Doubling each single quote lets the value sit inside a '...' SQL literal, so O'Neil
        ' becomes O''Neil.
        Return value.Replace("'", "''")
    End Function

#Region "Employee Fewe Change Role"

    ''' <summary>
    ''' Hides slot 2 and clears its selections, then deletes the database row only if the slot had
    ''' been saved (its label holds a MAP_ID). Clearing the label afterwards means that if the slot
    ''' is shown and saved again, UpdateRoleMaps inserts a new row rather than updating the deleted
    ''' one.
    ''' </summary>
    Private Sub BtnDelRole2_Click(sender As Object, e As EventArgs) Handles BtnDelRole2.Click
        grpRole2.Visible = False
        cmbRole2.SelectedItem = Nothing
        cmbSubRole2.SelectedItem = Nothing
        If Not lblMapId2.Text.Equals("") Then
            DeleteRoleSubRoleMap(lblMapId2.Text)
        End If
        lblMapId2.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Same steps as slot 2, applied to slot 3's group, combos and MAP_ID label.
    ''' </summary>
    Private Sub BtnDelRole3_Click(sender As Object, e As EventArgs) Handles BtnDelRole3.Click
        grpRole3.Visible = False
        cmbRole3.SelectedItem = Nothing
        cmbSubRole3.SelectedItem = Nothing
        If Not lblMapId3.Text.Equals("") Then
            DeleteRoleSubRoleMap(lblMapId3.Text)
        End If
        lblMapId3.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Same steps as slot 2, applied to slot 4.
    ''' </summary>
    Private Sub BtnDelRole4_Click(sender As Object, e As EventArgs) Handles BtnDelRole4.Click
        grpRole4.Visible = False
        cmbRole4.SelectedItem = Nothing
        cmbSubRole4.SelectedItem = Nothing
        If Not lblMapId4.Text.Equals("") Then
            DeleteRoleSubRoleMap(lblMapId4.Text)
        End If
        lblMapId4.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Same steps as slot 2, applied to slot 5.
    ''' </summary>
    Private Sub BtnDelRole5_Click(sender As Object, e As EventArgs) Handles BtnDelRole5.Click
        grpRole5.Visible = False
        cmbRole5.SelectedItem = Nothing
        cmbSubRole5.SelectedItem = Nothing
        If Not lblMapId5.Text.Equals("") Then
            DeleteRoleSubRoleMap(lblMapId5.Text)
        End If
        lblMapId5.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Removes the single row that matches this employee, map id and variation. A failure is only
    ''' logged through gsubDebug and not rethrown, so the calling button still clears the slot's
    ''' label.
    ''' </summary>
    Private Sub DeleteRoleSubRoleMap(mapId As String)
        Dim str As String
        Try
            str = "DELETE FROM PNLFEWEMPROLMAP WHERE EMP_ID = '" & SqlEscape(mstrEmpId) & "' AND MAP_ID = '" & SqlEscape(mapId) & "' AND VARIATION_ID ='" & SqlEscape(mstrVariationId) & "'"
            HRDataFunctions.gDataUpdate(str)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at DeleteRoleSubRoleMap " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Removes every role map row for the current employee within the current variation.
    ''' </summary>
    Private Sub DeleteAllRolesForEmp()
        Dim str As String
        Try
            str = "DELETE FROM PNLFEWEMPROLMAP WHERE EMP_ID = '" & SqlEscape(mstrEmpId) & "' AND VARIATION_ID ='" & SqlEscape(mstrVariationId) & "'"
            HRDataFunctions.gDataUpdate(str)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at DeleteAllRolesForEmp " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each role slot back to PNLFEWEMPROLMAP. Each combo's SelectedIndex is the key into
    ''' RoleByIndex or SubRoleByIndex that yields the stored id. A slot whose label holds a MAP_ID
    ''' is updated. Otherwise a new JobRole is inserted and the returned id goes into the label, so
    ''' the next save updates that row instead of inserting a duplicate.
    ''' </summary>
    Private Sub UpdateRoleMaps()
        Dim rolemap As JobRole
        ' Slot 1 has no visibility check, so it is written on every call.
        If Not lblMapId.Text.Equals("") Then
            UpdateFEWEmployeeRoleSubRoleMap(lblMapId.Text, HRGlobalFunctions.EMP_ID(), RoleByIndex.Item(cmbRole.SelectedIndex), SubRoleByIndex.Item(cmbSubRole.SelectedIndex))
        Else
            rolemap = New JobRole
            rolemap.Role = RoleByIndex.Item(cmbRole.SelectedIndex)
            rolemap.SubRole = SubRoleByIndex.Item(cmbSubRole.SelectedIndex)
            ' Keeping the new id in the label is what makes a second save take the update branch
            ' above.
            lblMapId.Text = InsertFEWEmpRoleMapping(rolemap)
        End If
        ' Slots 2 to 5 are written only while their group box is visible. A slot hidden by its
        ' delete button is therefore skipped and not recreated.
        If grpRole2.Visible Then
            If Not lblMapId2.Text.Equals("") Then
                UpdateFEWEmployeeRoleSubRoleMap(lblMapId2.Text, HRGlobalFunctions.EMP_ID(), RoleByIndex.Item(cmbRole2.SelectedIndex), SubRoleByIndex.Item(cmbSubRole2.SelectedIndex))
            Else
                rolemap = New JobRole
                rolemap.Role = RoleByIndex.Item(cmbRole2.SelectedIndex)
                rolemap.SubRole = SubRoleByIndex.Item(cmbSubRole2.SelectedIndex)
                lblMapId2.Text = InsertFEWEmpRoleMapping(rolemap)
            End If
        End If
        If grpRole3.Visible Then
            If Not lblMapId3.Text.Equals("") Then
                UpdateFEWEmployeeRoleSubRoleMap(lblMapId3.Text, HRGlobalFunctions.EMP_ID(), RoleByIndex.Item(cmbRole3.SelectedIndex), SubRoleByIndex.Item(cmbSubRole3.SelectedIndex))
            Else
                rolemap = New JobRole
                rolemap.Role = RoleByIndex.Item(cmbRole3.SelectedIndex)
                rolemap.SubRole = SubRoleByIndex.Item(cmbSubRole3.SelectedIndex)
                lblMapId3.Text = InsertFEWEmpRoleMapping(rolemap)
            End If
        End If
        If grpRole4.Visible Then
            If Not lblMapId4.Text.Equals("") Then
                UpdateFEWEmployeeRoleSubRoleMap(lblMapId4.Text, HRGlobalFunctions.EMP_ID(), RoleByIndex.Item(cmbRole4.SelectedIndex), SubRoleByIndex.Item(cmbSubRole4.SelectedIndex))
            Else
                rolemap = New JobRole
                rolemap.Role = RoleByIndex.Item(cmbRole4.SelectedIndex)
                rolemap.SubRole = SubRoleByIndex.Item(cmbSubRole4.SelectedIndex)
                lblMapId4.Text = InsertFEWEmpRoleMapping(rolemap)
            End If
        End If
        If grpRole5.Visible Then
            If Not lblMapId5.Text.Equals("") Then
                UpdateFEWEmployeeRoleSubRoleMap(lblMapId5.Text, HRGlobalFunctions.EMP_ID(), RoleByIndex.Item(cmbRole5.SelectedIndex), SubRoleByIndex.Item(cmbSubRole5.SelectedIndex))
            Else
                rolemap = New JobRole
                rolemap.Role = RoleByIndex.Item(cmbRole5.SelectedIndex)
                rolemap.SubRole = SubRoleByIndex.Item(cmbSubRole5.SelectedIndex)
                lblMapId5.Text = InsertFEWEmpRoleMapping(rolemap)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs an UPDATE only when strDataExists returns "Y" for this map id, employee and
    ''' variation. Any other result inserts a new row under the next map id and leaves the row at
    ''' mapId unchanged.
    ''' </summary>
    Private Sub UpdateFEWEmployeeRoleSubRoleMap(mapId As String, empID As String, roleId As String, subRoleId As String)
        Dim StrSQL As String
        Dim nextMapId As String
        Try
            ' strDataExists is asked whether a row with this map id, employee and variation
            ' exists, and only a result of "Y" counts as a match.
            Dim result As String = HRDataFunctions.strDataExists(String.Format("SELECT MAP_ID FROM PNLFEWEMPROLMAP WHERE MAP_ID = '{0}' AND EMP_ID = '{1}' AND VARIATION_ID = '{2}'", SqlEscape(mapId), SqlEscape(empID), SqlEscape(mstrVariationId)))

            If result = "Y" Then
                StrSQL = "UPDATE PNLFEWEMPROLMAP SET ROLE_ID = '" & SqlEscape(roleId) & "' , SUBROLE_ID = '" & SqlEscape(subRoleId) & "' WHERE MAP_ID = '" & SqlEscape(mapId) & "' AND EMP_ID = '" & SqlEscape(empID) & "' AND variation_id = '" & SqlEscape(mstrVariationId) & "'"
            Else
                ' GetNextMapId supplies the new row's MAP_ID. The INSERT takes the employee from
                ' mstrEmpId rather than from the empID argument.
                nextMapId = GetNextMapId("PNLFEWEMPROLMAP")
                StrSQL = "INSERT INTO [dbo].[PNLFEWEMPROLMAP]([VARIATION_ID],[MAP_ID],[EMP_ID],[ROLE_ID],[SUBROLE_ID],[U_VERSION],[NOTE_ID],[USE_STATUS_ID])" _
                        & "VALUES('" & SqlEscape(mstrVariationId) & "','" & SqlEscape(nextMapId) & "','" & SqlEscape(mstrEmpId) & "', " _
                        & "'" & SqlEscape(roleId) & "','" & SqlEscape(subRoleId) & "','!',NULL,'A')"
            End If
            ' Exactly one statement runs, whichever branch built it. Any exception is logged with
            ' gsubDebug and swallowed.
            HRDataFunctions.gDataUpdate(StrSQL)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at UpdateFEWEmployeeRoleSubRoleMap " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every role map row for the employee and variation and places them into the five slots
    ''' in the order the recordset returns them. No ORDER BY is given, so the database decides which
    ''' row lands in which slot. Rows beyond the fifth are not shown. Exceptions are swallowed, and
    ''' the Finally block always closes the recordset.
    ''' </summary>
    Private Sub BindFEWEmpRoleDetails(empId As String)
        Dim rsFEWRoleDetails As ADODB.Recordset
        Dim strSQL As String
        Try
            strSQL = "SELECT * FROM PNLFEWEMPROLMAP WHERE EMP_ID = '" & SqlEscape(empId) & "' AND variation_id = '" & SqlEscape(mstrVariationId) & "'"
            If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsFEWRoleDetails) Then

                ' Each threshold moves the cursor exactly once, so record n fills slot n. For
                ' example, with 3 rows the cursor moves twice, slots 1 to 3 are filled, and slots
                ' 4 and 5 keep their current visibility.
                If rsFEWRoleDetails.RecordCount >= 1 Then
                    rsFEWRoleDetails.MoveFirst()
                    AssignRoleSubRoles(rsFEWRoleDetails, cmbRole, cmbSubRole, lblMapId) 'Assigns 1st Role to combo box. Role represents here which is a manager or a teacher
                End If
                If rsFEWRoleDetails.RecordCount >= 2 Then
                    rsFEWRoleDetails.MoveNext()
                    ' Slots 2 to 5 are made visible here so that UpdateRoleMaps will write them
                    ' back. Slot 1's group is not touched.
                    grpRole2.Visible = True
                    AssignRoleSubRoles(rsFEWRoleDetails, cmbRole2, cmbSubRole2, lblMapId2)
                End If
                If rsFEWRoleDetails.RecordCount >= 3 Then
                    rsFEWRoleDetails.MoveNext()
                    grpRole3.Visible = True
                    AssignRoleSubRoles(rsFEWRoleDetails, cmbRole3, cmbSubRole3, lblMapId3)
                End If
                If rsFEWRoleDetails.RecordCount >= 4 Then
                    rsFEWRoleDetails.MoveNext()
                    grpRole4.Visible = True
                    AssignRoleSubRoles(rsFEWRoleDetails, cmbRole4, cmbSubRole4, lblMapId4)
                End If
                If rsFEWRoleDetails.RecordCount >= 5 Then
                    rsFEWRoleDetails.MoveNext()
                    grpRole5.Visible = True
                    AssignRoleSubRoles(rsFEWRoleDetails, cmbRole5, cmbSubRole5, lblMapId5)
                End If
            End If
        Catch ex As Exception
        Finally
            gsubCloseRecordSet(rsFEWRoleDetails)
        End Try
    End Sub

    ''' <summary>
    ''' Performs a reverse lookup from the current recordset row. It scans RoleByIndex for the entry
    ''' whose value equals the row's role field and selects that entry's key as the combo index,
    ''' then does the same for sub-roles. If no entry matches, the combo keeps whatever selection it
    ''' had before.
    ''' </summary>
    Private Sub AssignRoleSubRoles(rsFEWRoleDetails As ADODB.Recordset, roleCombo As ComboBox, subRoleCombo As ComboBox, lblMapText As Label)
        For Each roleItem As KeyValuePair(Of Integer, String) In RoleByIndex
            If roleItem.Value = HRDataFunctions.gfncGetValue(rsFEWRoleDetails.Fields.Item(ROLE_MAP_ID)).ToString Then
                roleCombo.SelectedIndex = roleItem.Key ' Access the key  
            End If
        Next
        For Each subRoleItem As KeyValuePair(Of Integer, String) In SubRoleByIndex
            If subRoleItem.Value = HRDataFunctions.gfncGetValue(rsFEWRoleDetails.Fields.Item(SUBROLE_MAP_ID)).ToString Then
                subRoleCombo.SelectedIndex = subRoleItem.Key ' Access the key  
            End If
            ' Sets the slot's label to the row's MAP_ID, which marks the slot as saved. Because it
            ' runs inside the sub-role loop, it is written once per SubRoleByIndex entry, always
            ' with the same value.
            lblMapText.Text = HRDataFunctions.gfncGetValue(rsFEWRoleDetails.Fields.Item("MAP_ID")).ToString

        Next

    End Sub
#End Region

#Region "EmpLysis DFE Mapping"
    ''' <summary>
    ''' Joins each DfE map row to PNLFEWDFEPROG to get the programme description, filtering both
    ''' tables by the current variation. Each row becomes a DfeProgrameValue appended to
    ''' SelectedDfe. The list is not cleared first, so calling this twice appends the rows a second
    ''' time.
    ''' </summary>
    Private Sub BindFEWEmpDfeMapDetails(empId As String)
        Dim rsEmpDfeDetails As ADODB.Recordset
        Dim dfeValue As DfeProgrameValue
        Dim strSQL As String
        Try
            strSQL = "SELECT * FROM PNLFEWEMPDFEMAP map " &
                     "INNER JOIN PNLFEWDFEPROG dfe on map.DFE_PROG_ID = dfe.CODE_ID WHERE EMP_ID ='" & SqlEscape(empId) & "' AND map.variation_id = '" & SqlEscape(mstrVariationId) & "' AND dfe.variation_id = '" & SqlEscape(mstrVariationId) & "'"
            If HRDataFunctions.gfncEnquiryRecordSet(strSQL, rsEmpDfeDetails) Then
                If rsEmpDfeDetails.RecordCount > 0 Then
                    Do Until rsEmpDfeDetails.EOF
                        dfeValue = New DfeProgrameValue()
                        ' MapId is kept so that the delete button and AddorUpdateDfeProgramMaps
                        ' can address this exact row later.
                        dfeValue.MapId = HRDataFunctions.gfncGetValue(rsEmpDfeDetails.Fields.Item(MAP_ID)).ToString
                        dfeValue.CodeId = HRDataFunctions.gfncGetValue(rsEmpDfeDetails.Fields.Item(DFE_PROG_MAP_ID)).ToString
                        dfeValue.Description = HRDataFunctions.gfncGetValue(rsEmpDfeDetails.Fields.Item("DESCRIPTION")).ToString
                        SelectedDfe.Add(dfeValue)
                        rsEmpDfeDetails.MoveNext()
                    Loop
                End If
            End If
            ' The binding runs even when no rows were found, so lstEmpDfe shows whatever
            ' SelectedDfe already holds, with Description displayed and CodeId as the value.
            lstEmpDfe.DataSource = SelectedDfe
            lstEmpDfe.DisplayMember = "Description"
            lstEmpDfe.ValueMember = "CodeId"
        Catch ex As Exception
        Finally
            gsubCloseRecordSet(rsEmpDfeDetails)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one DfE map row under a fresh id from GetNextMapId and returns that id. The employee
    ''' comes from HRGlobalFunctions.EMP_ID(). If an exception occurs, it is logged and the function
    ''' ends without a Return, so the caller gets Nothing.
    ''' </summary>
    Private Function InsertFEWEmpDfeMapping(ByVal item As DfeProgrameValue) As String
        Dim strSQL As String
        Dim nextMapId As String
        Try
            nextMapId = GetNextMapId("PNLFEWEMPDFEMAP")
            strSQL = "INSERT INTO [dbo].[PNLFEWEMPDFEMAP]([VARIATION_ID],[MAP_ID],[EMP_ID],[DFE_PROG_ID],[U_VERSION],[NOTE_ID],[USE_STATUS_ID])" _
                    & "VALUES('" & SqlEscape(mstrVariationId) & "','" & SqlEscape(nextMapId) & "','" & SqlEscape(HRGlobalFunctions.EMP_ID()) & "', " _
                    & "'" & SqlEscape(item.CodeId) & "','!',NULL,'A')"
            HRDataFunctions.gDataUpdate(strSQL)
            Return nextMapId
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at InsertFEWEmpRoleMapping", ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Writes every item in SelectedDfe back to the database. An item with a MapId greater than
    ''' zero is treated as an existing row and updated, and any other item is inserted.
    ''' </summary>
    Private Sub AddorUpdateDfeProgramMaps()
        If SelectedDfe.Count > 0 Then
            For Each dfe In SelectedDfe
                If dfe.MapId > 0 Then
                    UpdateFEWEmployeeDfeMap(dfe.MapId, mstrEmpId, dfe.CodeId)
                Else
                    InsertFEWEmpDfeMapping(dfe)
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Points one existing DfE map row, identified by map id, employee and variation, at a
    ''' different programme id.
    ''' </summary>
    Private Sub UpdateFEWEmployeeDfeMap(mapId As String, empId As String, dfeId As String)
        Dim StrSQL As String
        Try
            StrSQL = "UPDATE PNLFEWEMPDFEMAP SET DFE_PROG_ID = '" & SqlEscape(dfeId) & "' WHERE MAP_ID = '" & SqlEscape(mapId) & "' AND EMP_ID = '" & SqlEscape(empId) & "' AND variation_id = '" & SqlEscape(mstrVariationId) & "'"

            HRDataFunctions.gDataUpdate(StrSQL)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at UpdateFEWEmployeeRoleSubRoleMap " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one DfE map row for the current employee and variation. Failures are logged and not
    ''' rethrown.
    ''' </summary>
    Private Sub DeleteEmpDfeMap(mapId As String)
        Dim str As String
        Try
            str = "DELETE FROM PNLFEWEMPDFEMAP WHERE EMP_ID = '" & SqlEscape(mstrEmpId) & "' AND MAP_ID = '" & SqlEscape(mapId) & "' AND VARIATION_ID ='" & SqlEscape(mstrVariationId) & "'"
            HRDataFunctions.gDataUpdate(str)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at DeleteEmpDfeMap " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every DfE map row for the current employee within the current variation.
    ''' </summary>
    Private Sub DeleteAllDfeForEmp()
        Dim str As String
        Try
            str = "DELETE FROM PNLFEWEMPDFEMAP WHERE EMP_ID = '" & SqlEscape(mstrEmpId) & "' AND VARIATION_ID ='" & SqlEscape(mstrVariationId) & "'"
            HRDataFunctions.gDataUpdate(str)
        Catch ex As Exception
            HRGlobalFunctions.gsubDebug("Exception at DeleteAllDfeForEmp " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the programme chosen in cmbDfEProgramme to the employee's list and saves it to the
    ''' database immediately. Index 0 is never added. The list is capped at five items, so a sixth
    ''' click does nothing. A programme whose CodeId is already in SelectedDfe is also skipped, so
    ''' it cannot be added twice.
    ''' </summary>
    Private Sub btnAddDfeToList_Click(sender As Object, e As EventArgs) Handles btnAddDfeToList.Click
        Dim dfeValue As DfeProgrameValue
        Dim dfeExists As Boolean = False
        If cmbDfEProgramme.SelectedIndex > 0 Then
            If lstEmpDfe.Items.Count < 5 Then
                dfeValue = New DfeProgrameValue()
                ' DfeByIndex turns the combo position into the programme's code id, in the same
                ' way RoleByIndex does for roles.
                dfeValue.CodeId = DfeByIndex.Item(cmbDfEProgramme.SelectedIndex)
                dfeValue.Description = cmbDfEProgramme.Text
                For Each dfe In SelectedDfe
                    If dfe.CodeId = dfeValue.CodeId Then
                        dfeExists = True
                        Exit For
                    End If
                Next

                If Not dfeExists Then
                    ' The id returned by the insert is stored on the item, so a later delete can
                    ' remove exactly this row.
                    dfeValue.MapId = InsertFEWEmpDfeMapping(dfeValue)
                    SelectedDfe.Add(dfeValue)
                    ' The list is reassigned as DataSource after the add, with the same display
                    ' and value members as in the bind method.
                    lstEmpDfe.DataSource = SelectedDfe
                    lstEmpDfe.DisplayMember = "Description"
                    lstEmpDfe.ValueMember = "CodeId"
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected programme's database row using its MapId, then removes the item from
    ''' SelectedDfe and rebinds the list. Any exception is swallowed silently.
    ''' </summary>
    Private Sub btnDeleteDfe_Click(sender As Object, e As EventArgs) Handles btnDeleteDfe.Click
        Try
            If lstEmpDfe.SelectedItem IsNot Nothing Then
                Dim dfeMapValue As DfeProgrameValue = lstEmpDfe.SelectedItem
                DeleteEmpDfeMap(dfeMapValue.MapId)
                SelectedDfe.Remove(lstEmpDfe.SelectedItem)
                lstEmpDfe.DataSource = SelectedDfe
                lstEmpDfe.DisplayMember = "Description"
                lstEmpDfe.ValueMember = "CodeId"

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "calendar Events"
    ''' <summary>
    ''' Clears the success message once focus moves off the OK button.
    ''' </summary>
    Private Sub cmdOK_Leave(sender As Object, e As EventArgs) Handles cmdOK.Leave
        lblSucessStatus.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Toggles the start-date calendar. Clicking the button once shows it, and clicking it again
    ''' hides it.
    ''' </summary>
    Private Sub btnStartDate_Click(sender As Object, e As EventArgs) Handles btnStartDate.Click
        If MnCalStartDate.Visible = True Then
            MnCalStartDate.Visible = False
            MnCalStartDate.Hide()
        Else
            MnCalStartDate.Visible = True
            MnCalStartDate.Show()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the end-date calendar in the same way as the start-date button.
    ''' </summary>
    Private Sub btnEndDate_Click(sender As Object, e As EventArgs) Handles btnEndDate.Click
        If MnCalEndDate.Visible = True Then
            MnCalEndDate.Visible = False
            MnCalEndDate.Hide()
        Else
            MnCalEndDate.Visible = True
            MnCalEndDate.Show()
        End If
    End Sub

    ''' <summary>
    ''' Closes the calendar after a pick and writes the first selected day as a short date in the
    ''' current culture's format.
    ''' </summary>
    Private Sub MnCalStartDate_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MnCalStartDate.DateSelected
        MnCalStartDate.Visible = False
        MnCalStartDate.Hide()
        txtStartDate.Text = MnCalStartDate.SelectionStart.ToShortDateString()
    End Sub

    ''' <summary>
    ''' Same as the start-date pick, but for the end-date calendar and text box.
    ''' </summary>
    Private Sub MnCalEndDate_DateSelected(sender As Object, e As DateRangeEventArgs) Handles MnCalEndDate.DateSelected
        MnCalEndDate.Visible = False
        MnCalEndDate.Hide()
        txtEndDate.Text = MnCalEndDate.SelectionStart.ToShortDateString()
    End Sub
    ''' <summary>
    ''' Allows only digits, '/' and backspace. Setting Handled to True stops any other key from
    ''' reaching the box.
    ''' </summary>
    Private Sub txtEndDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEndDate.KeyPress
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "/" And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the same key filter as the end-date box.
    ''' </summary>
    Private Sub txtStartDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStartDate.KeyPress
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "/" And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Allows only digits, '.' and backspace, so decimal week counts can be typed.
    ''' </summary>
    Private Sub txtWeeksAYearContractedToWork_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeeksAYearContractedToWork.KeyPress
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "." And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' One DfE programme entry in lstEmpDfe, where Description is displayed, CodeId is the value,
    ''' and MapId is the id of its PNLFEWEMPDFEMAP row once the row is stored.
    ''' </summary>
    Public Class DfeProgrameValue
        Private _codeId As String
        Private _desc As String
        Private _mapid As String

        Public Sub New()

        End Sub
        Public Property CodeId As String
            Get
                Return _codeId
            End Get
            Set(value As String)
                _codeId = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return _desc
            End Get
            Set(value As String)
                _desc = value
            End Set
        End Property
        Public Property MapId As String
            Get
                Return _mapid
            End Get
            Set(value As String)
                _mapid = value
            End Set
        End Property


    End Class
    ''' <summary>
    ''' Pairs a string ethnic code with an integer code, each held in its own property.
    ''' </summary>
    Public Class EthnFewMap
        Private ethnic_Code As String
        Private few_Ethnic_Code As Integer

        Public Property EthnicCode As String
            Get
                Return Me.ethnic_Code
            End Get
            Set(value As String)
                Me.ethnic_Code = value
            End Set
        End Property
        Public Property FewEthnicCode As Integer
            Get
                Return Me.few_Ethnic_Code
            End Get
            Set(value As Integer)
                Me.few_Ethnic_Code = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' An ethnicity code id and description, both set through the constructor and changeable
    ''' afterwards through the properties.
    ''' </summary>
    Public Class ClEthnicity
        Private ethnic_CodeId As String
        Private ethnic_Desc As String
        Public Sub New(ByVal codeId As String, ByVal desc As String)
            ethnic_CodeId = codeId
            ethnic_Desc = desc
        End Sub

        Public Property EthnicCodeId() As String
            Get
                Return ethnic_CodeId
            End Get
            Set(value As String)
                ethnic_CodeId = value
            End Set
        End Property

        Public Property EthnicDescription() As String
            Get
                Return ethnic_Desc
            End Get
            Set(value As String)
                ethnic_Desc = value
            End Set
        End Property

    End Class

End Class
