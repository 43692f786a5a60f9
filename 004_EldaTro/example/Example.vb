' Example COM caller of EldaTro. Each routine makes the calls a COM client (VB6 or script) makes on one
' of EldaTro's classes: create it, Initialise it with the NAV web-service URL and credentials, call it.
' Run with the NAV stand-in (stubs/DynamicsNavServer) started:
'   mono EldaTroExample.exe [NAV web-service base URL, default the stand-in on 127.0.0.1:9047]
Imports EldaTro

''' <summary>
''' Each routine builds a fresh wrapper, Initialises it with one URL and the shared credentials,
''' then makes a single call; no wrapper is kept between calls.
''' </summary>
Public Module Example

    ''' <summary>
    ''' PageUrl and NewZendaRio append directly to this base, so a replacement given on the command
    ''' line must also end in "/".
    ''' </summary>
    Public NavWebServices As String = "http://127.0.0.1:9047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/"
    ''' <summary>
    ''' These three values are passed, in this order after the URL, to every Initialise below.
    ''' </summary>
    Private Const NavUser As String = "navuser"
    Private Const NavPassword As String = "navpassword"
    Private Const NavDomain As String = "NAVDOMAIN"

    ''' <summary>
    ''' For example, page "SkillCodes" gives the base followed by "Page/SkillCodes".
    ''' </summary>
    Public Function PageUrl(ByVal page As String) As String
        Return NavWebServices & "Page/" & page
    End Function

    Sub Main(ByVal args() As String)
        ' This must run before any call, because every routine reads NavWebServices only when it
        ' builds its URL.
        If args.Length > 0 Then NavWebServices = args(0)
        ' An empty filter is passed straight through to GetAllAsADOXML.
        Console.WriteLine(ListAccounts(""))
        Console.WriteLine("Shortcut dimension 3: " & ShortcutCode(3))
        Console.WriteLine(ListSkillCodes())
    End Sub

    Private Function NewEmployees() As Employees
        Dim employees As New Employees
        ' Employees takes two page URLs, the employee card first and the resource card second,
        ' where the other wrappers take one.
        employees.Initialise(PageUrl("EmployeeCard"), PageUrl("ResourceCard"), NavUser, NavPassword, NavDomain)
        Return employees
    End Function

    Public Sub CreateEmployee(ByVal employeeXml As String, ByVal asResource As Boolean)
        NewEmployees().Create(employeeXml, asResource)
    End Sub

    Public Function GetEmployee(ByVal empId As String) As EmployeeCardService.EmployeeCard
        Return NewEmployees().Get(empId)
    End Function

    Public Function ListEmployees() As String
        Return NewEmployees().GetAllAsADOXML()
    End Function

    Public Sub CreateJournalLines(ByVal batch As String, ByVal journalXml As String)
        Dim journal As New GeneralJournal
        journal.Initialise(PageUrl("GeneralJournal"), NavUser, NavPassword, NavDomain)
        journal.CreateLines(batch, "2", journalXml)
    End Sub

    Private Function NewChartofAccounts() As ChartofAccounts
        Dim accounts As New ChartofAccounts
        accounts.Initialise(PageUrl("ChartofAccounts"), NavUser, NavPassword, NavDomain)
        Return accounts
    End Function

    Public Function ListAccounts(ByVal filter As String) As String
        Return NewChartofAccounts().GetAllAsADOXML(filter)
    End Function

    Public Function DescribeAccount(ByVal code As String) As String
        Return NewChartofAccounts().GetDescription(code)
    End Function

    Public Function CreateAccount(ByVal code As String, ByVal description As String) As Boolean
        Return NewChartofAccounts().Create(code, description)
    End Function

    Public Function UpdateAccount(ByVal code As String, ByVal description As String) As Boolean
        Return NewChartofAccounts().Update(code, description)
    End Function

    Public Function DeleteAccount(ByVal code As String) As Boolean
        Return NewChartofAccounts().Delete(code)
    End Function

    Public Function EmployeeQualifications(ByVal empId As String) As EmployeeQualificationsService.EmployeeQualifications()
        ' The class name is spelt EmployeeQualfications. The call returns the service's record
        ' array itself rather than XML.
        Dim qualifications As New EmployeeQualfications
        qualifications.Initialise(PageUrl("EmployeeQualifications"), NavUser, NavPassword, NavDomain)
        Return qualifications.GetAllForEmployee(empId)
    End Function

    Private Function NewProjects() As Projects
        Dim projects As New Projects
        ' Projects reads the DimensionSetEntries page.
        projects.Initialise(PageUrl("DimensionSetEntries"), NavUser, NavPassword, NavDomain)
        Return projects
    End Function

    Public Function DescribeProject(ByVal dimensionValueCode As String) As String
        Return NewProjects().GetDescription(dimensionValueCode)
    End Function

    Public Function ListProjects(ByVal dimensionCode As String) As String
        Return NewProjects().GetAllAsADOXML(dimensionCode)
    End Function

    Public Function ShortcutCode(ByVal dimension As Integer) As String
        Dim glSetup As New Setup
        ' The shortcut code is looked up on the GeneralLedgerSetup page by dimension number.
        glSetup.Initialise(PageUrl("GeneralLedgerSetup"), NavUser, NavPassword, NavDomain)
        Return glSetup.GetShortcutCodeByDimension(dimension)
    End Function

    Private Function NewSkillCodes() As SkillCodes
        Dim skills As New SkillCodes
        skills.Initialise(PageUrl("SkillCodes"), NavUser, NavPassword, NavDomain)
        Return skills
    End Function

    Public Sub CreateSkillCode(ByVal code As String, ByVal description As String)
        NewSkillCodes().Create(code, description)
    End Sub

    Public Sub UpdateSkillCode(ByVal code As String, ByVal description As String)
        NewSkillCodes().Update(code, description)
    End Sub

    Public Function DeleteSkillCode(ByVal code As String) As Boolean
        Return NewSkillCodes().Delete(code)
    End Function

    Public Function GetSkillCode(ByVal code As String) As SkillCodesService.SkillCodes
        Return NewSkillCodes().Get(code)
    End Function

    Public Function ListSkillCodes() As String
        Return NewSkillCodes().GetAllAsADOXML()
    End Function

    Public Function NewZendaRio() As ZendaRio
        Dim resources As New ZendaRio
        ' A codeunit path is used here instead of a page, so the URL is built without PageUrl.
        resources.Initialise(NavWebServices & "Codeunit/DrarovikSystems", NavUser, NavPassword, NavDomain)
        Return resources
    End Function

    Public Function DescribeGLCode(ByVal analysisMapping As String, ByVal glCode As String) As String
        Dim verify As New VerifyAnalysis
        ' VerifyAnalysis takes its settings as one tagged string: the analysis mapping plus the
        ' setup, chart-of-accounts and dimension page URLs, which are the same pages ShortcutCode,
        ' the account routines and the project routines use.
        verify.Initialise("<ANALYSIS_MAPPING>" & analysisMapping & "</ANALYSIS_MAPPING>" &
                          "<NavGLSetupURL>" & PageUrl("GeneralLedgerSetup") & "</NavGLSetupURL>" &
                          "<NavCOAURL>" & PageUrl("ChartofAccounts") & "</NavCOAURL>" &
                          "<NavProjectsURL>" & PageUrl("DimensionSetEntries") & "</NavProjectsURL>", NavUser, NavPassword, NavDomain)
        Return verify.GetDescription(glCode)
    End Function

End Module
