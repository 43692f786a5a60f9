Imports System.IO
Imports DynamicsNavServer

''' <summary>Starts the NAV stand-in in-process on 127.0.0.1 with a copy of its data file and points the example at it.</summary>
Public Class NavFixture
    Implements IDisposable

    Public ReadOnly DataFile As String = Path.Combine(Path.GetTempPath(), "EldaTroTests_" & Guid.NewGuid().ToString("N") & ".xml")
    Private ReadOnly server As NavServer

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NavData.xml"), DataFile)
        server = New NavServer(DataFile, 19047, 19048)
        server.Start()
        ' Employees.GetAllAsADOXML dumps its methods to c:\temp, which the code expects to exist.
        Directory.CreateDirectory("c:/temp")
        EldaTroExample.Example.NavWebServices = "http://127.0.0.1:19047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/"
    End Sub

    ''' <summary>The records the stand-in holds for a page, as written to its data file.</summary>
    Public Function Records(ByVal page As String) As List(Of XElement)
        Return XElement.Load(DataFile).Elements("Page").Where(Function(p) p.@name = page).Elements().ToList()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
        File.Delete(DataFile)
    End Sub
End Class
