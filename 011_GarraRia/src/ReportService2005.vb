' Adapts the ReportingService2005 web service proxy to IReportService by turning catalog listings
' into lists of ReportService.CatalogItem that hold only visible reports. ListReports queries the
' service and returns the list directly. ListReportsAsync starts a background query, and
' ListChildrenCompleted filters the same way and delivers the result through the
' ListReportsCompleted event. Credentials and URL are read from and written to the proxy itself.
' Disposing the wrapper disposes the proxy.
Imports GarraRia.SSReportService2005
''' <summary>
''' Wrapper class for the web service.
''' </summary>
''' <remarks></remarks>
Public Class ReportService2005
    Implements IReportService, IDisposable

    Public Event ListReportsCompleted As ReportService.ListReportsCompletedHandler Implements IReportService.ListReportsCompleted

    Private ssRS As New GarraRia.SSReportService2005.ReportingService2005

    Public Sub ListReportsAsync(itemPath As String, recursive As Boolean) Implements IReportService.ListReportsAsync
        ' Removing the handler first means that calling this repeatedly never attaches a
        ' duplicate, so one completion raises the event only once.
        RemoveHandler ssRS.ListChildrenCompleted, AddressOf Me.ListChildrenCompleted
        AddHandler ssRS.ListChildrenCompleted, AddressOf Me.ListChildrenCompleted
        ssRS.ListChildrenAsync(itemPath, recursive)
    End Sub

    Public Function ListReports(itemPath As String, recursive As Boolean) As List(Of ReportService.CatalogItem) Implements IReportService.ListReports

        Dim bl As ssReportService2005.CatalogItem() = ssRS.ListChildren(itemPath, recursive)

        ' No children at all gives Nothing; children that include no visible reports give an empty
        ' list.
        If bl.Length = 0 Then
            Return Nothing
        End If

        Dim oList As New List(Of ReportService.CatalogItem)

        For Each rep In bl
            ' Example: a folder, a hidden report and a visible report give a list with one entry,
            ' built from the visible report's name and path.
            If (rep.Type = ssReportService2005.ItemTypeEnum.Report And rep.Hidden = False) Then
                oList.Add(New ReportService.CatalogItem(rep.Name, rep.Path))
            End If
        Next

        Return oList

    End Function

    ''' <summary>
    ''' List children call back - converts types - build up list of reports only and fires call back event
    ''' </summary>
    Private Sub ListChildrenCompleted(sender As Object, e As ssReportService2005.ListChildrenCompletedEventArgs)

        ' Callers get Nothing both on a service error and on an empty listing, so they cannot tell
        ' the two apart.
        If e.Error IsNot Nothing Then
            RaiseEvent ListReportsCompleted(sender, Nothing)
            Exit Sub
        End If

        Dim bl As ssReportService2005.CatalogItem() = e.Result

        If bl.Length = 0 Then
            RaiseEvent ListReportsCompleted(sender, Nothing)
            Exit Sub
        End If

        Dim oList As New List(Of ReportService.CatalogItem)

        For Each rep In bl
            If (rep.Type = ssReportService2005.ItemTypeEnum.Report And rep.Hidden = False) Then
                oList.Add(New ReportService.CatalogItem(rep.Name, rep.Path))
            End If
        Next

        ' The sender forwarded here is the one passed in by the proxy's completion event.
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
        ' The proxy is disposed at most once, and only on an explicit Dispose call.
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
