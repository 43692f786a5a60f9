' Declares two COM-visible dispatch interfaces. One passes string arguments to a provider. The
' other builds and opens a report from an ADO Recordset.
Imports System.Runtime.InteropServices
Imports ADODB

<ComVisible(True)>
<Guid("DDE927F6-8C0C-4870-872B-47FD0A9EF357")>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
Public Interface IComInteropProvider
    ''' <summary>
    ''' Fixed DispIds keep the dispatch numbers seen by late-bound callers stable.
    ''' </summary>
    <DispId(1)>
    Sub Initialise(args As String)
    <DispId(2)>
    Function GetString(args As String) As String
End Interface

<ComVisible(True)>
<Guid("1C1494DD-5585-4882-A0F7-364C4F0FCA6B")>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
Public Interface ICrystalReportInterop
    <DispId(1)>
    Sub Initialise(args As String)
    <DispId(2)>
    Function CreateReport(args As String, rs As Recordset) As Boolean
    <DispId(3)>
    Sub OpenReportViewer(args As String)
End Interface
