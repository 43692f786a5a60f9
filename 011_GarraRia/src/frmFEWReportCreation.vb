' Builds a staff workforce XML return for a chosen collection year and writes it to a file. On OK,
' the form turns the selected year into an academic-year window and queries the employee rows that
' fall inside it. ConvertToFewMessage then turns each row into a StaffData entry, adding names and
' birth date from the master table plus job roles and programme links from separate lookups.
' Header values come from the form's text boxes, and the selected year also sets the XML namespace
' and the four-digit year code in the file name. Validation failures throw inside the conversion,
' and cmdOK's catch reports them before any file is opened.
Imports System.Xml.Serialization
Imports System.IO
Imports ADODB
Imports System.Reflection

Public Class frmFEWReportCreation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Window bounds set by CalculateStartEndDates and read only by the SQL built in cmdOK_Click;
    ''' calStartDate holds the later bound and calEndDate the earlier one.
    ''' </summary>
    Dim calStartDate, calEndDate As Date
    ''' <summary>
    ''' Column names used to index recordset Fields; each must match the column names returned by
    ''' the queries in this form.
    ''' </summary>
    Const FORENAME As String = "FORENAME"
    Const SURNAME As String = "SURNAME"
    Const DATE_BIRTH As String = "DATE_BIRTH"
    Const GENDER As String = "GEN_ID"
    Const ETHNICITY As String = "ETHN_ID"
    Const EMP_ID As String = "EMP_ID"
    Const CAMPUS_ID As String = "CAMPUS_ID"
    Const DISABILITY As String = "DISABILITY"
    'Job Role
    Const ROLE As String = "ROLE"
    'End Job Role
    Const MAIN_ROLE As String = "MAIN_ROLE"
    Const MOST_SENIOR_ROLE As String = "MOST_SENIOR_ROLE"
    Const FTE As String = "FTE"
    Const MAIN_SUBJECT_TAUGHT As String = "MAIN_SUBJECT_TAUGHT"
    Const HIGHEST_QUAL_TAUGHT As String = "HIGHEST_QUAL_TAUGHT"
    Const HIGHEST_QUAL_ENG As String = "HIGHEST_QUAL_ENG"
    Const HIGHEST_QUAL_MATHS As String = "HIGHEST_QUAL_MATHS"
    Const HIGHEST_TEACHING_QUAL As String = "HIGHEST_TEACHING_QUAL"
    Const TEACHER_QUAL_STUDIED As String = "TEACHER_QUAL_STUDIED"
    Const TEACHER_QUAL_FUND As String = "TEACHER_QUAL_FUND"
    Const PROF_TEACHING_STATUS As String = "PROF_TEACHING_STATUS"
    Const INDUSTRY_EXP_DURATION As String = "INDUSTRY_EXP_DURATION"
    Const CURR_INDUSTRY_EXP As String = "CURR_INDUSTRY_EXP"

    Const NUMBER_CONTRACTS As String = "NUMBER_CONTRACTS"
    Const SALARY As String = "SALARY"
    Const RATE As String = "RATE"
    Const WEEK_CON_HOURS As String = "WEEK_CON_HOURS"
    Const WEEKS_YEAR_CON_WORK As String = "WEEKS_YEAR_CON_WORK"
    Const CON_TYPE As String = "CON_TYPE"
    Const EMP_START_DATE As String = "EMP_START_DATE"
    Const CURR_POS_DUR As String = "CURR_POS_DUR"
    Const FUR_EDU_DUR As String = "FUR_EDU_DUR"
    Const EMP_END_DATE As String = "EMP_END_DATE"
    Const REASON_LEAVE As String = "REASON_LEAVE"
    'Role
    Const ROLE_ID As String = "ROLE_ID"
    Const SUBROLE_ID As String = "SUBROLE_ID"
    'End of role
    Const DFE_PROG_ID As String = "DFE_PROG_ID"
    Const PAY_RISE As String = "PAY_RISE"

    ''' <summary>
    ''' Today's date fills the file preparation date that ConvertToFewMessage copies into the
    ''' header, and the release box starts with the assembly version.
    ''' </summary>
    Private Sub frmFEWReportCreation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtFileDate.Text = DateTime.Today.ToString("yyyy-MM-dd")
        Me.CenterToParent()
        BindYearOfCollection()
        cmdOK.Enabled = True
        Me.Text = "FEW Report Creation"
        txtReleaseNo.Text = HRGlobalFunctions.GetAssemblyVersion()
    End Sub

    ''' <summary>
    ''' Fills the year list from three years back to ten years ahead of now; in a current year of
    ''' 2025 that is 2022 through 2035, fourteen entries.
    ''' </summary>
    Private Sub BindYearOfCollection()
        Dim startYear As Integer

        Dim pastDate As DateTime = DateTime.Now
        pastDate = pastDate.AddYears(-3)
        startYear = pastDate.Year

        Dim currentYear As Integer
        Dim futureDate As DateTime = DateTime.Now
        futureDate = futureDate.AddYears(10)
        currentYear = futureDate.Year

        For i As Integer = startYear To currentYear
            cmbYears.Items.Add(i.ToString())
        Next i
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' For a selected year of 2023 this gives calStartDate 2024-07-31 and calEndDate 2023-08-01, so
    ''' the query keeps staff who started by the end of the academic year and had not left before it
    ''' began. With nothing selected both fields keep their earlier values.
    ''' </summary>
    Private Sub CalculateStartEndDates()
        'End-date /Start Date Logic

        If cmbYears.SelectedIndex >= 0 Then
            Dim yearvar = Convert.ToInt32(cmbYears.SelectedItem.ToString())
            Dim yearvarnext = yearvar + 1
            calStartDate = New Date(yearvarnext, 7, 31)
            calEndDate = New Date(yearvar, 8, 1)
        End If


    End Sub

    ''' <summary>
    ''' The button is disabled while the report is built and re-enabled on every exit path,
    ''' including the catch.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        cmdOK.Enabled = False
        lblError.Text = String.Empty
        Dim rsEmp As Recordset
        Try

            ' The year must be selected here, because CalculateStartEndDates, GetYearForFileName
            ' and GetCustomXmlNamespace all read cmbYears.SelectedItem.
            If Not txtFileName.Text.Equals("") And (cmbYears.SelectedIndex >= 0) And Not txtFileLocation.Text.Equals("") Then
                lblError.Text = String.Empty
                ' Must run before the SQL is built, since the query text embeds both window dates.
                CalculateStartEndDates()
                ' Rows flagged EXCLUDE_SUBMISSION are skipped, and the variation id has its single
                ' quotes doubled so it stays inside the SQL string literal.
                Dim strSql As String = "SELECT * FROM PNLEMPFEW" +
                " WHERE (EXCLUDE_SUBMISSION = 0 OR EXCLUDE_SUBMISSION IS NULL ) AND " +
                " CONVERT(date, EMP_START_DATE, 102) <= '" + calStartDate.ToString("yyyy-MM-dd") + "'" +
                "and ( EMP_END_DATE is null OR CONVERT(date, EMP_END_DATE, 102) >='" + calEndDate.ToString("yyyy-MM-dd") + "') AND variation_id = '" & Replace(HRGlobalVariables.VARIATION_ID(), "'", "''") & "'"

                ' A false result from the enquiry is reported as no records found for the year.
                If (gfncEnquiryRecordSet(strSql, rsEmp, "")) Then
                    Dim fewReport As FEWMessage = ConvertToFewMessage(rsEmp)

                    Dim ns As XmlSerializerNamespaces = New XmlSerializerNamespaces()
                    ns.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance")
                    ns.Add("xsd", "http://www.w3.org/2001/XMLSchema")
                    ' Mapping the empty prefix to the year namespace makes it the default
                    ' namespace, so elements are written without a prefix.
                    ns.Add(String.Empty, GetCustomXmlNamespace())

                    'Namespace annotion 
                    Dim serializer As XmlSerializer = New XmlSerializer(fewReport.[GetType](), GetCustomXmlNamespace())
                    ' The folder comes from the browse dialog's last selection rather than the
                    ' location text box, and the name from txtFileName, which the Leave and
                    ' TextChanged handlers rebuild.
                    Dim fileLocation As String = ReportFolderBrowserDialog.SelectedPath + "\" + txtFileName.Text
                    Using writer As StreamWriter = New StreamWriter(fileLocation)
                        serializer.Serialize(writer, fewReport, ns)
                        writer.Close()
                    End Using

                    lblReportStatus.Text = "Report successfully generated at " + ReportFolderBrowserDialog.SelectedPath
                    MsgBox("Report successfully generated at " + ReportFolderBrowserDialog.SelectedPath, MsgBoxStyle.Information, "FEW Report Creation")
                Else
                    'If no records are fetched display error message
                    lblError.Text = "No Records found with in the selected academic year."
                End If
            Else
                cmdOK.Enabled = True
                ' Builds a message with one line for each of the UK PRN, year and location that is
                ' blank.
                lblError.Text = "Please specify "
                If txtUkPrn.Text.Equals("") Then
                    lblError.Text = lblError.Text + vbCrLf + "UK PRN"
                End If
                If cmbYears.SelectedIndex < 0 Then
                    lblError.Text = lblError.Text + vbCrLf + "Year of collection"
                End If
                If txtFileLocation.Text.Equals("") Then
                    lblError.Text = lblError.Text + vbCrLf + "File location"
                End If

            End If
            cmdOK.Enabled = True
        Catch ex As Exception
            cmdOK.Enabled = True
            lblError.Text = "Unable to complete the action because an exception occurred"
            MsgBox("Unable to complete the action because an exception occurred: " & ex.Message, MsgBoxStyle.Information, "FEW Report Creation")
        End Try
    End Sub

    ''' <summary>
    ''' Walks the employee recordset once, building one StaffData per row; each row may run further
    ''' queries for the master record, job roles and programme links. Header fields are rewritten on
    ''' every pass with the same form values.
    ''' </summary>
    Private Function ConvertToFewMessage(rsEmp As Recordset) As FEWMessage
        Dim _feWMessage As FEWMessage = New FEWMessage()

        Dim rsEmpMst As Recordset
        While Not rsEmp.EOF
            Dim staffRecord = New StaffData()
            ' The employee id is trimmed and quote-doubled for the master lookup. If no master row
            ' is found, names, ethnicity, gender and birth date stay unset, but the record is
            ' still added.
            If (gfncEnquiryRecordSet("SELECT * FROM PNLEMPMST WHERE EMP_ID = '" & Replace(gfncGetValue(rsEmp.Fields(EMP_ID), "").ToString().Trim(), "'", "''") & "'", rsEmpMst, "")) Then
                'Ethnicity
                staffRecord.Ethnicity = GetValueOrNothingForXmlStructure(rsEmp.Fields(ETHNICITY))
                staffRecord.FirstName = GetValueOrNothingForXmlStructure(rsEmpMst.Fields(FORENAME))
                staffRecord.LastName = GetValueOrNothingForXmlStructure(rsEmpMst.Fields(SURNAME))
                'Gender
                staffRecord.Gender = GetValueOrNothingForXmlStructure(rsEmp.Fields(GENDER))
                'dob
                Dim dob As String = GetDateTimeValue(rsEmpMst.Fields(DATE_BIRTH))
                ' A missing birth date aborts the whole report, because the exception escapes to
                ' cmdOK's catch.
                If dob = "" Then
                    Throw New Exception(String.Format("Missing Date Of Birth for {0} {1}. Date of Birth is required.", staffRecord.FirstName, staffRecord.LastName))
                End If
                staffRecord.DateOfBirth = dob
            End If

            _feWMessage.Header.CollectionDetails.Collection = txtCollection.Text
            _feWMessage.Header.CollectionDetails.FilePreparationDate = txtFileDate.Text
            _feWMessage.Header.CollectionDetails.Year = GetYearForFileName()

            _feWMessage.Header.Source.ProtectiveMarking = txtProtectiveMarketing.Text
            _feWMessage.Header.Source.SerialNo = txtSerialNo.Text
            _feWMessage.Header.Source.Release = txtReleaseNo.Text
            _feWMessage.Header.Source.SoftwarePackage = txtSoftwarePackage.Text
            _feWMessage.Header.Source.SoftwareSupplier = txtSoftwareSupplier.Text
            _feWMessage.Header.Source.UKPRN = txtUkPrn.Text
            _feWMessage.Header.Source.DateTime = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss").Trim()

            Dim fteValue As String = GetValueOrNothingForXmlStructure(rsEmp.Fields(FTE))
            If (fteValue IsNot Nothing) Then
                ' A numeric zero such as "0.00" is dropped so no FTE element is written; "0.5" is
                ' kept as trimmed text.
                If (IsNumeric(fteValue) AndAlso CDec(fteValue) = 0) Then
                    fteValue = Nothing
                End If
            End If

            staffRecord.FTE = fteValue

            staffRecord.CampusID = GetValueOrNothingForXmlStructure(rsEmp.Fields(CAMPUS_ID))
            staffRecord.CurrentPositionDuration = GetValueOrNothingForXmlStructure(rsEmp.Fields(CURR_POS_DUR))

            'Job Role 
            staffRecord.JobRole = GetJobRolesForEmployee(gfncGetValue(rsEmp.Fields(EMP_ID), "").ToString())
            'End Job role
            staffRecord.MainRole = GetValueOrNothingForXmlStructure(rsEmp.Fields(MAIN_ROLE))
            staffRecord.MostSeniorLeader = GetValueOrNothingForXmlStructure(rsEmp.Fields(MOST_SENIOR_ROLE))


            staffRecord.Disability = GetValueOrNothingForXmlStructure(rsEmp.Fields(DISABILITY))

            ' An end date is reformatted to yyyy-MM-dd, and a value that cannot be parsed as a
            ' date throws and stops the report.
            Dim endDate As String = gfncGetValue(rsEmp.Fields(EMP_END_DATE), "").ToString()
            If (Not endDate.Equals("")) Then
                staffRecord.EmploymentEndDate = Convert.ToDateTime(endDate).ToString("yyyy-MM-dd").Trim()
            Else
                staffRecord.EmploymentEndDate = Nothing
            End If
            ' GetDateTimeValue returns an empty string rather than Nothing when the value is
            ' blank, so the check below compares against "".
            Dim empStartDate As String = GetDateTimeValue(rsEmp.Fields(EMP_START_DATE))
            If empStartDate = "" Then
                Throw New Exception(String.Format("Missing Employment Start Date for {0} {1}. Employment Start Date is required.", staffRecord.FirstName, staffRecord.LastName))
            End If
            staffRecord.EmploymentStartDate = empStartDate

            staffRecord.NumberContracts = GetValueOrNothingForXmlStructure(rsEmp.Fields(NUMBER_CONTRACTS))
            staffRecord.ReasonForLeaving = GetValueOrNothingForXmlStructure(rsEmp.Fields(REASON_LEAVE))
            staffRecord.FurtherEducationDuration = GetValueOrNothingForXmlStructure(rsEmp.Fields(FUR_EDU_DUR))
            staffRecord.MainContract.AnnualSalary = GetValueOrNothingForXmlStructure(rsEmp.Fields(SALARY))
            staffRecord.MainContract.ContractType = GetValueOrNothingForXmlStructure(rsEmp.Fields(CON_TYPE))
            staffRecord.MainContract.HourlyRate = GetValueOrNothingForXmlStructure(rsEmp.Fields(RATE))
            staffRecord.MainContract.PayRise = GetValueOrNothingForXmlStructure(rsEmp.Fields(PAY_RISE))
            staffRecord.MainContract.WeekContractedHours = GetValueOrNothingForXmlStructure(rsEmp.Fields(WEEK_CON_HOURS))
            Dim weeksYear As String = GetValueOrNothingForXmlStructure(rsEmp.Fields(WEEKS_YEAR_CON_WORK))
            Dim contractType As String = GetValueOrNothingForXmlStructure(rsEmp.Fields(CON_TYPE))


            'weeks a year contracted validation
            If (contractType = "1" OrElse contractType = "2") Then
                'Validate weeks a year to work for permanent and fixed term contract staff
                If Not weeksYear = "" Then
                    Dim num As Integer = 0
                    If Int32.TryParse(weeksYear, num) Then
                        If CDbl(weeksYear) <= 0 OrElse CDbl(weeksYear) > 52 Then
                            Throw New Exception("Weeks A Year Contracted To Work must be greater than 0 and less than 52 for all permanent and fixed term staff")
                        End If
                    Else

                        Throw New Exception("Weeks A Year Contracted To Work must be a valid number for all permanent and fixed term staff")
                    End If
                Else

                    Throw New Exception("Weeks A Year Contracted To Work should be provided for all permanent and fixed term staff")
                End If
                staffRecord.MainContract.WeeksAYearContractedToWork = GetValueOrNothingForXmlStructure(rsEmp.Fields(WEEKS_YEAR_CON_WORK))

            End If

            'End validation
            If IsTeacherDataAvailable(rsEmp) Then
                staffRecord.TeacherData.CurrentIndustryExperience = GetValueOrNothingForXmlStructure(rsEmp.Fields(CURR_INDUSTRY_EXP))
                staffRecord.TeacherData.HighestQualificationEnglish = GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_ENG))
                staffRecord.TeacherData.HighestQualificationMaths = GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_MATHS))
                staffRecord.TeacherData.HighestQualificationTaught = GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_TAUGHT))
                staffRecord.TeacherData.HighestTeachingQualification = GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_TEACHING_QUAL))
                staffRecord.TeacherData.IndustryExperienceDuration = GetValueOrNothingForXmlStructure(rsEmp.Fields(INDUSTRY_EXP_DURATION))
                staffRecord.TeacherData.MainSubjectTaught = GetValueOrNothingForXmlStructure(rsEmp.Fields(MAIN_SUBJECT_TAUGHT))
                staffRecord.TeacherData.ProfessionalTeachingStatus = GetValueOrNothingForXmlStructure(rsEmp.Fields(PROF_TEACHING_STATUS))
                staffRecord.TeacherData.TeacherQualificationFunding = GetValueOrNothingForXmlStructure(rsEmp.Fields(TEACHER_QUAL_FUND))
                staffRecord.TeacherData.TeacherQualificationStudied = GetValueOrNothingForXmlStructure(rsEmp.Fields(TEACHER_QUAL_STUDIED))


                ' This runs the programme lookup a second time for the same employee, since
                ' IsTeacherDataAvailable already queried it.
                staffRecord.TeacherData.ParticipatedInDfEProgrammes = GetParticipatedDfeProg(gfncGetValue(rsEmp.Fields(EMP_ID), "").ToString())

            Else
                staffRecord.TeacherData = Nothing
            End If
            _feWMessage.StaffData.Add(staffRecord)

            ' Without this advance the While loop would never reach EOF.
            rsEmp.MoveNext()


        End While

        Return _feWMessage
    End Function

    ''' <summary>
    ''' Uses Or rather than OrElse, so every field is read and the programme query runs even when an
    ''' earlier field is already present.
    ''' </summary>
    Private Function IsTeacherDataAvailable(rsEmp As Recordset) As Boolean
        If (GetValueOrNothingForXmlStructure(rsEmp.Fields(CURR_INDUSTRY_EXP)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_ENG)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_MATHS)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_QUAL_TAUGHT)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(HIGHEST_TEACHING_QUAL)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(INDUSTRY_EXP_DURATION)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(MAIN_SUBJECT_TAUGHT)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(PROF_TEACHING_STATUS)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(TEACHER_QUAL_FUND)) IsNot Nothing) Or (GetValueOrNothingForXmlStructure(rsEmp.Fields(TEACHER_QUAL_STUDIED)) IsNot Nothing) Or (GetParticipatedDfeProg(gfncGetValue(rsEmp.Fields(EMP_ID), "").ToString()) IsNot Nothing) Then

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty list when the employee has no role rows, so the
    ''' serializer leaves the job role element out. It also clears the error label.
    ''' </summary>
    Private Function GetJobRolesForEmployee(empId As String) As List(Of JobRole)
        Dim rsJobRole As ADODB.Recordset
        Dim jobRoles As List(Of JobRole) = New List(Of JobRole)()
        lblError.Text = String.Empty

        Dim strSql As String = "select * from PNLFEWEMPROLMAP WHERE EMP_ID = '" & Replace(empId, "'", "''") & "'"

        ' MoveFirst assumes the enquiry returns an open recordset with rows whenever it reports
        ' success.
        If (gfncEnquiryRecordSet(strSql, rsJobRole, "")) Then
            rsJobRole.MoveFirst()
            While Not rsJobRole.EOF
                Dim _jobRole As JobRole = New JobRole()
                _jobRole.Role = GetValueOrNothingForXmlStructure(rsJobRole.Fields(ROLE_ID))
                _jobRole.SubRole = GetValueOrNothingForXmlStructure(rsJobRole.Fields(SUBROLE_ID))
                jobRoles.Add(_jobRole)
                rsJobRole.MoveNext()
            End While
        End If
        If (jobRoles.Count > 0) Then
            Return jobRoles
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Follows the same pattern as GetJobRolesForEmployee: one entry per mapping row, and Nothing
    ''' when there are none.
    ''' </summary>
    Private Function GetParticipatedDfeProg(empId As String) As List(Of ParticipatedInDfEProgramme)
        Dim rsDfeProg As Recordset
        Dim dfeProgs As List(Of ParticipatedInDfEProgramme) = New List(Of ParticipatedInDfEProgramme)()
        lblError.Text = String.Empty
        Dim strSql As String = "SELECT * FROM PNLFEWEMPDFEMAP  WHERE EMP_ID = '" & Replace(empId, "'", "''") & "'"

        If (gfncEnquiryRecordSet(strSql, rsDfeProg, "")) Then
            rsDfeProg.MoveFirst()
            While Not rsDfeProg.EOF
                Dim _dfeProg As ParticipatedInDfEProgramme = New ParticipatedInDfEProgramme
                _dfeProg.DfEProgramme = GetValueOrNothingForXmlStructure(rsDfeProg.Fields(DFE_PROG_ID))
                dfeProgs.Add(_dfeProg)
                rsDfeProg.MoveNext()
            End While
        End If
        If (dfeProgs.Count > 0) Then
            Return dfeProgs
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A blank field value becomes Nothing so the serializer omits the element; any other value is
    ''' returned trimmed. A value of only spaces is not blank before trimming, so it comes back as
    ''' an empty string.
    ''' </summary>
    Private Function GetValueOrNothingForXmlStructure(fldEntity As Field) As Object
        Dim strEntityValue As Object
        strEntityValue = gfncGetValue(fldEntity, "")
        If strEntityValue.ToString.Equals("") Then
            Return Nothing
        End If

        Return strEntityValue.ToString.Trim
    End Function



    ''' <summary>
    ''' Only an OK result updates the location box; a cancel leaves the previous text unchanged.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim result As DialogResult = ReportFolderBrowserDialog.ShowDialog()
        If (result = DialogResult.OK) Then
            txtFileLocation.Text = ReportFolderBrowserDialog.SelectedPath
        End If
    End Sub

    Private Sub txtUkPrn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUkPrn.KeyPress
        ' Blocks every typed key except digits and backspace.
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtUkPrn_TextChanged(sender As Object, e As EventArgs) Handles txtUkPrn.TextChanged
        ' Setting Text raises this event again, but the new text then starts with "1", so it runs
        ' only once. Typing "0" into an empty box gives "10", and clearing the box leaves "1".
        If Not txtUkPrn.Text.StartsWith("1") Then
            txtUkPrn.Text = "1" + txtUkPrn.Text
            ' Moves the caret to the end so typing continues after the inserted prefix.
            txtUkPrn.SelectionStart = txtUkPrn.Text.Length

        End If
    End Sub


    Private Sub txtSerialNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSerialNo.KeyPress
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtReleaseNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtReleaseNo.KeyPress
        ' Allows digits, backspace and the dot, so version-style text such as "1.2" can be typed.
        If Not Char.IsNumber(e.KeyChar) And e.KeyChar <> vbBack And Not e.KeyChar = "." Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file name as collection-PRN-yearcode-date-time-serial.xml, leaving out the year
    ''' code when no year is selected. The time stamp is taken when the box is left, not when the
    ''' report is written.
    ''' </summary>
    Private Sub txtUkPrn_Leave(sender As Object, e As EventArgs) Handles txtUkPrn.Leave
        If Not txtFileName.Text.Equals("") Then
            txtFileName.Text = String.Empty
        End If
        If (cmbYears.SelectedItem IsNot Nothing) Then
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + GetYearForFileName() + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        Else
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        End If

    End Sub

    Private Sub cmbYears_Leave(sender As Object, e As EventArgs) Handles cmbYears.Leave
        If Not txtFileName.Text.Equals("") Then
            txtFileName.Text = String.Empty
        End If
        If (cmbYears.SelectedItem IsNot Nothing) Then
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + GetYearForFileName() + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        Else
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        End If
    End Sub

    Private Sub txtSerialNo_TextChanged(sender As Object, e As EventArgs) Handles txtSerialNo.TextChanged
        ' Clearing the serial resets it to "01"; that assignment raises this event again, and the
        ' second pass rebuilds the name with the new value.
        If txtSerialNo.Text.Equals("") Then
            txtSerialNo.Text = "01"
        End If
        If (cmbYears.SelectedItem IsNot Nothing) Then
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + GetYearForFileName() + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        Else
            txtFileName.Text = txtCollection.Text + "-" + txtUkPrn.Text + "-" + System.DateTime.Now.ToString("yyyyMMdd") + "-" + System.DateTime.Now.ToString("HHmmss") + "-" + txtSerialNo.Text + ".xml"
        End If
    End Sub

    Private Sub txtReleaseNo_Leave(sender As Object, e As EventArgs) Handles txtReleaseNo.Leave
        ' A blank release number defaults to "1.0" when focus leaves the box.
        If txtReleaseNo.Text.Equals("") Then
            txtReleaseNo.Text = "1.0"
        End If
    End Sub

    ''' <summary>
    ''' Joins the last two digits of the selected year and of the next year; 2023 gives "2324". It
    ''' throws if no year is selected.
    ''' </summary>
    Private Function GetYearForFileName() As String
        Dim year As String = cmbYears.SelectedItem.ToString()
        Dim nextYear As String = (Convert.ToInt32(cmbYears.SelectedItem.ToString()) + 1).ToString()
        Return year.Substring(year.Length - 2) + nextYear.Substring(nextYear.Length - 2)

    End Function
    ''' <summary>
    ''' For a selected year of 2023 this returns the fixed prefix followed by "2023-24", and the
    ''' value is used both as the serializer's default namespace and as the unprefixed namespace
    ''' mapping.
    ''' </summary>
    Private Function GetCustomXmlNamespace() As String
        Dim year As String = cmbYears.SelectedItem.ToString()
        Dim nextYear As String = (Convert.ToInt32(cmbYears.SelectedItem.ToString()) + 1).ToString()
        Return "ESFA/FEW/" + year + "-" + nextYear.Substring(nextYear.Length - 2)
    End Function

    ''' <summary>
    ''' Reformats a parseable date string as yyyy-MM-dd; parse failures are rethrown unchanged to
    ''' the caller.
    ''' </summary>
    Private Function FormatDateStandard(sdate As String) As String
        Try
            Return Convert.ToDateTime(sdate).ToString("yyyy-MM-dd")
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same as FormatDateStandard but keeps the time as HH:mm:ss in 24-hour form.
    ''' </summary>
    Private Function FormatDateTimeStandard(sdatetime As String) As String
        Try
            Return Convert.ToDateTime(sdatetime).ToString("yyyy-MM-dd HH:mm:ss")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns value if not null or empty, otherwise returns nothing
    ''' </summary>
    Private Function GetValueOrNothing(dataField As Field) As Object
        ' Behaves the same as GetValueOrNothingForXmlStructure: blank becomes Nothing, anything
        ' else is trimmed.
        Dim fieldValue As Object
        fieldValue = gfncGetValue(dataField, "")
        If fieldValue.ToString.Equals("") Then
            Return Nothing
        End If
        Return fieldValue.ToString.Trim
    End Function

    ''' <summary>
    ''' Returns "" for a blank field and otherwise the value as yyyy-MM-dd; a non-date value makes
    ''' Convert.ToDateTime throw, which reaches cmdOK's catch.
    ''' </summary>
    Private Function GetDateTimeValue(dataField As Field) As Object

        Dim fieldValue As Object

        fieldValue = gfncGetValue(dataField, "")
        ' OrElse stops at the first true test, so the string comparison runs only when the value
        ' is neither DBNull nor Nothing.
        If (IsDBNull(fieldValue) OrElse fieldValue Is Nothing OrElse (fieldValue = "")) Then
            Return ""
        Else
            Return Convert.ToDateTime(gfncGetValue(dataField, "")).ToString("yyyy-MM-dd").Trim
        End If
    End Function
End Class
