Option Strict Off
Option Explicit On

Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

''' <summary>
''' The HESA module's jobs (issue 22) on the seeded database (database/start.sh). Each runs in the
''' test driver (Driver/), which opens the desktop behind the licence check from a folder laid out
''' like run/ and opens the module's screens through the desktop's FormLauncher, against the query
''' engine stand-in (stubs/QueryEngine) that the tests start on a free port.
''' </summary>
Public Class HesaTests
    Implements IClassFixture(Of QueryEngineFixture)

    Private ReadOnly engine As QueryEngineFixture

    Public Sub New(ByVal engine As QueryEngineFixture)
        Me.engine = engine
    End Sub

    Private Function Drive(ByVal job As String) As Dictionary(Of String, String)
        Dim driver As String = Path.Combine(QueryEngineFixture.Root, "tests", "IXVITRA.Tests", "Driver", "bin", "Debug", "IXVITRA.TestDriver.exe")
        Dim start As New ProcessStartInfo("mono", """" & driver & """ " & job & " " & engine.Url) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = Path.GetDirectoryName(driver)}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim results As New Dictionary(Of String, String)
        Using run As Process = Process.Start(start)
            Dim errors As Threading.Tasks.Task(Of String) = run.StandardError.ReadToEndAsync()
            Dim output As String = run.StandardOutput.ReadToEnd()
            Assert.True(run.WaitForExit(120000), job & " did not finish")
            Assert.True(run.ExitCode = 0, driver & ": " & output & errors.Result)
            For Each line As String In output.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim at As Integer = line.IndexOf("="c)
                If at > 0 Then results(line.Substring(0, at)) = line.Substring(at + 1).TrimEnd(ControlChars.Cr)
            Next
        End Using
        Return results
    End Function

    <Fact>
    Public Sub SystemDefinitionsAreSaved()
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
        Assert.Equal("2", results("rows"))
        Assert.Equal("Refreshed,2", results("refreshed"))
    End Sub

End Class

''' <summary>The query engine stand-in on a free port of 127.0.0.1 for the tests of this class.</summary>
Public Class QueryEngineFixture
    Implements IDisposable

    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(QueryEngineFixture).Assembly.CodeBase).LocalPath), "..", "..", "..", ".."))
    Public ReadOnly Url As String
    Private ReadOnly server As Process

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Root, "stubs", "QueryEngine", "bin", "Debug", "QueryEngine.exe") & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        Url = "http://127.0.0.1:" & port & "/QueryEngine/QueryEngineService200606DotNet.asmx"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not server.HasExited Then server.Kill()
    End Sub

End Class
