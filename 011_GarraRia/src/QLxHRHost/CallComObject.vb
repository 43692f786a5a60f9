' Client-side SOAP proxy for a remote web service that offers three operations: an XML request
' that sends a string and gets a replacement string back, writing a byte array to a path, and
' reading a byte array from a path. Each operation can be called three ways: a blocking call, a
' Begin/End pair built on the IAsyncResult pattern, and an event-based Async call that reports
' back through a completed event. The endpoint comes from application settings when the object is
' built. The constructor, the Url setter and the UseDefaultCredentials setter share one flag,
' which decides whether Windows default credentials are switched on or off automatically.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace QLxHRHost
    
    ''' <summary>
    ''' The binding name and namespace must match the service description, because every SOAP action
    ''' below is built from that namespace. The debugger step-through attribute makes the debugger
    ''' skip over these members when stepping.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CallComObjectSoap", [Namespace]:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject")>  _
    Public Class CallComObject
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has its own completion delegate. It is created on the first Async call
        ''' and then kept, so later calls reuse the same delegate instead of making a new one each
        ''' time.
        ''' </summary>
        Private HRRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WriteFileToDiskOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReadFileFromDiskOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Tells the Url setter whether the credential setting was chosen by a caller (True) or was
        ''' only a default set by the constructor (False). Only a default may be undone
        ''' automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url property runs the credential check in its setter.
            ' At this point MyBase.Url has not been set yet, so that check finds no local URL and
            ' changes nothing.
            Me.Url = My.MySettings.Default.QLHRWebParts_vostro_CallComObject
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
                ' Default credentials are switched off only when all three hold: the old URL was a
                ' local high-port URL, the caller never set credentials, and the new URL is not
                ' local. Moving from localhost:8080 to a remote host drops the credentials; moving
                ' from localhost:8080 to localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, even False, marks the choice as explicit, so the Url setter will
        ''' never override it afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HRRequestCompleted As HRRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event WriteFileToDiskCompleted As WriteFileToDiskCompletedEventHandler
        
        '''<remarks/>
        Public Event ReadFileFromDiskCompleted As ReadFileFromDiskCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject/HRRequest", RequestNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", ResponseNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub HRRequest(ByRef strXML As String)
            ' Invoke returns the response's output values in order. For this ByRef parameter,
            ' element 0 is the string sent back by the service, and it replaces the caller's
            ' variable.
            Dim results() As Object = Me.Invoke("HRRequest", New Object() {strXML})
            strXML = CType(results(0),String)
        End Sub
        
        '''<remarks/>
        Public Function BeginHRRequest(ByVal strXML As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The IAsyncResult returned here must later be passed to EndHRRequest to collect the
            ' result, and any exception raised by the call is thrown from there.
            Return Me.BeginInvoke("HRRequest", New Object() {strXML}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndHRRequest(ByVal asyncResult As System.IAsyncResult, ByRef strXML As String)
            Dim results() As Object = Me.EndInvoke(asyncResult)
            strXML = CType(results(0),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HRRequestAsync(ByVal strXML As String)
            Me.HRRequestAsync(strXML, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HRRequestAsync(ByVal strXML As String, ByVal userState As Object)
            ' The delegate is created only once and then reused.
            If (Me.HRRequestOperationCompleted Is Nothing) Then
                Me.HRRequestOperationCompleted = AddressOf Me.OnHRRequestOperationCompleted
            End If
            ' When the call finishes, the base class passes an InvokeCompletedEventArgs to the
            ' delegate. The userState value travels with it, which lets the caller match replies
            ' to requests and cancel them by state.
            Me.InvokeAsync("HRRequest", New Object() {strXML}, Me.HRRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnHRRequestOperationCompleted(ByVal arg As Object)
            ' HRRequestCompletedEvent is the hidden field Visual Basic keeps behind the event. If
            ' nothing has subscribed, the reply and any error are dropped without notice.
            If (Not (Me.HRRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied from the base arguments as
                ' they are. An error or a cancellation is carried inside the event arguments, not
                ' thrown.
                RaiseEvent HRRequestCompleted(Me, New HRRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject/WriteFileToDisk", RequestNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", ResponseNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WriteFileToDisk(ByVal path As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal input() As Byte) As Boolean
            ' The byte array goes out as a base64Binary XML element, as declared on the parameter.
            ' The result is the Boolean the service returns.
            Dim results() As Object = Me.Invoke("WriteFileToDisk", New Object() {path, input})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginWriteFileToDisk(ByVal path As String, ByVal input() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("WriteFileToDisk", New Object() {path, input}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndWriteFileToDisk(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' Same result handling as the blocking WriteFileToDisk, but the call completes on the
            ' IAsyncResult from BeginWriteFileToDisk.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub WriteFileToDiskAsync(ByVal path As String, ByVal input() As Byte)
            Me.WriteFileToDiskAsync(path, input, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub WriteFileToDiskAsync(ByVal path As String, ByVal input() As Byte, ByVal userState As Object)
            If (Me.WriteFileToDiskOperationCompleted Is Nothing) Then
                Me.WriteFileToDiskOperationCompleted = AddressOf Me.OnWriteFileToDiskOperationCompleted
            End If
            Me.InvokeAsync("WriteFileToDisk", New Object() {path, input}, Me.WriteFileToDiskOperationCompleted, userState)
        End Sub
        
        Private Sub OnWriteFileToDiskOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the Boolean result is dropped, just as for HRRequest.
            If (Not (Me.WriteFileToDiskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WriteFileToDiskCompleted(Me, New WriteFileToDiskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject/ReadFileFromDisk", RequestNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", ResponseNamespace:="http://Drarovik-systems.co.uk/QLxHRRequests/CallComObject", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadFileFromDisk(ByVal path As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The response element is decoded from base64 back into a byte array, and element 0 is
            ' that array.
            Dim results() As Object = Me.Invoke("ReadFileFromDisk", New Object() {path})
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Function BeginReadFileFromDisk(ByVal path As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ReadFileFromDisk", New Object() {path}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndReadFileFromDisk(ByVal asyncResult As System.IAsyncResult) As Byte()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReadFileFromDiskAsync(ByVal path As String)
            Me.ReadFileFromDiskAsync(path, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReadFileFromDiskAsync(ByVal path As String, ByVal userState As Object)
            If (Me.ReadFileFromDiskOperationCompleted Is Nothing) Then
                Me.ReadFileFromDiskOperationCompleted = AddressOf Me.OnReadFileFromDiskOperationCompleted
            End If
            Me.InvokeAsync("ReadFileFromDisk", New Object() {path}, Me.ReadFileFromDiskOperationCompleted, userState)
        End Sub
        
        Private Sub OnReadFileFromDiskOperationCompleted(ByVal arg As Object)
            ' The byte array returned by the service reaches the caller only through the event
            ' arguments. If nothing has subscribed, it is dropped.
            If (Not (Me.ReadFileFromDiskCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReadFileFromDiskCompleted(Me, New ReadFileFromDiskCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This cancels a pending Async call that was started with the same userState object.
            ' Calls started with no userState pass Nothing.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((Not (url) Is Nothing)  _
                        AndAlso (Not (url) Is String.Empty)) Then
                Dim wsUri As System.Uri = New System.Uri(url)
                If ((wsUri.Port >= 1024)  _
                            AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                    Return true
                End If
            End If
            Return false
        End Function
    End Class
    
End Namespace
