Option Strict Off
Option Explicit On

''' <summary>Levels of a LogEntry, as Logger.Log maps them to log4net.</summary>
Public Enum LogLevel
    DEBUG
    INFO
    WARN
    [ERROR]
    FATAL
End Enum

''' <summary>An update object of a module: one XML argument string in, results written back into it.</summary>
Public Interface IUpdateObject
    Function Transaction(ByRef strData As String) As Boolean
End Interface

''' <summary>A report server client (SSRS 2005 or 2010 endpoint).</summary>
Public Interface IReportService
    Event ListReportsCompleted As ReportService.ListReportsCompletedHandler
    Function ListReports(itemPath As String, recursive As Boolean) As List(Of ReportService.CatalogItem)
    Sub ListReportsAsync(itemPath As String, recursive As Boolean)
    Property Credentials As System.Net.ICredentials
    Property URL As String
End Interface

Public Interface IHolidaysData
    Property mstrEMP_ID As String
    Property mstrCODE_ID As String
    Property mstrHOURS As String
    Sub SyncData()
    Function ExtractData(list As Boolean) As List(Of HolidayBalance)
    Sub UpdateData(lstHolidayBalance As List(Of HolidayBalance))
    Sub UpdateData(rsHolidayBalance As ADODB.Recordset)
End Interface

Public Interface IRequestValidator
    Property mintErrorCode As Integer
    Property mstrErrorMessage As String
    Property mdtcErrorCodes As Dictionary(Of Integer, String)
End Interface

''' <summary>A request that DotNetCallIn runs: Request does the work, Result tells whether it worked.</summary>
Public MustInherit Class RequestHandler
    Public MustOverride Sub Request(ByVal args As String)
    Public MustOverride Function Result() As Boolean
End Class

Public Class ValueChangedEventArgs
    Inherits EventArgs

    Public ReadOnly OldValue As String
    Public ReadOnly NewValue As String

    Public Sub New(ByVal strOldValue As String, ByVal strNewValue As String)
        OldValue = strOldValue
        NewValue = strNewValue
    End Sub
End Class

Namespace Modules

    ''' <summary>A module of the desktop: its assembly, layout (BBL) and report key.</summary>
    Public Interface IDrarovikModule
        Function GetAssembly() As System.Reflection.Assembly
        Function GetAssemblyPath() As String
        Function GetBBLFileName() As String
        Function GetDirectoryName() As String
        Function GetNamespace() As String
        Function GetReportKey() As String
        ReadOnly Property BBL As DrarovikModule
        ReadOnly Property HasDockedForms As Boolean
    End Interface

End Namespace
