' Wraps the ReportingService2010 web service proxy behind IReportService, so callers get the same
' ReportService.CatalogItem lists as with the 2005 wrapper. Items are kept only when their
' TypeName is "Report" and they are not hidden. A trailing ".rdl" is dropped from each kept name.
' ListReports returns the list directly. ListReportsAsync starts a background query, and
' ListChildrenCompleted filters the same way and delivers the result through ListReportsCompleted.
' Credentials and URL read from and write to the proxy, and disposing the wrapper disposes it.
Imports GarraRia.SSReportService2005
Imports GarraRia.SSReportService2010
Public Class ReportService2010
    Implements IReportService, IDisposable

    Public Event ListReportsCompleted As ReportService.ListReportsCompletedHandler Implements IReportService.ListReportsCompleted
    Private ssRS As New GarraRia.SSReportService2010.ReportingService2010

    Public Function ListReports(itemPath As String, recursive As Boolean) As System.Collections.Generic.List(Of ReportService.CatalogItem) Implements IReportService.ListReports

        Dim bl As ssReportService2010.CatalogItem() = ssRS.ListChildren(itemPath, recursive)

        ' An empty listing gives Nothing, while a listing with no visible reports gives an empty
        ' list.
        If bl.Length = 0 Then
            Return Nothing
        End If

        Dim oList As New List(Of ReportService.CatalogItem)

        For Each rep In bl
            ' TypeName is compared as a case-sensitive string, so only the exact text "Report"
            ' qualifies.
            If (rep.TypeName = "Report" And rep.Hidden = False) Then
                ' Drops a trailing ".rdl" extension from the name; other names are kept whole.
                oList.Add(New ReportService.CatalogItem(If(rep.Name.EndsWith(".rdl", StringComparison.OrdinalIgnoreCase), rep.Name.Substring(0, rep.Name.Length - 4), rep.Name), rep.Path))
            End If
        Next

        Return oList

    End Function

    Public Sub ListReportsAsync(itemPath As String, recursive As Boolean) Implements IReportService.ListReportsAsync
        ' The handler is removed before it is added, so it is attached only once.
        RemoveHandler ssRS.ListChildrenCompleted, AddressOf Me.ListChildrenCompleted
        AddHandler ssRS.ListChildrenCompleted, AddressOf Me.ListChildrenCompleted
        ssRS.ListChildrenAsync(itemPath, recursive)
    End Sub

    ''' <summary>
    ''' List children call back - converts types - build up list of reports only and fires call back event
    ''' </summary>
    Private Sub ListChildrenCompleted(ByVal sender As Object, ByVal e As ssReportService2010.ListChildrenCompletedEventArgs)

        ' On a service error the event still fires, with Nothing in place of the list, the same as
        ' for an empty result.
        If e.Error IsNot Nothing Then
            RaiseEvent ListReportsCompleted(sender, Nothing)
            Exit Sub
        End If

        Dim bl As ssReportService2010.CatalogItem() = e.Result

        If bl.Length = 0 Then
            RaiseEvent ListReportsCompleted(sender, Nothing)
            Exit Sub
        End If

        Dim oList As New List(Of ReportService.CatalogItem)

        For Each rep In bl
            ' Hidden reports and every non-report item, such as folders or data sources, are
            ' skipped.
            If (rep.TypeName = "Report" And rep.Hidden = False) Then
                ' Example: "Sales.RDL" becomes "Sales" because the check ignores case, while
                ' "Sales" stays "Sales"; the path is always kept in full.
                oList.Add(New ReportService.CatalogItem(If(rep.Name.EndsWith(".rdl", StringComparison.OrdinalIgnoreCase), rep.Name.Substring(0, rep.Name.Length - 4), rep.Name), rep.Path))
            End If
        Next

        ' Subscribers receive the proxy's sender, not this wrapper.
        RaiseEvent ListReportsCompleted(sender, oList)

    End Sub

    Public Property Credentials As System.Net.ICredentials Implements IReportService.Credentials
        Get
            Return ssRS.Credentials
        End Get
        Set(value As System.Net.ICredentials)
            ssRS.Credentials = value
        End Set
    End Property

    Public Property URL As String Implements IReportService.URL
        Get
            Return ssRS.Url
        End Get
        Set(value As String)
            ssRS.Url = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag makes repeated Dispose calls dispose the proxy only once.
        If Not Me.disposedValue Then
            If disposing Then
                ssRS.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
