Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SSReportService2010

    ''' <summary>
    ''' Client proxy for the report server's ReportService2005 SOAP endpoint, with the one
    ''' operation ReportService2010.vb calls (ListChildren). The endpoint comes from application settings.
    ''' </summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"), _
     WebServiceBindingAttribute(Name:="ReportingService2010Soap", [Namespace]:="http://schemas.microsoft.com/sqlserver/reporting/2010/03/01/ReportServer")> _
    Public Class ReportingService2010
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Built lazily by ListChildrenAsync and reused for every later background call on this
        ''' instance.
        ''' </summary>
        Private ListChildrenOperationCompleted As System.Threading.SendOrPostCallback

        Public Sub New()
            MyBase.New()
            ' Read once from application settings when the client is built.
            Me.Url = My.MySettings.Default.GarraRia_SSReportService2010_ReportingService2010
        End Sub

        ''' <summary>
        ''' Raised through the synchronization context captured when the background call began.
        ''' </summary>
        Public Event ListChildrenCompleted As ListChildrenCompletedEventHandler

        ''' <summary>
        ''' SOAP action and namespaces must match the server's contract; in the wrapped literal
        ''' request the arguments are sent as elements named ItemPath and Recursive.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://schemas.microsoft.com/sqlserver/reporting/2010/03/01/ReportServer/ListChildren", RequestNamespace:="http://schemas.microsoft.com/sqlserver/reporting/2010/03/01/ReportServer", ResponseNamespace:="http://schemas.microsoft.com/sqlserver/reporting/2010/03/01/ReportServer", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function ListChildren(ByVal ItemPath As String, ByVal Recursive As Boolean) As <XmlArrayAttribute("CatalogItems")> CatalogItem()
            ' Synchronous; a SOAP fault surfaces as a SoapException, otherwise element 0 is the
            ' array of items.
            Dim results() As Object = Me.Invoke("ListChildren", New Object() {ItemPath, Recursive})
            Return CType(results(0), CatalogItem())
        End Function

        Public Sub ListChildrenAsync(ByVal ItemPath As String, ByVal Recursive As Boolean)
            If (Me.ListChildrenOperationCompleted Is Nothing) Then
                Me.ListChildrenOperationCompleted = AddressOf Me.OnListChildrenOperationCompleted
            End If
            ' The user state is always Nothing, so handlers can't tell one pending call from
            ' another by it.
            Me.InvokeAsync("ListChildren", New Object() {ItemPath, Recursive}, Me.ListChildrenOperationCompleted, Nothing)
        End Sub

        Private Sub OnListChildrenOperationCompleted(ByVal arg As Object)
            Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
            ' Passes the error and cancel flag on, so Result throws when the call failed or was
            ' cancelled.
            RaiseEvent ListChildrenCompleted(Me, New ListChildrenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
    End Class

    <XmlTypeAttribute([Namespace]:="http://schemas.microsoft.com/sqlserver/reporting/2010/03/01/ReportServer")> _
    Public Class CatalogItem
        Public Name As String
        Public Path As String
        ''' <summary>
        ''' Kept as text rather than an enum, so item types the client does not know still
        ''' deserialize; callers compare strings such as "Report" or "Folder".
        ''' </summary>
        Public TypeName As String
        Public Hidden As Boolean
    End Class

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
                ' Throws the stored error, or InvalidOperationException when cancelled, before
                ' results is touched.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), CatalogItem())
            End Get
        End Property
    End Class

End Namespace
