Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' The HESA module's jobs on the seeded database (database/start.sh). Each runs in the
''' test driver (Driver/Driver.Hesa.vb), which opens the desktop behind the licence check from a
''' folder laid out like run/ and opens the module's screens through the desktop's FormLauncher,
''' against the query engine stand-in (stubs/QueryEngine) that the tests start on a free port. The company's seeded
''' employees are E100, E101 and the workforce checks' E210, E211 and E212.
''' </summary>
Public Class HesaTests
    Implements IClassFixture(Of QueryEngineFixture)

    ''' <summary>
    ''' The one fixture instance that xUnit creates for this class through IClassFixture, so all the
    ''' tests here share a single QueryEngine.exe process and its URL.
    ''' </summary>
    Private ReadOnly engine As QueryEngineFixture

    ''' <summary>
    ''' xUnit passes in the fixture it built before the first test of the class. The fixture's
    ''' constructor has already waited for the server's first line of output.
    ''' </summary>
    Public Sub New(ByVal engine As QueryEngineFixture)
        Me.engine = engine
    End Sub

    ''' <summary>
    ''' Sends every job to the shared DesktopTests.Drive together with this fixture's URL, so the
    ''' desktop's HESA screens call the server started for this class. The returned dictionary is
    ''' keyed by the names that the job writes.
    ''' </summary>
    Private Function Drive(ByVal job As String) As Dictionary(Of String, String)
        Return DesktopTests.Drive(job, engine.Url)
    End Function

    <Fact>
    Public Sub SystemDefinitionsAreSaved()
        ' The keys read below ("shown", "ukprn", "resField") are the ones this job reports; an
        ' absent key makes the indexer throw, and that fails the test.
        Dim results = Drive("SystemDefinitions")
        Assert.Equal("1", results("shown"))
        Assert.Equal("10007777", results("ukprn"))
        Assert.Equal("EMP_ID", results("resField"))
    End Sub

    <Fact>
    Public Sub TestWebServiceReachesTheQueryEngine()
        Assert.Equal("Test completed", Drive("TestWebService")("status"))
    End Sub

    <Fact>
    Public Sub BrowserViewLooksUpATemplateAndRefreshesIt()
        Dim results = Drive("BrowserView")
        Assert.Equal("Staff names", results("template"))
        Assert.Equal("5", results("rows"))
        Assert.Equal("Refreshed,5", results("refreshed"))
    End Sub

    <Fact>
    Public Sub FloodTemplatesAndRulesAreInsertedAmendedAndDeletedAndADuplicateCodeIsRefused()
        Dim results = Drive("FloodTemplates")
        Assert.Equal("1", results("shown"))
        Assert.Equal("Sex mapping", results("insert"))
        Assert.Equal("This template record already exists", results("duplicate"))
        Assert.Equal("Sex from payroll", results("amended"))
        Assert.Equal("F2,M1", results("rules"))
        Assert.Equal("M9", results("rulesAfter"))
        Assert.Equal("0,0", results("deleted"))
    End Sub

    <Fact>
    Public Sub FloodTemplateBackToPersonOffersThePersonItemsAgain()
        Dim shown = Drive("FloodTemplateRecordType")("destinations").Split(","c)
        ' Each destination entry is split on ":" and only the part before it is compared. For
        ' example, "Person:a,Contract:b,Person:a" gives Person, Contract, Person. Assert.Equal
        ' compares the two sequences element by element.
        Assert.Equal({"Person", "Contract", "Person"}, shown.Select(Function(s) s.Split(":"c)(0)))
        ' The full entries, not only their prefixes, must differ from Person to Contract and must
        ' come back unchanged when Person is chosen again.
        Assert.NotEqual(shown(0), shown(1))
        Assert.Equal(shown(0), shown(2))
    End Sub

    <Fact>
    Public Sub SqlNoteIsTestedAndSavedWithItsTitle()
        Dim results = Drive("SqlNote")
        Assert.Equal("5", results("tested"))
        Assert.Equal("HESA staff note", results("title"))
        Assert.Equal("SELECT EMP_ID, SURNAME FROM PNLEMPMST WHERE VARIATION_ID = 'SELV'", results("text"))
    End Sub

    <Fact>
    Public Sub ToolkitRegistrationIsSaved()
        Dim results = Drive("ToolkitRegistration")
        Assert.Equal("True", results("path"))
        Assert.Equal(" -v ", results("args"))
    End Sub

    <Fact>
    Public Sub ACancelledToolkitBrowseKeepsTheRegisteredToolkit()
        Assert.Equal("True", Drive("ToolkitBrowseCancelled")("path"))
    End Sub

    <Fact>
    Public Sub ExportWithValidateShowsTheToolkitsErrorsInAnalyseData()
        Dim results = Drive("ExportValidate")
        ' Rows come back joined by "|", one per error the toolkit reported, in the order shown in
        ' Analyse Data.
        Assert.Equal("E100 ETHNIC Field is empty|E101 DISABLE Field is empty", results("rows"))
        Assert.Equal("Export completed successfully.", results("status"))
    End Sub

    <Fact>
    Public Sub HesaReferencesAreCreatedFromTheStartYearAndUkprn()
        Dim results = Drive("CreateReferences")
        ' The staff reference must be exactly 201234 followed by seven more digits, thirteen
        ' digits in all. The HESA reference is then required to equal it.
        Assert.Matches("^201234\d{7}$", results("staffId"))
        Assert.Equal(results("staffId"), results("hesaId"))
    End Sub

    <Fact>
    Public Sub EmptyContractRecordsAreCreatedForATemplatesEmployees()
        Dim results = Drive("CreateEmpty")
        Assert.Equal("5 Contract record(s) created.", results("status"))
        ' One entry per seeded employee, as employee:contract, where each contract ID is the
        ' employee ID with "-1" added. That gives five entries for E100, E101, E210, E211 and
        ' E212.
        Assert.Equal("E100:E100-1,E101:E101-1,E210:E210-1,E211:E211-1,E212:E212-1", results("contracts"))
    End Sub

    <Fact>
    Public Sub CreateEmptyFromSqlAfterATemplateOffersTheSqlColumns()
        Assert.Equal("STAFF_REF", Drive("CreateEmptyFromSqlAfterATemplate")("columns"))
    End Sub

    <Fact>
    Public Sub GlobalFloodSetsADataItemOverATemplatesEmployees()
        Dim results = Drive("GlobalFlood")
        Assert.Equal("1 employee(s) amended.", results("status"))
        Assert.Equal("2", results("sex"))
    End Sub

    <Fact>
    Public Sub GlobalFloodRunMapsATemplateColumnThroughTheRules()
        Dim results = Drive("GlobalFloodRun")
        ' Both the confirmation prompt and the completion message must appear, joined by "|" in
        ' the order they were shown.
        Assert.Equal("Are you sure you wish to continue?|Process Complete", results("messages"))
        Assert.Equal("1", results("sex"))
    End Sub

    <Fact>
    Public Sub GlobalFloodRunMapsASqlNotesColumnThroughTheRules()
        Dim results = Drive("GlobalFloodRunFromNote")
        Assert.Equal("Are you sure you wish to continue?|Process Complete", results("messages"))
        Assert.Equal("1", results("sex"))
    End Sub

    <Fact>
    Public Sub ValuesAreImportedFromCsv()
        Dim results = Drive("ImportValues")
        Assert.Equal("Update completed successfully", results("status"))
        Assert.Equal("10,GB", results("values"))
    End Sub

    <Fact>
    Public Sub PrepareSubmissionWritesTheReturnFile()
        Dim results = Drive("PrepareSubmission")
        Assert.Equal("Export completed successfully.", results("status"))
        ' The line is compared exactly, so the trailing spaces in the expected text are part of
        ' the record.
        Assert.Equal("P252010001234561       ", results("line"))
    End Sub

    <Fact>
    Public Sub PrepareGradeSubmissionWritesOneRecordPerGrade()
        Dim results = Drive("PrepareGradeSubmission")
        Assert.Equal("Export completed successfully.", results("status"))
        Assert.Equal("G25HE02|G25HE05", results("lines"))
    End Sub

    <Fact>
    Public Sub SynchroniseMakesHesaRecordsFromTheSynchronisationNote()
        Dim results = Drive("Synchronise")
        Assert.Equal("Process completed.", results("status"))
        Assert.Equal("2021-09-01", results("person"))
        Assert.Equal("Dr,S", results("employee"))
    End Sub

    <Fact>
    Public Sub SynchroniseKeepsAnInitialInTheNameAndTakesItForNoTitle()
        Dim results = Drive("SynchroniseInitial")
        Assert.Equal("Process completed.", results("status"))
        Assert.Equal("|RS|R Samuel|R Samuel Jones|Jones", results("employee"))
    End Sub

    <Fact>
    Public Sub AnalyseDataRefreshesTheChecksAndExportsThem()
        Dim results = Drive("AnalyseData")
        Assert.Equal("1", results("checks"))
        Assert.Equal("True", results("exported"))
    End Sub

    <Fact>
    Public Sub AnalyseDataFromTheTreeShowsItsColumnsAndClosesToTheDesktop()
        Dim results = Drive("AnalyseDataFromTree")
        Assert.Equal("", results("narrow"))
        Assert.Equal("frmAnalyseData", results("again"))
    End Sub

    <Fact>
    Public Sub ArchiveCopiesTheSystemDataToANewCompany()
        Dim results = Drive("ArchiveData")
        Assert.Equal("Process Completed!", results("status"))
        Assert.Equal("HESA 2025 archive", results("company"))
        Assert.Equal("5,5", results("employees"))
    End Sub

    <Fact>
    Public Sub ArchiveCopiesTheSirParameters()
        ' ArchiveData is driven again here, so this check runs on its own fresh run of the job
        ' rather than on the previous test's run.
        Assert.Equal("ARCH1=2025,SELV=2025", Drive("ArchiveData")("sir"))
    End Sub

    <Fact>
    Public Sub ArchiveNamesAParameterItCouldNotCopyInPlaceOfCompleted()
        Dim results = Drive("ArchiveOverLeftParameters")
        Assert.Equal("HESA archive", results("company"))
        ' Names the parameter left over from before the archive. The status replaces the "Process
        ' Completed!" text expected in the plain archive.
        Assert.Equal("Process failed. Parameters not archived: SIRCOLINK", results("status"))
    End Sub

    <Fact>
    Public Sub HesaTreeListsTheScreensAndOpensEachOnce()
        Dim results = Drive("HesaTree")
        ' The count of screens listed in the tree, reported by the job as a string.
        Assert.Equal("15", results("screens"))
        Assert.Equal("I", results("mode"))
        Assert.Equal("1", results("shown"))
    End Sub

End Class




''' <summary>The query engine stand-in on a free port of 127.0.0.1 for the tests of this class.</summary>
Public Class QueryEngineFixture
    Implements IDisposable

    ''' <summary>
    ''' CodeBase is a file URI, and Uri.LocalPath turns it into a path. The root is four directory
    ''' levels above the folder that holds the test assembly.
    ''' </summary>
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(QueryEngineFixture).Assembly.CodeBase).LocalPath), "..", "..", "..", ".."))
    Public ReadOnly Url As String
    ''' <summary>
    ''' The server process, owned by this fixture and stopped in Dispose.
    ''' </summary>
    Private ReadOnly server As Process

    Public Sub New()
        ' Port 0 makes the system pick an unused loopback port. The listener is stopped at once so
        ' that the server can bind that port number.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' Runs QueryEngine.exe under mono with the quoted executable path and the port as its
        ' arguments. Standard output is redirected so that the constructor can read from it.
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Root, "stubs", "QueryEngine", "bin", "Debug", "QueryEngine.exe") & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server writes its first line of output, so no test builds the URL into
        ' a call before then. The line's content is ignored.
        server.StandardOutput.ReadLine()
        Url = "http://127.0.0.1:" & port & "/QueryEngine/QueryEngineService200606DotNet.asmx"
    End Sub

    ''' <summary>
    ''' Called by xUnit after the last test of the class. The HasExited check stops Kill from being
    ''' called on a process that has already ended, which could throw.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not server.HasExited Then server.Kill()
    End Sub

End Class
