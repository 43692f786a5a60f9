' Exercises the web-service wrapper classes and generated service proxies by hand against two test
' servers. One server uses the plain URL and credential constants; the other uses the constants
' tagged 2013. Most routines build their own client and set credentials, either through a
' wrapper's Initialise or directly as a NetworkCredential. They then make one or a few calls and
' write the result to a file, the console or a message box. Routines share nothing but the module
' constants, so they can run in any order, and Main picks the one to run.
Option Compare Text
Option Explicit On

Imports ADODB
Imports System.IO
Imports System.Xml
Imports System.Text

Module UnitTests
    
    
    ''' <summary>
    ''' Credentials for the first server. The 2013 constants below reuse TEST_USER but pair it with
    ''' their own password and domain.
    ''' </summary>
    Private Const TEST_USER As String = "Administrator"
    Private Const TEST_PASSWORD As String = "<password>"
    Private Const TEST_DOMAIN As String = "NAVDOMAIN"

    Private Const TEST_2013_PASSWORD As String = "<password-2013>"
    Private Const TEST_2013_DOMAIN As String = "NAV2013DOMAIN"

    Private Const TEST_GEN_JOURNAL_URL As String = "http://navserver.example:7047/DynamicsNAV/WS/CRONUS_International_Ltd/Page/GeneralJournal"
    Private Const TEST_COA_URL As String = "http://navserver.example:7047/DynamicsNAV/WS/CRONUS_International_Ltd/Page/ChartofAccounts"

    Private Const TEST_2013_GEN_JOURNAL_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/GeneralJournal"
    Private Const TEST_2013_GL_SETUP_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/GeneralLedgerSetup"
    ''' <summary>
    ''' Passed as the dimension argument by the 2013 CreateLines overload, in the position where the
    ''' first overload passes the literal "2".
    ''' </summary>
    Private Const TEST_DEFAULT_PROJECT_DIMENSION As String = "2"

    Private Const TEST_2013_DIMENSION_SET_ENTRIES_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/DimensionSetEntries"
    Private Const TEST_EMP_CARD_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/EmployeeCard"
    Private Const TEST_RESOURCE_CARD_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/ResourceCard"

    Private Const TEST_SKILL_CODES_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/SkillCodes"
    Private Const TEST_2013_EMPLOYEE_QUAL_URL As String = "http://nav2013server.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd./Page/EmployeeQualifications"

    Private Const TEST_BATCH_1_NAME As String = "20140311"
    Private Const TEST_BATCH_1_DESC As String = "20140311 Web Service Test"

    ''' <summary>
    ''' Runs one routine per execution; change this call to exercise a different one.
    ''' </summary>
    Sub Main()
        CreateEmployeeQualification("EMP001", "PROJECT")
    End Sub

    ''' <summary>
    ''' Returns a sample Journal document whose Line elements carry a code, project, description,
    ''' ISO date and signed value. The two lines post -123 and 123 against the same code and date,
    ''' so they net to zero.
    ''' </summary>
    Private Function TestData1() As String
        Dim sb As New System.Text.StringBuilder()

        sb.AppendLine("<Journal>")

        sb.AppendLine("<Line>")
        sb.AppendLine("<GEN_CODE>8710</GEN_CODE>")
        sb.AppendLine("<GEN_PROJECT>TOYOTA</GEN_PROJECT>")
        sb.AppendLine("<GEN_DESCRIPTION>John Doe</GEN_DESCRIPTION>")
        sb.AppendLine("<GEN_DATE>2011-01-02</GEN_DATE>")
        sb.AppendLine("<GEN_VALUE>-123</GEN_VALUE>")
        sb.AppendLine("</Line>")

        sb.AppendLine("<Line>")
        sb.AppendLine("<GEN_CODE>8710</GEN_CODE>")
        sb.AppendLine("<GEN_PROJECT>VW</GEN_PROJECT>")
        sb.AppendLine("<GEN_DESCRIPTION>Drarovik Doe</GEN_DESCRIPTION>")
        sb.AppendLine("<GEN_DATE>2011-01-02</GEN_DATE>")
        sb.AppendLine("<GEN_VALUE>123</GEN_VALUE>")
        sb.AppendLine("</Line>")

        sb.AppendLine("</Journal>")
        Return sb.ToString()
    End Function

    Private Function BatchExists() As Boolean
    End Function

    ''' <summary>
    ''' Posts journal lines for a batch to the first server's General Journal page, passing the data
    ''' XML straight through with dimension "2".
    ''' </summary>
    Private Sub CreateLines(ByVal batch As String, ByVal data As String)
        Dim ws As New GeneralJournal

        ws.Initialise(TEST_GEN_JOURNAL_URL, TEST_USER, TEST_PASSWORD, TEST_DOMAIN)

        ws.CreateLines(batch, "2", data)
    End Sub

    ''' <summary>
    ''' Fetches chart-of-accounts rows as ADO-style XML, narrowed by filter when one is given (empty
    ''' by default). Writes them to TestGetGeneralLedgerCodes.txt in the working directory,
    ''' replacing the output of any earlier run.
    ''' </summary>
    Private Sub TestGetGeneralLedgerCodes(Optional ByVal filter As String = "")
        Dim ws As New ChartofAccounts

        ws.Initialise(TEST_COA_URL, TEST_USER, TEST_PASSWORD, TEST_DOMAIN)

        Dim s As String = ws.GetAllAsADOXML(filter)

        File.WriteAllText("TestGetGeneralLedgerCodes.txt", s)
    End Sub

    ''' <summary>
    ''' Displays in a message box the description the chart-of-accounts wrapper returns for one
    ''' account code.
    ''' </summary>
    Private Sub LookupDescriptionFromCode(ByVal code As String)
        Dim ws As New ChartofAccounts

        ws.Initialise(TEST_COA_URL, TEST_USER, TEST_PASSWORD, TEST_DOMAIN)

        Dim s = ws.GetDescription(code)

        MsgBox(s)
    End Sub

    ''' <summary>
    ''' Overload for the 2013 server: it differs from the two-argument version only in endpoint,
    ''' password, domain and the dimension constant it passes.
    ''' </summary>
    Private Sub CreateLines(ByVal batch As String, ByVal desc As String, ByVal data As String)
        Dim ws As New GeneralJournal

        ws.Initialise(TEST_2013_GEN_JOURNAL_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        ws.CreateLines(batch, TEST_DEFAULT_PROJECT_DIMENSION, data)
    End Sub

    ''' <summary>
    ''' Turns a dimension number into its shortcut dimension code by reading the General Ledger
    ''' Setup page. ListProjectCodes uses the result as its Dimension_Code filter value.
    ''' </summary>
    Private Function GetShortcuttCodeByDimension(ByVal dimension As Integer) As String
        'Setup - retrieves General Ledger Setup content, hence fast.
        Dim glSetup As New Setup

        glSetup.Initialise(TEST_2013_GL_SETUP_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Return glSetup.GetShortcutCodeByDimension(dimension)
    End Function

    ''' <summary>
    ''' Reads every default-dimension row whose Dimension_Code equals the shortcut code for the
    ''' given dimension number, then groups the rows by Dimension_Value_Code.
    ''' </summary>
    Private Sub ListProjectCodes(ByVal dimension As Integer)
        Dim ws As New DefaultDimensions.DefaultDimensions_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)
        Dim shortcutCode As String = GetShortcuttCodeByDimension(dimension)

        ws.Read(shortcutCode)
        ' A single filter entry, so the read matches on Dimension_Code alone.
        Dim filter(0) As DefaultDimensions.DefaultDimensions_Filter
        filter(0) = New DefaultDimensions.DefaultDimensions_Filter()
        filter(0).Field = DefaultDimensions.DefaultDimensions_Fields.Dimension_Code
        filter(0).Criteria = shortcutCode

        ' Keys use the Dictionary's default case-sensitive comparer, which Option Compare Text
        ' does not affect. Codes X and x therefore land in separate lists.
        Dim bySearchCode As New Dictionary(Of String, List(Of DefaultDimensions.DefaultDimensions))

        Dim result() As DefaultDimensions.DefaultDimensions = ws.ReadMultiple(filter, String.Empty, 0)

        For Each element As DefaultDimensions.DefaultDimensions In result
            'Note that search key for field Dimension_Value_Type = ID can be blank
            Dim searchKey As String = element.Dimension_Value_Code
            ' Blank codes share the key EMPTY. For example, two blank rows and one row coded X
            ' give EMPTY with 2 rows and X with 1.
            If searchKey = String.Empty Then
                searchKey = "EMPTY"
            End If
            ' Creates a key's list on first sight, so each list keeps its rows in the order
            ' ReadMultiple returned them.
            If (Not bySearchCode.ContainsKey(searchKey)) Then
                bySearchCode.Add(searchKey, New List(Of DefaultDimensions.DefaultDimensions))
            End If
            bySearchCode(searchKey).Add(element)
        Next

        For Each searchKey In bySearchCode.Keys
        Next

    End Sub

    ''' <summary>
    ''' Reads dimension set entries for a project code through the Projects wrapper. The XML result
    ''' is not kept, so the call only shows whether it completes.
    ''' </summary>
    Private Sub Dimensions(ByVal projectCode As String)
        Dim ws As New Projects

        ws.Initialise(TEST_2013_DIMENSION_SET_ENTRIES_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        ws.GetAllAsADOXML(projectCode)
    End Sub

    ''' <summary>
    ''' Creates a Person-type resource. TypeSpecified must be True, because the XML-serialised proxy
    ''' sends a value-type field such as Type only when its Specified flag is set.
    ''' </summary>
    Private Sub CreatePersonResource(ByVal no As String, ByVal name As String)
        Dim ws As New ResourceCardService.ResourceCard_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim resource As New ResourceCardService.ResourceCard()
        With resource
            .Name = name
            .No = no
            .Type = ResourceCardService.Type.Person
            .TypeSpecified = True
        End With
        ws.Create(resource)
    End Sub

    ''' <summary>
    ''' Returns every resource-skill row whose No field matches resourceNo, using a one-entry
    ''' filter.
    ''' </summary>
    Private Function ReadResourceSkills(ByVal resourceNo As String) As ResourceSkillsService.ResourceSkills()
        Dim ws As New ResourceSkillsService.ResourceSkills_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim filter(0) As ResourceSkillsService.ResourceSkills_Filter
        filter(0) = New ResourceSkillsService.ResourceSkills_Filter
        filter(0).Field = ResourceSkillsService.ResourceSkills_Fields.No
        filter(0).Criteria = resourceNo

        Return ws.ReadMultiple(filter, String.Empty, 0)
    End Function

    ''' <summary>
    ''' Links a skill code to a resource with type Resource. As in CreatePersonResource,
    ''' TypeSpecified makes the Type value go out with the request.
    ''' </summary>
    Private Sub CreateResourceSkill(ByVal resourceNo As String, ByVal skillCode As String)
        Dim ws As New ResourceSkillsService.ResourceSkills_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim resourceSkill As New ResourceSkillsService.ResourceSkills

        resourceSkill.No = resourceNo
        resourceSkill.Skill_Code = skillCode
        resourceSkill.Type = ResourceSkillsService.Type.Resource
        resourceSkill.TypeSpecified = True

        ws.Create(resourceSkill)

    End Sub

    ''' <summary>
    ''' Reads every employee qualification, with a filter of Nothing, and prints each row's key,
    ''' description, type and qualification code to the console.
    ''' </summary>
    Private Sub CreateEmployeeQualification(ByVal empId As String, ByVal qualificationNo As String)
        Dim ws As New EmployeeQualificationsService.EmployeeQualifications_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim list() As EmployeeQualificationsService.EmployeeQualifications = ws.ReadMultiple(Nothing, String.Empty, 0)

        For Each eq As EmployeeQualificationsService.EmployeeQualifications In list
            Console.WriteLine("Key: " & eq.Key)
            Console.WriteLine("Description: " & eq.Description)
            Console.WriteLine("Type: " & eq.Type)
            Console.WriteLine("Qual Code: " & eq.Qualification_Code)
        Next
    End Sub

    ''' <summary>
    ''' Creates a qualification record with only its code and description set.
    ''' </summary>
    Private Sub CreateQualification(ByVal code As String, ByVal description As String)
        Dim ws As New Qualifications.Qualifications_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim qual As New Qualifications.Qualifications()
        With qual
            .Code = code
            .Description = description
        End With
        ws.Create(qual)
    End Sub

    ''' <summary>
    ''' Prints the description and from/to dates of every qualified-employee row whose Employee_No
    ''' matches empId.
    ''' </summary>
    Private Sub GetAllQualifications(ByVal empId As String)
        Dim ws As New QualifiedEmployees.QualifiedEmployees_Service()

        ws.Credentials = New System.Net.NetworkCredential(TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)

        Dim filter(0) As QualifiedEmployees.QualifiedEmployees_Filter
        filter(0) = New QualifiedEmployees.QualifiedEmployees_Filter
        filter(0).Field = QualifiedEmployees.QualifiedEmployees_Fields.Employee_No
        filter(0).Criteria = empId

        Dim list() As QualifiedEmployees.QualifiedEmployees = ws.ReadMultiple(filter, String.Empty, 0)

        For Each qual As QualifiedEmployees.QualifiedEmployees In list
            Console.WriteLine("Description: " & qual.Description)
            Console.WriteLine("From: " & qual.From_Date)
            Console.WriteLine("To: " & qual.To_Date)
        Next
    End Sub


    ''' <summary>
    ''' Creates employee EMP001 from a fixed Arguments XML whose element names, such as EMP_ID,
    ''' FORENAME, SURNAME and DATE_START, are the ones ZendaRio reads with gfncGetArgument. Returns
    ''' True once Create has been called, or the default False when Initialise fails.
    ''' </summary>
    Private Function CreateEmployee() As Boolean
        Dim wsEmp As New Employees

        If (wsEmp.Initialise(TEST_EMP_CARD_URL, TEST_RESOURCE_CARD_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            Dim empXML As New Text.StringBuilder
            With empXML
                .AppendLine("<Arguments>")
                .AppendLine("<EMP_ID>EMP001</EMP_ID>")
                .AppendLine("<FORENAME>John</FORENAME>")
                .AppendLine("<SURNAME>Smith</SURNAME>")
                .AppendLine("<INITIALS>JS</INITIALS>")
                .AppendLine("<SEX_ID>M</SEX_ID>")
                .AppendLine("<DATE_BIRTH>1969-02-20</DATE_BIRTH>")
                .AppendLine("<DATE_START>2001-11-12</DATE_START>")
                .AppendLine("<STATUS_ID>C</STATUS_ID>")
                .AppendLine("<EMAIL_ADD>john.smith@corp.example</EMAIL_ADD>")
                .AppendLine("<HOME_ADD_1>Add 1</HOME_ADD_1>")
                .AppendLine("<HOME_ADD_2>Add2X AUDIT</HOME_ADD_2>")
                .AppendLine("<HOME_POST_CODE>SA1 1AA</HOME_POST_CODE>")
                .AppendLine("<HOME_PHONE_HOME>01632 960000</HOME_PHONE_HOME>")
                .AppendLine("<HOME_E_MAIL>john.smith@mail.example</HOME_E_MAIL>")
                .AppendLine("</Arguments>")
            End With
            wsEmp.Create(empXML.ToString(), True)
            CreateEmployee = True
        End If

    End Function

    ''' <summary>
    ''' Returns all employees as ADO-style XML, or an empty string when Initialise fails.
    ''' </summary>
    Private Function GetEmployeesFromCard() As String
        Dim wsEmp As New Employees

        If (wsEmp.Initialise(TEST_EMP_CARD_URL, TEST_RESOURCE_CARD_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            Return wsEmp.GetAllAsADOXML()
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Same pattern as GetEmployeesFromCard, applied to skill codes.
    ''' </summary>
    Private Function GetSkillCodes() As String
        Dim wsSkillCodes As New SkillCodes

        If (wsSkillCodes.Initialise(TEST_SKILL_CODES_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            Return wsSkillCodes.GetAllAsADOXML()
        Else
            Return String.Empty
        End If

    End Function


    ''' <summary>
    ''' Create, Update and Delete below share one shape: a fresh SkillCodes wrapper per call, and
    ''' the default False when Initialise fails. Create and Update return True once the call is
    ''' made, while Delete returns the wrapper's own result.
    ''' </summary>
    Private Function CreateSkillCode(ByVal code As String, ByVal description As String) As Boolean
        Dim wsSkillCodes As New SkillCodes

        If (wsSkillCodes.Initialise(TEST_SKILL_CODES_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            wsSkillCodes.Create(code, description)
            CreateSkillCode = True
        End If
    End Function

    Private Function UpdateSkillCode(ByVal code As String, ByVal description As String) As Boolean
        Dim wsSkillCodes As New SkillCodes

        If (wsSkillCodes.Initialise(TEST_SKILL_CODES_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            wsSkillCodes.Update(code, description)
            UpdateSkillCode = True
        End If
    End Function

    Private Function DeleteSkillCode(ByVal code As String) As Boolean
        Dim wsSkillCodes As New SkillCodes

        If (wsSkillCodes.Initialise(TEST_SKILL_CODES_URL, TEST_USER, TEST_2013_PASSWORD, TEST_2013_DOMAIN)) Then
            DeleteSkillCode = wsSkillCodes.Delete(code)
        End If
    End Function

    ''' <summary>
    ''' Writes the name of every public method on o's runtime type, inherited ones included, as a
    ''' Methods XML file at path out. Overloads repeat their name, and an existing file is replaced.
    ''' </summary>
    Public Sub DumpAllMethods(ByVal out As String, ByVal o As Object)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        sb.AppendLine("<Methods>")
        For Each mi As Reflection.MethodInfo In o.GetType().GetMethods()
            sb.AppendLine("<Method>" & mi.Name & "</Method>")
        Next
        sb.AppendLine("</Methods>")
        File.WriteAllText(out, sb.ToString())
    End Sub
End Module
