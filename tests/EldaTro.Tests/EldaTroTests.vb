Imports EldaTroExample
Imports Xunit

''' <summary>
''' The fixture is created once and shared by every test here, so the NAV data file keeps what
''' earlier tests wrote; that is why each test uses its own employee number, account code or skill
''' code, and why lookups use Single.
''' </summary>
Public Class EldaTroTests
    Implements IClassFixture(Of NavFixture)

    Private ReadOnly nav As NavFixture

    Public Sub New(ByVal fixture As NavFixture)
        nav = fixture
    End Sub

    ''' <summary>
    ''' Only EMP_ID varies, so a test can create a fresh employee without clashing with records that
    ''' other tests left behind; DATE_LEFT is empty and STATUS_ID is L.
    ''' </summary>
    Private Shared Function EmployeeXml(ByVal empId As String) As String
        Return "<Arguments><EMP_ID>" & empId & "</EMP_ID><FORENAME>Ann</FORENAME><SURNAME>Jones</SURNAME><INITIALS>AJ</INITIALS>" &
               "<SEX_ID>F</SEX_ID><DATE_BIRTH>1980-05-01</DATE_BIRTH><DATE_START>2020-09-01</DATE_START><DATE_LEFT></DATE_LEFT><STATUS_ID>L</STATUS_ID>" &
               "<EMAIL_ADD>ann.jones@college.example</EMAIL_ADD><HOME_E_MAIL>ann@mail.example</HOME_E_MAIL><HOME_PHONE_HOME>01632 960001</HOME_PHONE_HOME>" &
               "<HOME_POST_CODE>SA1 1AA</HOME_POST_CODE><HOME_ADD_1>1 High St</HOME_ADD_1><HOME_ADD_2>Town</HOME_ADD_2><HOME_ADD_3>Swansea</HOME_ADD_3>" &
               "<JOB_ID>LECT</JOB_ID><DEPT_ID>SCIENCE</DEPT_ID></Arguments>"
    End Function

    <Fact>
    Public Sub CreateEmployeeAsResourceAddsEmployeeCardAndResource()
        Example.CreateEmployee(EmployeeXml("EMP101"), True)

        ' Records reads the data file afresh, so it sees what the call above wrote; Single also
        ' fails if the employee number was written twice.
        Dim resource = nav.Records("ResourceCard").Single(Function(r) r.<No>.Value = "EMP101")
        Assert.Equal("Ann Jones", resource.<Name>.Value)
        Assert.Equal("Person", resource.<Type>.Value)
        ' The employee's STATUS_ID of L is expected to arrive on the card as Terminated.
        Assert.Equal("Terminated", nav.Records("EmployeeCard").Single(Function(r) r.<No>.Value = "EMP101").<Status>.Value)
    End Sub

    <Fact>
    Public Sub GetEmployeeReadsTheCard()
        Example.CreateEmployee(EmployeeXml("EMP102"), False)

        Dim card = Example.GetEmployee("EMP102")
        Assert.Equal("Jones", card.Last_Name)
        ' SEX_ID F and DATE_START from the XML are expected back as the service's Female value and
        ' as a Date.
        Assert.Equal(EldaTro.EmployeeCardService.Gender.Female, card.Gender)
        Assert.Equal(New Date(2020, 9, 1), card.Employment_Date)
    End Sub

    <Fact>
    Public Sub ListEmployeesGivesAdoRows()
        Example.CreateEmployee(EmployeeXml("EMP103"), False)

        Assert.Contains("<z:row EMP_ID=""EMP103"" FORENAME=""Ann"" SURNAME=""Jones""", Example.ListEmployees())
    End Sub

    <Fact>
    Public Sub ListedEmployeeKeepsTheEmailAddressItWasCreatedWith()
        Example.CreateEmployee(EmployeeXml("EMP109"), False)

        ' The [^>]* keeps the match inside one z:row element, so the address must sit on EMP109's
        ' own row; the dots are escaped so they match literally.
        Assert.Matches("EMP_ID=""EMP109""[^>]* EMAIL_ADD=""ann\.jones@college\.example""", Example.ListEmployees())
    End Sub

    <Fact>
    Public Sub JournalLinesArePostedAsGLPayments()
        Example.CreateJournalLines("B20240311", "<Journal><Line><ACCOUNT_NO>4010</ACCOUNT_NO><DESCRIPTION>Supply cover</DESCRIPTION>" &
            "<POSTING_DATE>2024-03-11</POSTING_DATE><AMOUNT>123.45</AMOUNT><DIMENSION_3>NORTH</DIMENSION_3></Line>" &
            "<Line><ACCOUNT_NO>1000</ACCOUNT_NO><DESCRIPTION>Supply cover</DESCRIPTION><AMOUNT>-123.45</AMOUNT></Line></Journal>")

        ' Document order matters here: lines(0) is the first journal line, which alone carries
        ' DIMENSION_3, and lines(1) is the balancing credit.
        Dim lines = nav.Records("GeneralJournal").Where(Function(r) r.<Description>.Value = "Supply cover").ToList()
        Assert.Equal(2, lines.Count)
        Assert.All(lines, Sub(l) Assert.Equal("Payment", l.<Document_Type>.Value))
        Assert.All(lines, Sub(l) Assert.Equal("G_L_Account", l.<Account_Type>.Value))
        ' ShortcutDimCode[3] is not a valid XML name, so the stored element has its brackets
        ' escaped, and the lookup goes through the same encoding.
        Assert.Equal("NORTH", lines(0).Element(Xml.XmlConvert.EncodeLocalName("ShortcutDimCode[3]")).Value)
        Assert.Equal("-123.45", lines(1).<Amount>.Value)
    End Sub

    <Fact>
    Public Sub ListAccountsKeepsDirectPostingAndSearchesNamesWhenNoNumberMatches()
        ' An empty filter still must leave out 4000 and 4020; per the test's name, only
        ' direct-posting accounts are kept.
        Dim all = Example.ListAccounts("")
        Assert.Contains("CODE_ID=""1000""", all)
        Assert.DoesNotContain("CODE_ID=""4020""", all)
        Assert.DoesNotContain("CODE_ID=""4000""", all)

        ' No account number matches Salaries, so names are searched; the whole self-closing row is
        ' matched, so the row holds only CODE_ID and DESC.
        Dim byName = Example.ListAccounts("Salaries")
        Assert.Contains("<z:row CODE_ID=""4010"" DESC=""Teaching Salaries"" />", byName)
        Assert.DoesNotContain("CODE_ID=""1000""", byName)
    End Sub

    <Fact>
    Public Sub DescribeAccountGivesNameOrEmpty()
        Assert.Equal("Teaching Salaries", Example.DescribeAccount("4010"))
        ' An unknown account gives an empty string rather than an error, and the delete test below
        ' relies on this.
        Assert.Equal("", Example.DescribeAccount("9999"))
    End Sub

    <Fact>
    Public Sub CreateAccount()
        Assert.True(Example.CreateAccount("7000", "Exam Fees"))
        Assert.Equal("Exam Fees", Example.DescribeAccount("7000"))
    End Sub

    <Fact>
    Public Sub UpdateAccount()
        Example.CreateAccount("7100", "Exam Fees")
        Assert.True(Example.UpdateAccount("7100", "Examination Fees"))
        Assert.Equal("Examination Fees", Example.DescribeAccount("7100"))
    End Sub

    <Fact>
    Public Sub DeleteAccount()
        Example.CreateAccount("7200", "Exam Fees")
        Assert.True(Example.DeleteAccount("7200"))
        Assert.Equal("", Example.DescribeAccount("7200"))
    End Sub

    <Fact>
    Public Sub EmployeeQualificationsAreTheEmployeesOwn()
        Dim codes = Example.EmployeeQualifications("EMP001").Select(Function(q) q.Qualification_Code).ToArray()
        ' Assert.Equal on arrays also compares order, so the qualifications must come back as
        ' FIRSTAID and then PGCE.
        Assert.Equal({"FIRSTAID", "PGCE"}, codes)
    End Sub

    <Fact>
    Public Sub DescribeProject()
        Assert.Equal("Toyota Apprenticeships", Example.DescribeProject("TOYOTA"))
    End Sub

    <Fact>
    Public Sub ListProjectsGivesEachValueOnce()
        Dim xml = Example.ListProjects("PROJECT")
        ' Exactly one TOYOTA row means repeated values are collapsed, and SCIENCE must not appear
        ' in the PROJECT list.
        Assert.Single(Text.RegularExpressions.Regex.Matches(xml, "CODE_ID=""TOYOTA"""))
        Assert.Contains("<z:row CODE_ID=""VW"" DESC=""VW Training""", xml)
        Assert.DoesNotContain("SCIENCE", xml)
    End Sub

    <Fact>
    Public Sub ListProjectsFromAServerThatDoesNotAnswerFails()
        Dim projects As New EldaTro.Projects
        ' Port 1 on the loopback address is not expected to have a listener, so the request fails
        ' and the WebException must reach the caller rather than an empty list.
        projects.Initialise("http://127.0.0.1:1/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/DimensionSetEntries", "navuser", "navpassword", "NAVDOMAIN")
        Assert.Throws(Of Net.WebException)(Function() projects.GetAllAsADOXML("PROJECT"))
    End Sub

    <Fact>
    Public Sub ShortcutCodeByDimension()
        Assert.Equal("AREA", Example.ShortcutCode(3))
    End Sub

    <Fact>
    Public Sub CreateSkillCode()
        Example.CreateSkillCode("ICT", "ICT Teaching")
        Assert.Equal("ICT Teaching", Example.GetSkillCode("ICT").Description)
    End Sub

    <Fact>
    Public Sub UpdateSkillCode()
        Example.CreateSkillCode("SEN", "Special Needs")
        Example.UpdateSkillCode("SEN", "Special Educational Needs")
        Assert.Equal("Special Educational Needs", Example.GetSkillCode("SEN").Description)
    End Sub

    <Fact>
    Public Sub DeleteSkillCode()
        Example.CreateSkillCode("DRAMA", "Drama")
        Assert.True(Example.DeleteSkillCode("DRAMA"))
        Assert.Null(Example.GetSkillCode("DRAMA"))
    End Sub

    <Fact>
    Public Sub GetSkillCode()
        Assert.Equal("Mathematics Teaching", Example.GetSkillCode("MATHS").Description)
    End Sub

    <Fact>
    Public Sub ListSkillCodes()
        Assert.Contains("<z:row CODE_ID=""MATHS"" DESC=""Mathematics Teaching""", Example.ListSkillCodes())
    End Sub

    ''' <summary>
    ''' This builds a one-row, disconnected ADO recordset from name/value pairs. The field type
    ''' follows the value: Integer gives adInteger, Date gives adDBTimeStamp, Decimal gives
    ''' adDecimal and anything else gives adVarChar, all with size 50. So ("Q_GRADE", 3) becomes an
    ''' integer field. An odd number of arguments fails on the missing value.
    ''' </summary>
    Private Shared Function Recordset(ByVal ParamArray namesAndValues() As Object) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            Dim type As ADODB.DataTypeEnum = ADODB.DataTypeEnum.adVarChar
            If TypeOf namesAndValues(i + 1) Is Integer Then type = ADODB.DataTypeEnum.adInteger
            If TypeOf namesAndValues(i + 1) Is Date Then type = ADODB.DataTypeEnum.adDBTimeStamp
            If TypeOf namesAndValues(i + 1) Is Decimal Then type = ADODB.DataTypeEnum.adDecimal
            rs.Fields.Append(namesAndValues(i), type, 50)
        Next
        ' Fields can only be appended before Open; with no source, Open creates an empty in-memory
        ' recordset for them.
        rs.Open()
        rs.AddNew()
        For i As Integer = 0 To namesAndValues.Length - 1 Step 2
            rs.Fields(namesAndValues(i)).Value = namesAndValues(i + 1)
        Next
        ' Update commits the new row, which is still the current row when the recordset is
        ' returned.
        rs.Update()
        Return rs
    End Function

    <Fact>
    Public Sub CreateEmployeeAsResourceThroughCodeunit()
        Dim message As String = ""
        Assert.True(Example.NewZendaRio().CreateEmployeeAsResource(EmployeeXml("EMP104"), message))

        Dim resource = nav.Records("ResourceCard").Single(Function(r) r.<No>.Value = "EMP104")
        Assert.Equal("Ann Jones", resource.<Name>.Value)
        Assert.Equal("Swansea", resource.<City>.Value)
        ' HOME_ADD_3 is expected as the resource's City, and DATE_START as an ISO date.
        Assert.Equal("2020-09-01", resource.<Employment_Date>.Value)
    End Sub

    <Fact>
    Public Sub CreateOrUpdateResourceSkill()
        Dim zendaRio = Example.NewZendaRio()
        zendaRio.CreateEmployeeAsResource(EmployeeXml("EMP105"), "")

        Assert.True(zendaRio.CreateOrUpdateResourceSkill(Recordset("EMP_ID", "EMP105", "ANALYSIS_ID", "MATHS", "Q_GRADE", 3), ""))
        Assert.Single(nav.Records("ResourceSkills"), Function(r) r.<No>.Value = "EMP105" AndAlso r.<Skill_Code>.Value = "MATHS")
    End Sub

    <Fact>
    Public Sub DeleteResourceSkill()
        Dim zendaRio = Example.NewZendaRio()
        zendaRio.CreateEmployeeAsResource(EmployeeXml("EMP106"), "")
        Dim skill = Recordset("EMP_ID", "EMP106", "ANALYSIS_ID", "MATHS", "Q_GRADE", 3)
        ' The same recordset is passed to the delete, so both calls see the same EMP_ID and
        ' ANALYSIS_ID.
        zendaRio.CreateOrUpdateResourceSkill(skill, "")

        Assert.True(zendaRio.DeleteResourceSkill(skill, ""))
        Assert.DoesNotContain(nav.Records("ResourceSkills"), Function(r) r.<No>.Value = "EMP106")
    End Sub

    <Fact>
    Public Sub AbsenceIsSentWithItsNavType()
        Dim zendaRio = Example.NewZendaRio()
        zendaRio.CreateEmployeeAsResource(EmployeeXml("EMP107"), "")

        ' TYPE_ID has spaces and lower case on purpose, because it must still map to the NAV
        ' absence code L. 7.5D is a Decimal, so Recordset types DUR_HOURS as adDecimal.
        Assert.True(zendaRio.CreateAbsenceAsResource(Recordset("EMP_ID", "EMP107", "SEQ_ID", 1, "START_DATE", New Date(2024, 3, 11),
            "END_DATE", New Date(2024, 3, 12), "TYPE_ID", " ac ", "DUR_HOURS", 7.5D), ""))
        Assert.Equal("L", nav.Records("ResourceAbsence").Single(Function(r) r.<Resource_No>.Value = "EMP107").<Absence_Code>.Value)
    End Sub

    <Fact>
    Public Sub AbsenceOfAnUnmappedTypeIsNotSent()
        Dim message As String = ""
        ' Type X is expected to have no NAV mapping, so the call returns False and sets the
        ' message checked below.
        Assert.False(Example.NewZendaRio().CreateAbsenceAsResource(Recordset("EMP_ID", "EMP108", "SEQ_ID", 1, "START_DATE", New Date(2024, 3, 11),
            "END_DATE", New Date(2024, 3, 12), "TYPE_ID", "X", "DUR_HOURS", 7.5D), message))
        Assert.Equal("Absence type not valid for NAV", message)
    End Sub

    <Fact>
    Public Sub DescribeDottedGLCode()
        ' The mapping A,0,1 has one entry for each of the three dotted segments, and the segments'
        ' descriptions are joined back with dots.
        Assert.Equal("Teaching Salaries.Science Faculty.Toyota Apprenticeships", Example.DescribeGLCode("A,0,1", "4010.SCIENCE.TOYOTA"))
    End Sub

    <Fact>
    Public Sub DescribeGLCodeWithMoreSegmentsThanTheMappingGivesAnError()
        ' With two mapping entries for three segments, the result is an error string rather than
        ' an exception.
        Assert.Equal("ERROR: '4010.SCIENCE.TOYOTA' has more segments than the analysis mapping.", Example.DescribeGLCode("A,0", "4010.SCIENCE.TOYOTA"))
    End Sub

End Class
