Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened by name through FormLauncher, which passes the mode, key and entity.
    ''' </summary>
    Public Sub GetArguments(ByVal strMode As String, ByVal strSeqId As String, Optional ByVal strEntity As String = "")
        mstrMode = strMode
        mstrSeqId = strSeqId
        mstrEntity = strEntity
    End Sub

    ''' <summary>
    ''' Fills the look-up lists, the HR details of the current employee and any workforce record
    ''' already held for that employee.
    ''' </summary>
    Private Sub frmPersonFewMaintenance_Load(sender As Object, e As EventArgs) Handles Me.Load
        mstrVariationId = HRGlobalVariables.VARIATION_ID()
        mstrEmpId = HRGlobalFunctions.EMP_ID()

        BindDfe()
        BindGender()
        BindEthnicity()
        BindRoles()
        BindSubRoles()
        BindSubjectTaught()
        BindHighQualifications()
        BindHighQualificationsMaths()
        BindHighQualificationsEnglish()
        BindHighTeachingQualifications()
        BindQualificationFunding()
        BindTeachingStatus()
        BindIndustryExpDuration()
        BindContracts()
        BindReasonForLeaving()
        BindFewIndustryExpierence()
        BindDisability()
        GetAllFewEthnicityMap()

        ShowHRDetails()
        ShowFEWDetails(mstrEmpId)
    End Sub

    Private Sub ShowHRDetails()
        Dim oRs As ADODB.Recordset = gfncExecute("SELECT * FROM PNLEMPMST WHERE EMP_ID = ? AND VARIATION_ID = ?", "", mstrEmpId, mstrVariationId)
        If oRs Is Nothing OrElse oRs.EOF Then Exit Sub
        txtFirstName.Text = gfncGetValue(oRs.Fields(FORENAME)).ToString().Trim
        txtLastName.Text = gfncGetValue(oRs.Fields(SURNAME)).ToString().Trim
        If gfncGetValue(oRs.Fields(DATE_BIRTH)).ToString() <> "" Then txtDob.Text = Convert.ToDateTime(gfncGetValue(oRs.Fields(DATE_BIRTH))).ToString(dateFormat)
        txtGender.Text = gfncGetValue(oRs.Fields(GENDER)).ToString().Trim
        txtEthinicity.Text = gfncGetValue(oRs.Fields(ETHNICITY)).ToString().Trim
    End Sub

    Private Function GetNextMapId(ByVal strTable As String) As String
        Dim oRs As ADODB.Recordset = gfncExecute("SELECT MAX(MAP_ID) AS MAP_ID FROM " & strTable, "")
        Return (Val(gfncGetValue(oRs.Fields(MAP_ID)).ToString()) + 1).ToString()
    End Function

    ''' <summary>
    ''' Inserts a role map row for the current employee under the next map id and returns the id.
    ''' </summary>
    Private Function InsertFEWEmpRoleMapping(ByVal item As JobRole) As String
        Dim nextMapId As String = GetNextMapId("PNLFEWEMPROLMAP")
        gfncExecute("INSERT INTO PNLFEWEMPROLMAP (VARIATION_ID, MAP_ID, EMP_ID, ROLE_ID, SUBROLE_ID, U_VERSION, USE_STATUS_ID) VALUES (?, ?, ?, ?, ?, '!', 'A')", "",
                   mstrVariationId, nextMapId, mstrEmpId, item.Role, item.SubRole)
        Return nextMapId
    End Function

    Private Sub btnAddRole_Click(sender As Object, e As EventArgs) Handles btnAddRole.Click
        ' Shows the first hidden role slot; with all five shown there is no room for another.
        For Each grp In New GroupBox() {grpRole2, grpRole3, grpRole4, grpRole5}
            If Not grp.Visible Then
                grp.Visible = True
                Exit For
            End If
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If MessageBox.Show("Are you sure you want to delete this FEW employee record?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        gfncExecute("DELETE FROM PNLEMPFEW WHERE EMP_ID = ? AND VARIATION_ID = ?", "", mstrEmpId, mstrVariationId)
        DeleteAllRolesForEmp()
        DeleteAllDfeForEmp()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the role and programme maps, then the workforce record itself (replacing the one held).
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            UpdateRoleMaps()
            AddorUpdateDfeProgramMaps()
            Dim details As Dictionary(Of String, String) = GetFEWEmployeeDetails()
            If fewRecordExist Then gfncExecute("DELETE FROM PNLEMPFEW WHERE EMP_ID = ? AND VARIATION_ID = ?", "", mstrEmpId, mstrVariationId)
            InsertFEWEmployeeDetails(details)
            fewRecordExist = True
            lblSucessStatus.Text = "Details saved successfully"
        Catch ex As Exception
            lblSucessStatus.Text = String.Empty
            MsgBox("An error occurred: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The money, hours and FTE boxes take digits, '.' and backspace.
    ''' </summary>
    Private Sub txtNumeric_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnualSal.KeyPress, txtFte.KeyPress, txtHourlyRate.KeyPress, txtWeeklyConHours.KeyPress
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> "." And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The campus identifier takes letters, digits and backspace.
    ''' </summary>
    Private Sub txtCampusId_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCampusId.KeyPress
        If Not Char.IsLetterOrDigit(e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Public Class JobRole
        Public Property Role As String
        Public Property SubRole As String
    End Class

End Class
