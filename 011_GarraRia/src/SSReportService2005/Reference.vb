Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SSReportService2005

    ''' <summary>
    ''' Client proxy for the report server's ReportService2005 SOAP endpoint, with the one
    ''' operation ReportService2005.vb calls (ListChildren). The endpoint comes from application settings.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"), _
     WebServiceBindingAttribute(Name:="ReportingService2005Soap", [Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")> _
    Public Class ReportingService2005
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first ListChildrenAsync call and then reused, so every background call
        ''' completes through the same callback.
        ''' </summary>
        Private ListChildrenOperationCompleted As System.Threading.SendOrPostCallback

        Public Sub New()
            MyBase.New()
            ' The endpoint is read once, on construction; pointing the client at another report
            ' server takes only a settings change, and an instance made before the change keeps
            ' its old Url.
            Me.Url = My.MySettings.Default.GarraRia_SSRSWebService_ReportingService2005
        End Sub

        ''' <summary>
        ''' InvokeAsync raises this through the synchronization context current when
        ''' ListChildrenAsync was called, so a call started on the UI thread can update controls
        ''' from the handler.
        ''' </summary>
        Public Event ListChildrenCompleted As ListChildrenCompletedEventHandler

        ''' <summary>
        ''' The SOAP action and namespaces must match the server's contract exactly; with Wrapped
        ''' and Literal the arguments go as child elements named Item and Recursive, so renaming a
        ''' parameter changes the request.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices/ListChildren", RequestNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function ListChildren(ByVal Item As String, ByVal Recursive As Boolean) As <XmlArrayAttribute("CatalogItems")> CatalogItem()
            ' Blocks until the reply arrives; a SOAP fault comes back as a SoapException, and
            ' element 0 holds the CatalogItems array.
            Dim results() As Object = Me.Invoke("ListChildren", New Object() {Item, Recursive})
            Return CType(results(0), CatalogItem())
        End Function

        Public Sub ListChildrenAsync(ByVal Item As String, ByVal Recursive As Boolean)
            If (Me.ListChildrenOperationCompleted Is Nothing) Then
                Me.ListChildrenOperationCompleted = AddressOf Me.OnListChildrenOperationCompleted
            End If
            Me.InvokeAsync("ListChildren", New Object() {Item, Recursive}, Me.ListChildrenOperationCompleted, Nothing)
        End Sub

        ''' <summary>
        ''' Hands the base class's error and cancel flag on to the event data, so reading Result in
        ''' a handler throws instead of returning a half-filled array.
        ''' </summary>
        Private Sub OnListChildrenOperationCompleted(ByVal arg As Object)
            Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
            RaiseEvent ListChildrenCompleted(Me, New ListChildrenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
    End Class

    <XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")> _
    Public Class CatalogItem
        ''' <summary>
        ''' Elements of the reply that have no field here are skipped when the reply is
        ''' deserialized.
        ''' </summary>
        Public Name As String
        Public Path As String
        ''' <summary>
        ''' Filled by matching the element text to a member name of ItemTypeEnum; a type name
        ''' missing from the enum makes deserialization of the whole reply fail.
        ''' </summary>
        Public Type As ItemTypeEnum
        Public Hidden As Boolean
    End Class

    <XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/2005/06/30/reporting/reportingservices")> _
    Public Enum ItemTypeEnum
        Unknown
        Folder
        Report
        Resource
        LinkedReport
        DataSource
        Model
    End Enum

    Public Delegate Sub ListChildrenCompletedEventHandler(ByVal sender As Object, ByVal e As ListChildrenCompletedEventArgs)

    Public Class ListChildrenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CatalogItem()
            Get
                ' Throws the call's error, or InvalidOperationException when it was cancelled,
                ' before the array is read.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), CatalogItem())
            End Get
        End Property
    End Class

End Namespace
