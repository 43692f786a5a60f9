' Exposes an employee-qualifications web service to COM clients. Initialise creates the shared
' proxy with its address and credentials, and both read methods query it through ReadMultiple, so
' Initialise must run first.
Option Strict Off
Option Explicit On

Imports System.Net

''' <summary>
''' The GUID constants fix the COM identities of the class, its interface and its events.
''' </summary>
<ComClass(EmployeeQualfications.ClassId, EmployeeQualfications.InterfaceId, EmployeeQualfications.EventsId)> _
Public Class EmployeeQualfications
#Region "COM GUIDs"
    Public Const ClassId As String = "8C7A5B76-BB3D-4b21-A75B-89DD959A3BC1"
    Public Const InterfaceId As String = "BF5D1A28-3775-455e-B614-8122AE0B6DD4"
    Public Const EventsId As String = "524A0438-6251-42e1-B63E-F1D2CB9AFFB5"
#End Region

    Private service As EmployeeQualificationsService.EmployeeQualifications_Service

    ''' <summary>
    ''' Always returns True, and calling it again replaces the proxy.
    ''' </summary>
    Public Function Initialise(ByVal url As String, ByVal user As String, ByVal password As String, ByVal domain As String) As Boolean
        service = New EmployeeQualificationsService.EmployeeQualifications_Service
        service.Url = url
        service.Credentials = New System.Net.NetworkCredential(user, password, domain)
        Return True
    End Function

    Public Function GetAllForEmployee(ByVal empId As String) As EmployeeQualificationsService.EmployeeQualifications()
        ' A single filter limits the results to rows whose Employee_No matches empId.
        Dim filters(0) As EmployeeQualificationsService.EmployeeQualifications_Filter
        filters(0) = New EmployeeQualificationsService.EmployeeQualifications_Filter
        filters(0).Field = EmployeeQualificationsService.EmployeeQualifications_Fields.Employee_No
        filters(0).Criteria = empId
        Return service.ReadMultiple(filters, String.Empty, 0)
    End Function

    Public Function GetAll() As EmployeeQualificationsService.EmployeeQualifications()
        ' Passing Nothing as the filter list reads without any restriction.
        Return service.ReadMultiple(Nothing, String.Empty, 0)
    End Function

End Class
