' Sends one remote SOAP operation, HRRequest, which takes an XML string and a Windows user ID and
' returns a new XML string. CallComObject reads its endpoint from application settings when it is
' built. It also records whether the credential choice came from a caller. Because of that record,
' moving the address off a local high-port host switches default credentials off only when they
' had been switched on automatically. The asynchronous path sends the framework's completion
' callback through one private handler, which raises HRRequestCompleted with an
' HRRequestCompletedEventArgs holding the result array, error, cancellation flag and user state.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace QKxHRHost
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CallComObjectSoap", [Namespace]:="http://hrvendor.example/QLxHRRequests/CallComObject")>  _
    Public Class CallComObject
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Built on the first asynchronous call and reused after that, so every InvokeAsync passes
        ''' the same delegate.
        ''' </summary>
        Private HRRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set to False only when the constructor turned on default credentials for a local
        ''' address. While False, a Url change to a non-local address turns them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = Global.GarraRia.My.MySettings.Default.GarraRia_QKxHRHost_CallComObject
            ' Example: a configured address on host localhost with port 8080 passes the check,
            ' since 8080 is at least 1024, so default credentials go on and the flag stays False.
            ' Any other address leaves credentials unchanged and sets the flag.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old address is local, the credentials are
                ' still automatic, and the new address is not local. Moving from localhost port
                ' 8080 to a remote host clears them, but a value the caller set through
                ' UseDefaultCredentials is kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes through MyBase so the shadowing setter does not mark the choice as
                    ' explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, stops later Url changes from
                ' resetting credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event HRRequestCompleted As HRRequestCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://hrvendor.example/QLxHRRequests/CallComObject/HRRequest", RequestNamespace:="http://hrvendor.example/QLxHRRequests/CallComObject", ResponseNamespace:="http://hrvendor.example/QLxHRRequests/CallComObject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub HRRequest(ByRef strXML As String, ByVal windowsUserID As String)
            ' The arguments go in the order the operation declares. results(0) holds the returned
            ' string, which overwrites the caller's strXML through ByRef.
            Dim results() As Object = Me.Invoke("HRRequest", New Object() {strXML, windowsUserID})
            strXML = CType(results(0),String)
        End Sub
        
        Public Overloads Sub HRRequestAsync(ByVal strXML As String, ByVal windowsUserID As String)
            Me.HRRequestAsync(strXML, windowsUserID, Nothing)
        End Sub
        
        Public Overloads Sub HRRequestAsync(ByVal strXML As String, ByVal windowsUserID As String, ByVal userState As Object)
            If (Me.HRRequestOperationCompleted Is Nothing) Then
                Me.HRRequestOperationCompleted = AddressOf Me.OnHRRequestOperationCompleted
            End If
            ' Returns at once. Because this overload takes strXML ByVal, the returned XML arrives
            ' only through HRRequestCompleted and its strXML property.
            Me.InvokeAsync("HRRequest", New Object() {strXML, windowsUserID}, Me.HRRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnHRRequestOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is dropped and nothing is raised.
            If (Not (Me.HRRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HRRequestCompleted(Me, New HRRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for host localhost, in any letter case, with a port of 1024 or higher.
        ''' Nothing or an empty string gives False, and localhost on port 80 gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HRRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property strXML() As String
            Get
                ' Throws when the call failed or was cancelled, so strXML is read from results
                ' only for a completed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
