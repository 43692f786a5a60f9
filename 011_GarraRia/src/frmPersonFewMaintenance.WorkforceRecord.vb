Imports log4net
Imports log4net.Core
Imports System.Math

Imports Infragistics.Win.UltraWinEditors
Imports System.Net.Sockets
Imports System.Windows.Forms

Partial Public Class frmPersonFewMaintenance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads one employee's saved record for the current variation into the text boxes, check boxes
    ''' and combos, then fills the role and map grids through two further calls. Each combo is
    ''' selected by searching its index map for the stored code and using the matching key as
    ''' SelectedIndex, which is the reverse of what GetValueByIndex does on save. The Bind methods
    ''' must have filled the maps and combos first, or no key is found and the combos stay
    ''' unselected.
    ''' </summary>
    Private Sub ShowFEWDetails(Optional ByVal empId As String = "")
        Dim oRs As ADODB.Recordset
        Dim strsql As String
        Dim strgenid As String
        Dim strethn As String

        Try

            gsubDebug("************* Loading details from PNLEMPFEW table ****************")

            ' The SQL text is built even when empId is empty, but it is only run after the check
            ' below. Doubling single quotes keeps both ids inside their string literals.
            strsql = "SELECT * FROM PNLEMPFEW WHERE EMP_ID = '" & Replace(empId, "'", "''") & "' AND VARIATION_ID = '" & Replace(mstrVariationId, "'", "''") & "'"
            ' An empty empId skips the lookup. fewRecordExist and every control are then left as
            ' they were.
            If Not empId.Equals("") Then
                If gfncEnquiryRecordSet(strsql, oRs) Then
                    ' A True result from the enquiry is taken to mean at least one row exists.
                    ' Only the first row is read.
                    oRs.MoveFirst()

                    '  'When FEW record exists in PNLEMPFEW
                    txtAnnualSal.Text = gfncGetValue(oRs.Fields(SALARY)).ToString()
                    txtCampusId.Text = gfncGetValue(oRs.Fields(CAMPUS_ID)).ToString()
                    txtFte.Text = gfncGetValue(oRs.Fields(FTE)).ToString()
                    txtHourlyRate.Text = gfncGetValue(oRs.Fields(RATE)).ToString()
                    txtWeeklyConHours.Text = gfncGetValue(oRs.Fields(WEEK_CON_HOURS)).ToString()
                    txtWeeksAYearContractedToWork.Text = gfncGetValue(oRs.Fields(WEEKS_YEAR_CON_WORK)).ToString()

                    ' The empty check comes before conversion because Convert.ToDateTime throws on
                    ' an empty string. A stored date is shown in dateFormat, the same format
                    ' GetFEWEmployeeDetails writes back.
                    If gfncGetValue(oRs.Fields(EMP_END_DATE)).ToString().Equals("") = False Then
                        txtEndDate.Text = Convert.ToDateTime(gfncGetValue(oRs.Fields(EMP_END_DATE))).ToString(dateFormat).Trim
                    Else
                        txtEndDate.Text = String.Empty
                    End If

                    If gfncGetValue(oRs.Fields(EMP_START_DATE)).ToString().Equals("") = False Then
                        txtStartDate.Text = Convert.ToDateTime(gfncGetValue(oRs.Fields(EMP_START_DATE))).ToString(dateFormat).Trim
                    Else
                        txtStartDate.Text = String.Empty
                    End If

                    ' Only the exact text "1" checks a box. Stored "2", "0" or an empty value all
                    ' load as unchecked, matching the "1"/"2" and "1"/"0" pairs written on save.
                    chkMostSeniorLeader.Checked = gfncGetValue(oRs.Fields(MOST_SENIOR_LEADER)).ToString() = "1"
                    chkPayrise.Checked = gfncGetValue(oRs.Fields(PAY_RISE)).ToString() = "1"
                    chkExcludeSubmission.Checked = gfncGetValue(oRs.Fields(EXCLUDE_SUBMISSION)).ToString() = "1"

                    ' With no UPDATED_ON value, lblUpdatedOn keeps whatever text it already had.
                    If gfncGetDateTimeValue(oRs.Fields(UPDATED_ON)) <> "" Then
                        lblUpdatedOn.Text = "Last Updated : " & DateTime.Parse(gfncGetDateTimeValue(oRs.Fields(UPDATED_ON))).ToString.Trim
                    End If

                    ' Records whether a saved row was found for this employee. It is set only when
                    ' an empId was given.
                    fewRecordExist = True
                Else
                    fewRecordExist = False
                End If
            End If

            ' This block runs whenever oRs was assigned, including when the enquiry returned
            ' False. Every lookup below reads fields from the current row of oRs.
            If Not empId.Equals("") And Not IsNothing(oRs) Then
                ' Example: the stored MAIN_ROLE equals the code under key 2, so
                ' cmbMainRole.SelectedIndex becomes 2, the second DESCRIPTION row after the blank.
                ' An empty stored code matches key -1 first, which clears the selection, and Exit
                ' For stops the search there.
                For Each kvp In SubRoleByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(MAIN_ROLE)).ToString()) Then
                        cmbMainRole.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                ' There is no Exit For here, so every matching key is assigned in turn and the
                ' last match in enumeration order wins. For an empty code, key -1 and then key 0
                ' both match.
                For Each kvp In HighQualEnglishByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(HIGHEST_QUAL_ENG)).ToString()) Then
                        cmbHighQualEnglish.SelectedIndex = kvp.Key
                    End If
                Next

                For Each kvp In HighQualMathsByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(HIGHEST_QUAL_MATHS)).ToString()) Then
                        cmbHighQualMaths.SelectedIndex = kvp.Key
                    End If
                Next

                For Each kvp In HighQualByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(HIGHEST_QUAL_TAUGHT)).ToString()) Then
                        cmbHighQualTaught.SelectedIndex = kvp.Key
                    End If
                Next

                For Each kvp In SubTaughtByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(MAIN_SUBJECT_TAUGHT)).ToString()) Then
                        cmbMainSubTaught.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In TeachStatusByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(PROF_TEACHING_STATUS)).ToString()) Then
                        cmbProfTeachStatus.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In QualFundByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(TEACHER_QUAL_FUND)).ToString()) Then
                        cmbTeachQualFund.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In ExpDurationByIndex
                    If kvp.Value = gfncGetValue(oRs.Fields(INDUSTRY_EXP_DURATION)).ToString() Then
                        cmbExpDuration.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In CurrPositionByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(CURR_POS_DUR)).ToString()) Then
                        cmbPositionDuration.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In FewExpByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(CURR_INDUSTRY_EXP)).ToString()) Then
                        cmbCurrentExp.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In FEDurationByIndex
                    If kvp.Value = gfncGetValue(oRs.Fields(FUR_EDU_DUR)).ToString() Then
                        cmbFEDuration.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                ' One loop serves both combos because they share HighTeachQualByIndex. Each test
                ' is independent, so the two fields can pick different keys in the same pass.
                For Each kvp In HighTeachQualByIndex
                    If kvp.Value = gfncGetValue(oRs.Fields(HIGHEST_TEACHING_QUAL)).ToString() Then
                        cmbHighTeachQual.SelectedIndex = kvp.Key
                    End If

                    If kvp.Value = gfncGetValue(oRs.Fields(TEACHER_QUAL_STUDIED)).ToString() Then
                        cmbTeachQualStudied.SelectedIndex = kvp.Key
                    End If
                Next

                For Each kvp In ContractTypeByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(CON_TYPE)).ToString()) Then
                        cmbContractType.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In NumContractsByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(NUMBER_CONTRACTS)).ToString()) Then
                        cmbNumContracts.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In ReasonLeaveByIndex
                    If (kvp.Value = gfncGetValue(oRs.Fields(REASON_LEAVE)).ToString()) Then
                        cmbReasonLeave.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                For Each kvp In DisabilityByIndex
                    If kvp.Value = gfncGetValue(oRs.Fields(DISABILITY)).ToString() Then
                        cmbDisability.SelectedIndex = kvp.Key
                        Exit For
                    End If
                Next

                '   'Select GenderId
                strgenid = gfncGetValue(oRs.Fields(GEN_ID)).ToString()
                ' An empty gender code leaves cmbGender as it was instead of being searched for.
                If Not strgenid.Equals("") Then
                    For Each kvp In GenderByIndex
                        If (kvp.Value = strgenid) Then
                            cmbGender.SelectedIndex = kvp.Key
                            Exit For
                        End If
                    Next
                End If


                strethn = gfncGetValue(oRs.Fields(ETHN_ID)).ToString()

                If Not strethn.Equals("") Then
                    ' cmbEthnicity is bound through DataSource. SelectedIndex picks the list item
                    ' at that position, and the keys line up with the positions in
                    ' EthnicClassList.
                    For Each kvp In EthnicityByIndex
                        If kvp.Value = strethn Then
                            cmbEthnicity.SelectedIndex = kvp.Key
                            Exit For
                        End If
                    Next
                End If
            End If
            ' Both calls run after the main record whether or not empId is empty or a row was
            ' found. An exception above skips them.
            BindFEWEmpRoleDetails(empId)

            BindFEWEmpDfeMapDetails(empId)


        Catch ex As Exception
            ' Failures are only logged. Controls set before the exception keep their new values.
            gsubDebug("Exception at Show FEW Details " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one snapshot of the form keyed by the field-name constants that
    ''' InsertFEWEmployeeDetails reads back. Every key it reads must be added here, or that lookup
    ''' throws. Adding the same key twice would throw at Add.
    ''' </summary>
    Private Function GetFEWEmployeeDetails() As Dictionary(Of String, String)
        Dim details As Dictionary(Of String, String)
        Try
            details = New Dictionary(Of String, String)
            With details
                .Add(CAMPUS_ID, txtCampusId.Text)
                .Add(FTE, txtFte.Text)
                .Add(DISABILITY, GetValueByIndex(DisabilityByIndex, cmbDisability))
                .Add(MAIN_ROLE, GetValueByIndex(SubRoleByIndex, cmbMainRole))
                ' Checked and unchecked are stored as "1" and "2" here and for PAY_RISE, but as
                ' "1" and "0" for EXCLUDE_SUBMISSION.
                .Add(MOST_SENIOR_LEADER, If(chkMostSeniorLeader.Checked, "1", "2"))
                .Add(MAIN_SUBJECT_TAUGHT, GetValueByIndex(SubTaughtByIndex, cmbMainSubTaught))
                .Add(HIGHEST_QUAL_TAUGHT, GetValueByIndex(HighQualByIndex, cmbHighQualTaught))

                .Add(HIGHEST_QUAL_ENG, GetValueByIndex(HighQualEnglishByIndex, cmbHighQualEnglish))
                .Add(HIGHEST_QUAL_MATHS, GetValueByIndex(HighQualMathsByIndex, cmbHighQualMaths))
                .Add(HIGHEST_TEACHING_QUAL, GetValueByIndex(HighTeachQualByIndex, cmbHighTeachQual))
                ' TEACHER_QUAL_STUDIED uses the same map as the highest teaching qualification,
                ' because both combos are filled with identical items in the same order.
                .Add(TEACHER_QUAL_STUDIED, GetValueByIndex(HighTeachQualByIndex, cmbTeachQualStudied))

                .Add(TEACHER_QUAL_FUND, GetValueByIndex(QualFundByIndex, cmbTeachQualFund))
                .Add(PROF_TEACHING_STATUS, GetValueByIndex(TeachStatusByIndex, cmbProfTeachStatus))
                .Add(INDUSTRY_EXP_DURATION, GetValueByIndex(ExpDurationByIndex, cmbExpDuration))
                .Add(CURR_INDUSTRY_EXP, GetValueByIndex(FewExpByIndex, cmbCurrentExp))
                .Add(NUMBER_CONTRACTS, GetValueByIndex(NumContractsByIndex, cmbNumContracts))

                .Add(SALARY, txtAnnualSal.Text)
                .Add(RATE, txtHourlyRate.Text)
                .Add(WEEK_CON_HOURS, txtWeeklyConHours.Text)

                .Add(CON_TYPE, GetValueByIndex(ContractTypeByIndex, cmbContractType))
                ' Text that is not empty must parse as a date. Otherwise DateTime.Parse throws,
                ' and the Catch below logs the error and rethrows it to the caller.
                .Add(EMP_START_DATE, If(Not txtStartDate.Text.Equals(""), DateTime.Parse(txtStartDate.Text).ToString(dateFormat), String.Empty))
                .Add(CURR_POS_DUR, GetValueByIndex(CurrPositionByIndex, cmbPositionDuration))
                .Add(FUR_EDU_DUR, GetValueByIndex(FEDurationByIndex, cmbFEDuration))
                .Add(EMP_END_DATE, If(Not txtEndDate.Text.Equals(""), DateTime.Parse(txtEndDate.Text).ToString(dateFormat), String.Empty))
                .Add(REASON_LEAVE, GetValueByIndex(ReasonLeaveByIndex, cmbReasonLeave))
                .Add(WEEKS_YEAR_CON_WORK, txtWeeksAYearContractedToWork.Text)
                .Add(PAY_RISE, If(chkPayrise.Checked, "1", "2"))
                .Add(GEN_ID, GetValueByIndex(GenderByIndex, cmbGender))
                .Add(ETHN_ID, GetValueByIndex(EthnicityByIndex, cmbEthnicity))
                ' The timestamp comes from the local clock in a fixed format with milliseconds,
                ' independent of dateFormat. Each call produces a new value.
                .Add(UPDATED_ON, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff"))
                .Add(EXCLUDE_SUBMISSION, If(chkExcludeSubmission.Checked, "1", "0"))

            End With
        Catch ex As Exception
            ' The error is logged here and still passed on, so a failed read stops the caller
            ' before anything is saved.
            gsubDebug("Exception at GetFEWEmployeeDetails " & ex.Message)
            Throw ex
        End Try

        Return details
    End Function

    Private Function GetValueByIndex(dict As Dictionary(Of Integer, String), cmb As ComboBox) As String
        ' Index 0 is the blank item and -1 means no selection, so both return "" without touching
        ' the map. This is why maps with no key 0 still work. Example: cmbGender.SelectedIndex 2
        ' returns GenderByIndex(2), the code of the second gender row in DESCRIPTION order.
        Return If(cmb.SelectedIndex > 0, dict(cmb.SelectedIndex), "")
    End Function


    ''' <summary>
    ''' Writes a new PNLEMPFEW row from the dictionary built by GetFEWEmployeeDetails, for the
    ''' current variation and the employee returned by HRGlobalFunctions.EMP_ID().
    ''' </summary>
    Private Sub InsertFEWEmployeeDetails(ByVal FEWEmployeeDetails As Dictionary(Of String, String))
        Dim decSalary As Decimal

        Try

            ' The column list and the chain of values must stay in the same order. The
            ' MOST_SENIOR_LEADER value fills the [MOST_SENIOR_ROLE] column, and U_VERSION is given
            ' the literal '!'. Salary is stored with two decimals only if it parses as a number,
            ' so "1234.5" becomes "1234.50" and text like "abc" becomes "". Adding a column means
            ' changing this list, this chain and GetFEWEmployeeDetails together.
            gDataUpdate("INSERT INTO [dbo].[PNLEMPFEW]([VARIATION_ID],[EMP_ID], [U_VERSION],[CAMPUS_ID],[DISABILITY],[MAIN_ROLE],[MOST_SENIOR_ROLE],[FTE],[MAIN_SUBJECT_TAUGHT],[HIGHEST_QUAL_TAUGHT],[HIGHEST_QUAL_ENG],[HIGHEST_QUAL_MATHS],[HIGHEST_TEACHING_QUAL],[TEACHER_QUAL_STUDIED],[TEACHER_QUAL_FUND], [PROF_TEACHING_STATUS],[INDUSTRY_EXP_DURATION],[CURR_INDUSTRY_EXP],[NUMBER_CONTRACTS],[SALARY],[RATE],[WEEK_CON_HOURS],[CON_TYPE],[EMP_START_DATE],[CURR_POS_DUR],[FUR_EDU_DUR],[EMP_END_DATE],[REASON_LEAVE],[PAY_RISE],[GEN_ID],[ETHN_ID],[UPDATED_ON],[WEEKS_YEAR_CON_WORK],[EXCLUDE_SUBMISSION]) VALUES ('" & Replace(mstrVariationId, "'", "''") & "','" & Replace(HRGlobalFunctions.EMP_ID(), "'", "''") & "', '!'," & _
                    NullWhereEmpty(FEWEmployeeDetails(CAMPUS_ID), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(DISABILITY), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(MAIN_ROLE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(MOST_SENIOR_LEADER), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(FTE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(MAIN_SUBJECT_TAUGHT), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(HIGHEST_QUAL_TAUGHT), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(HIGHEST_QUAL_ENG), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(HIGHEST_QUAL_MATHS), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(HIGHEST_TEACHING_QUAL), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(TEACHER_QUAL_STUDIED), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(TEACHER_QUAL_FUND), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(PROF_TEACHING_STATUS), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(INDUSTRY_EXP_DURATION), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(CURR_INDUSTRY_EXP), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(NUMBER_CONTRACTS), True) & "," & _
                    NullWhereEmpty(If(Decimal.TryParse(FEWEmployeeDetails(SALARY), decSalary), Format(CDec(FEWEmployeeDetails(SALARY)), "0.00"), ""), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(RATE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(WEEK_CON_HOURS), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(CON_TYPE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(EMP_START_DATE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(CURR_POS_DUR), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(FUR_EDU_DUR), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(EMP_END_DATE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(REASON_LEAVE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(PAY_RISE), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(GEN_ID), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(ETHN_ID), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(UPDATED_ON), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(WEEKS_YEAR_CON_WORK), True) & "," & _
                    NullWhereEmpty(FEWEmployeeDetails(EXCLUDE_SUBMISSION), True) & ")", "")

        Catch ex As Exception
            ' Insert failures are logged and then rethrown, so the caller can tell that no row was
            ' written.
            gsubDebug("Exception at InsertFEWEmployeeDetails " & ex.Message)
            Throw ex
        End Try

    End Sub

End Class
