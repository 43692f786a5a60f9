' Calls a remote SOAP job service over HTTP. Each remote operation is exposed as a blocking
' function plus two asynchronous overloads that report back through an event. A blocking call
' packs its arguments into an object array, passes it with the operation name to the inherited
' Invoke, and casts the first returned element to the declared result type. An asynchronous call
' creates a SendOrPostCallback for its operation the first time it is used, hands it to
' InvokeAsync, and that callback wraps the InvokeCompletedEventArgs in an operation-specific
' argument before raising the matching Completed event. The endpoint comes from application
' settings, and the shadowed Url and UseDefaultCredentials properties share one flag, so that
' default credentials switched on automatically for a localhost endpoint on a high port are
' switched off again when the client moves to another host, unless the caller set them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.eteach.betaeteachapi
    
    ''' <summary>
    ''' WebServiceBindingAttribute ties the class to one named binding and namespace of the service
    ''' description. DebuggerStepThrough makes the debugger step over these members, and
    ''' DesignerCategory "code" makes the file open as code rather than on a designer surface.
    ''' Inheriting SoapHttpClientProtocol supplies Invoke, InvokeAsync, CancelAsync and the HTTP
    ''' settings that every method below relies on.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Api_Jobs_ManageSoap", [Namespace]:="http://www.eteach.com/Api/Jobs")>  _
    Public Class Api_Jobs_Manage
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegate for asynchronous SubmitJobs calls. It stays Nothing until the first
        ''' SubmitJobsAsync call creates it, and it is then reused for every later call. Each of the
        ''' OperationCompleted fields below follows the same pattern for its own operation, so one
        ''' operation's completions are never routed to another operation's event.
        ''' </summary>
        Private SubmitJobsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetManagedEmployersListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRoleListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSubjectListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetApplicationFormListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFacultyListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPhaseListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCountyListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLEAListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCountryListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetAllListsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetJobDocumentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadJobDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteJobDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompleteJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ArchiveJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetApplicationDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVacancyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVacancyDocumentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BrowseAllJobsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BrowseJobsFilterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the current UseDefaultCredentials value counts as chosen by the caller.
        ''' While it is False, the Url setter may turn default credentials off by itself. Once it is
        ''' True, Url changes leave the credential setting alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Points a new client at the address held in the application's settings and picks the
        ''' starting credential mode from that address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assigns through Me.Url rather than MyBase.Url, so the settings value passes
            ' through the shadowed setter before the flag is decided below.
            Me.Url = Global.GarraRia.My.MySettings.Default.GarraRia_com_eteach_betaeteachapi_Api_Jobs_Manage
            ' For example, a host of localhost on port 8080 takes the first branch. The same host
            ' on the default HTTP port 80 takes the Else branch, because the helper requires a
            ' port of 1024 or above.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The order matters here. Setting UseDefaultCredentials through the shadowed
                ' property on the previous line marks the flag True, so this line has to reset it
                ' to False. That marks the choice as automatic, which lets a later move to a
                ' non-local Url undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting address counts as an explicit choice. The Url setter only
                ' acts while the flag is False, so later Url changes never adjust credentials for
                ' this client unless the flag is reset.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url instead of overriding it. This getter and setter run only
        ''' when the object is used through an Api_Jobs_Manage reference. Through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference, the base property is reached
        ''' directly and the credential check below is skipped.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold. Trace: the client is built with localhost on port
                ' 8080, so the flag is False and credentials are True. Setting a Url on another
                ' host passes every test and turns credentials off. Setting localhost again
                ' afterwards does nothing, because the base Url is by then non-local, so
                ' credentials stay off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase.UseDefaultCredentials, not the shadowed property. The
                    ' flag therefore stays False. Going through Me would record this automatic
                    ' reset as if the caller had chosen it.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The test above reads the old address from MyBase.Url, so storing the new address
                ' has to come after it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, True or False, marks the value as the caller's
        ''' own. After that, the Url setter never changes it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' The flag is set after the base value is written. The constructor relies on this
                ' when it overwrites the flag on its next line.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by the matching OperationCompleted callback when an asynchronous call ends,
        ''' whether with a result, an error or a cancellation. The sender is this client. If no
        ''' handler is attached, the completion is dropped without building event arguments.
        ''' </summary>
        Public Event SubmitJobsCompleted As SubmitJobsCompletedEventHandler
        
        Public Event GetManagedEmployersListCompleted As GetManagedEmployersListCompletedEventHandler
        
        Public Event GetRoleListCompleted As GetRoleListCompletedEventHandler
        
        Public Event GetSubjectListCompleted As GetSubjectListCompletedEventHandler
        
        Public Event GetApplicationFormListCompleted As GetApplicationFormListCompletedEventHandler
        
        Public Event GetFacultyListCompleted As GetFacultyListCompletedEventHandler
        
        Public Event GetPhaseListCompleted As GetPhaseListCompletedEventHandler
        
        Public Event GetCountyListCompleted As GetCountyListCompletedEventHandler
        
        Public Event GetLEAListCompleted As GetLEAListCompletedEventHandler
        
        Public Event GetCountryListCompleted As GetCountryListCompletedEventHandler
        
        Public Event GetAllListsCompleted As GetAllListsCompletedEventHandler
        
        Public Event GetJobDocumentsCompleted As GetJobDocumentsCompletedEventHandler
        
        Public Event UploadJobDocumentCompleted As UploadJobDocumentCompletedEventHandler
        
        Public Event DeleteJobDocumentCompleted As DeleteJobDocumentCompletedEventHandler
        
        Public Event CompleteJobCompleted As CompleteJobCompletedEventHandler
        
        Public Event ArchiveJobCompleted As ArchiveJobCompletedEventHandler
        
        Public Event GetApplicationDetailCompleted As GetApplicationDetailCompletedEventHandler
        
        Public Event GetVacancyCompleted As GetVacancyCompletedEventHandler
        
        Public Event GetVacancyDocumentsCompleted As GetVacancyDocumentsCompletedEventHandler
        
        Public Event BrowseAllJobsCompleted As BrowseAllJobsCompletedEventHandler
        
        Public Event BrowseJobsFilterCompleted As BrowseJobsFilterCompletedEventHandler
        
        ''' <summary>
        ''' Literal use with the Wrapped parameter style makes the request body a single element
        ''' named after the operation, in the request namespace given here. That element holds one
        ''' child element per parameter, in declaration order, and the response is unwrapped the
        ''' same way. jobXml is a String, so any markup in it is escaped as text inside its element
        ''' rather than sent as child elements. The first argument is the SOAPAction value sent with
        ''' the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/SubmitJobs", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitJobs(ByVal svcKey As String, ByVal jobXml As String) As System.Xml.XmlNode
            ' Invoke finds this method's SOAP settings by the name string. The string must
            ' therefore match the function's own name exactly, and the array must list the
            ' arguments in parameter order. The call blocks until the response arrives, and a SOAP
            ' fault from the service surfaces as a SoapException thrown here.
            Dim results() As Object = Me.Invoke("SubmitJobs", New Object() {svcKey, jobXml})
            ' Element 0 holds the return value. This operation has no ByRef parameters, so nothing
            ' else in the array is read. The node is returned as received, and any parsing is left
            ' to the caller.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Shorthand for the overload below with Nothing as userState. It suits callers that do not
        ''' need to tell overlapping completions apart in the handler.
        ''' </summary>
        Public Overloads Sub SubmitJobsAsync(ByVal svcKey As String, ByVal jobXml As String)
            Me.SubmitJobsAsync(svcKey, jobXml, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without waiting for the response. The outcome arrives later through
        ''' SubmitJobsCompleted, whose arguments carry this userState, so a handler can match the
        ''' completion to the call that started it.
        ''' </summary>
        Public Overloads Sub SubmitJobsAsync(ByVal svcKey As String, ByVal jobXml As String, ByVal userState As Object)
            ' Creates the delegate only on the first asynchronous SubmitJobs call and stores it
            ' for later calls, so repeated calls do not allocate a new one.
            If (Me.SubmitJobsOperationCompleted Is Nothing) Then
                Me.SubmitJobsOperationCompleted = AddressOf Me.OnSubmitJobsOperationCompleted
            End If
            ' InvokeAsync serializes the same argument array as the blocking call, using the
            ' metadata of the SubmitJobs function found by this name. It captures the
            ' synchronization context that is current here, so the callback is posted back to it;
            ' a UI caller therefore receives the event on its own thread.
            Me.InvokeAsync("SubmitJobs", New Object() {svcKey, jobXml}, Me.SubmitJobsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context when the call ends. arg is the InvokeCompletedEventArgs
        ''' built by InvokeAsync, holding the results array, any error, the cancelled flag and the
        ''' caller's userState.
        ''' </summary>
        Private Sub OnSubmitJobsOperationCompleted(ByVal arg As Object)
            ' SubmitJobsCompletedEvent is the hidden backing field that Visual Basic declares for
            ' the SubmitJobsCompleted event. Testing it skips the cast and the allocation when no
            ' handler is attached; RaiseEvent alone would do nothing in that case anyway.
            If (Not (Me.SubmitJobsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole results array is handed on, not just element 0. Error and Cancelled
                ' travel with it, so a handler can check them before it uses a result.
                RaiseEvent SubmitJobsCompleted(Me, New SubmitJobsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only svcKey and returns one XmlNode. The request wrapper therefore holds a single
        ''' child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetManagedEmployersList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetManagedEmployersList(ByVal svcKey As String) As System.Xml.XmlNode
            ' A one-element argument array. As with every operation here, the name string must
            ' stay identical to the function name for Invoke to find the method's SOAP settings.
            Dim results() As Object = Me.Invoke("GetManagedEmployersList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetManagedEmployersListAsync(ByVal svcKey As String)
            Me.GetManagedEmployersListAsync(svcKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses the same create-once delegate caching as SubmitJobsAsync, but with its own field,
        ''' so these completions only ever raise GetManagedEmployersListCompleted.
        ''' </summary>
        Public Overloads Sub GetManagedEmployersListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetManagedEmployersListOperationCompleted Is Nothing) Then
                Me.GetManagedEmployersListOperationCompleted = AddressOf Me.OnGetManagedEmployersListOperationCompleted
            End If
            Me.InvokeAsync("GetManagedEmployersList", New Object() {svcKey}, Me.GetManagedEmployersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetManagedEmployersListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetManagedEmployersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values pass straight from InvokeCompletedEventArgs in the order
                ' Results, Error, Cancelled, UserState. The constructors for the other operations
                ' receive them in that same order.
                RaiseEvent GetManagedEmployersListCompleted(Me, New GetManagedEmployersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The role, subject, application form, faculty, phase, county, LEA and country lookups
        ''' from here on share one shape. Each sends svcKey, returns an XmlNode, and changes no
        ''' state on this client beyond its own completion delegate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetRoleList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRoleList(ByVal svcKey As String) As System.Xml.XmlNode
            ' A fault or transport failure surfaces as an exception from Invoke on the calling
            ' thread. No Nothing result is substituted.
            Dim results() As Object = Me.Invoke("GetRoleList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetRoleListAsync(ByVal svcKey As String)
            Me.GetRoleListAsync(svcKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState lets one handler sort out several overlapping GetRoleList
        ''' calls. It is also the value to give CancelAsync to target this call.
        ''' </summary>
        Public Overloads Sub GetRoleListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetRoleListOperationCompleted Is Nothing) Then
                Me.GetRoleListOperationCompleted = AddressOf Me.OnGetRoleListOperationCompleted
            End If
            Me.InvokeAsync("GetRoleList", New Object() {svcKey}, Me.GetRoleListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRoleListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRoleListCompleted(Me, New GetRoleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same single-parameter lookup as GetRoleList, sent under its own SOAPAction and operation
        ''' element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetSubjectList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSubjectList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetSubjectList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetSubjectListAsync(ByVal svcKey As String)
            Me.GetSubjectListAsync(svcKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The field is tested, set and then used in that order, so the delegate passed to
        ''' InvokeAsync is never Nothing.
        ''' </summary>
        Public Overloads Sub GetSubjectListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetSubjectListOperationCompleted Is Nothing) Then
                Me.GetSubjectListOperationCompleted = AddressOf Me.OnGetSubjectListOperationCompleted
            End If
            Me.InvokeAsync("GetSubjectList", New Object() {svcKey}, Me.GetSubjectListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSubjectListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSubjectListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSubjectListCompleted(Me, New GetSubjectListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A lookup like the others above. The returned node's layout is set by the service, not by
        ''' this client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetApplicationFormList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetApplicationFormList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetApplicationFormList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetApplicationFormListAsync(ByVal svcKey As String)
            Me.GetApplicationFormListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetApplicationFormListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetApplicationFormListOperationCompleted Is Nothing) Then
                Me.GetApplicationFormListOperationCompleted = AddressOf Me.OnGetApplicationFormListOperationCompleted
            End If
            Me.InvokeAsync("GetApplicationFormList", New Object() {svcKey}, Me.GetApplicationFormListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetApplicationFormListOperationCompleted(ByVal arg As Object)
            ' The event is checked before the cast, so with no handler attached, arg is never
            ' examined.
            If (Not (Me.GetApplicationFormListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetApplicationFormListCompleted(Me, New GetApplicationFormListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single svcKey argument, XmlNode result. A SOAP fault arrives as an exception from the
        ''' blocking call, or in the Error value of GetFacultyListCompleted for the asynchronous
        ''' form.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetFacultyList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacultyList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetFacultyList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetFacultyListAsync(ByVal svcKey As String)
            Me.GetFacultyListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetFacultyListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetFacultyListOperationCompleted Is Nothing) Then
                Me.GetFacultyListOperationCompleted = AddressOf Me.OnGetFacultyListOperationCompleted
            End If
            Me.InvokeAsync("GetFacultyList", New Object() {svcKey}, Me.GetFacultyListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacultyListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacultyListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacultyListCompleted(Me, New GetFacultyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern again. Renaming the function without also changing the "GetPhaseList"
        ''' strings below would leave Invoke and InvokeAsync unable to find its SOAP settings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetPhaseList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPhaseList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetPhaseList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetPhaseListAsync(ByVal svcKey As String)
            Me.GetPhaseListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetPhaseListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetPhaseListOperationCompleted Is Nothing) Then
                Me.GetPhaseListOperationCompleted = AddressOf Me.OnGetPhaseListOperationCompleted
            End If
            Me.InvokeAsync("GetPhaseList", New Object() {svcKey}, Me.GetPhaseListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPhaseListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPhaseListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPhaseListCompleted(Me, New GetPhaseListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another svcKey-only lookup. Its asynchronous overloads below differ from the other
        ''' lookups only in the field and event they use.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetCountyList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCountyList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetCountyList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetCountyListAsync(ByVal svcKey As String)
            Me.GetCountyListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetCountyListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetCountyListOperationCompleted Is Nothing) Then
                Me.GetCountyListOperationCompleted = AddressOf Me.OnGetCountyListOperationCompleted
            End If
            Me.InvokeAsync("GetCountyList", New Object() {svcKey}, Me.GetCountyListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCountyListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCountyListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCountyListCompleted(Me, New GetCountyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LEA lookup, kept under the name the service uses. It has the same parameters and return
        ''' type as the other lookups.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetLEAList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLEAList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetLEAList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetLEAListAsync(ByVal svcKey As String)
            Me.GetLEAListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetLEAListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetLEAListOperationCompleted Is Nothing) Then
                Me.GetLEAListOperationCompleted = AddressOf Me.OnGetLEAListOperationCompleted
            End If
            Me.InvokeAsync("GetLEAList", New Object() {svcKey}, Me.GetLEAListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLEAListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLEAListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLEAListCompleted(Me, New GetLEAListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The last of the single-list lookups, with an identical call shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetCountryList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCountryList(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetCountryList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetCountryListAsync(ByVal svcKey As String)
            Me.GetCountryListAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetCountryListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetCountryListOperationCompleted Is Nothing) Then
                Me.GetCountryListOperationCompleted = AddressOf Me.OnGetCountryListOperationCompleted
            End If
            Me.InvokeAsync("GetCountryList", New Object() {svcKey}, Me.GetCountryListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCountryListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCountryListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCountryListCompleted(Me, New GetCountryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One request carrying only svcKey. What the returned node contains is decided by the
        ''' service; this client does not combine the results of the separate list calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetAllLists", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllLists(ByVal svcKey As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetAllLists", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetAllListsAsync(ByVal svcKey As String)
            Me.GetAllListsAsync(svcKey, Nothing)
        End Sub
        
        Public Overloads Sub GetAllListsAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetAllListsOperationCompleted Is Nothing) Then
                Me.GetAllListsOperationCompleted = AddressOf Me.OnGetAllListsOperationCompleted
            End If
            ' Completions go to GetAllListsCompleted only, even if handlers are also attached to
            ' the separate list events.
            Me.InvokeAsync("GetAllLists", New Object() {svcKey}, Me.GetAllListsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllListsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllListsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllListsCompleted(Me, New GetAllListsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first operation here that takes vacNo. The Integer is written as an int element
        ''' after svcKey within the wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetJobDocuments", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobDocuments(ByVal svcKey As String, ByVal vacNo As Integer) As String()
            Dim results() As Object = Me.Invoke("GetJobDocuments", New Object() {svcKey, vacNo})
            ' Element 0 is deserialized as a String array because the function's declared return
            ' type is String(). The cast only changes its static type.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetJobDocumentsAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.GetJobDocumentsAsync(svcKey, vacNo, Nothing)
        End Sub
        
        Public Overloads Sub GetJobDocumentsAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.GetJobDocumentsOperationCompleted Is Nothing) Then
                Me.GetJobDocumentsOperationCompleted = AddressOf Me.OnGetJobDocumentsOperationCompleted
            End If
            ' The argument order is svcKey then vacNo, the same as the blocking call. The array
            ' order, not the parameter names, decides which value fills which element.
            Me.InvokeAsync("GetJobDocuments", New Object() {svcKey, vacNo}, Me.GetJobDocumentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobDocumentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetJobDocumentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetJobDocumentsCompleted(Me, New GetJobDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' XmlElementAttribute with base64Binary makes fileData travel as base64 text, so the body
        ''' grows to about four thirds of the file size. For example, a 3,000-byte file becomes
        ''' 4,000 characters, plus the element markup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/UploadJobDocument", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadJobDocument(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal fileData() As Byte) As Boolean
            ' Four arguments are sent in parameter order: svcKey, vacNo, fileName, fileData.
            Dim results() As Object = Me.Invoke("UploadJobDocument", New Object() {svcKey, vacNo, fileName, fileData})
            ' The Boolean comes from element 0. What True and False mean for the upload is decided
            ' by the service.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UploadJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal fileData() As Byte)
            Me.UploadJobDocumentAsync(svcKey, vacNo, fileName, fileData, Nothing)
        End Sub
        
        ''' <summary>
        ''' These overloads carry no XmlElementAttribute on fileData. The encoding still follows the
        ''' blocking function, because InvokeAsync looks up metadata by the name
        ''' "UploadJobDocument".
        ''' </summary>
        Public Overloads Sub UploadJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal fileData() As Byte, ByVal userState As Object)
            If (Me.UploadJobDocumentOperationCompleted Is Nothing) Then
                Me.UploadJobDocumentOperationCompleted = AddressOf Me.OnUploadJobDocumentOperationCompleted
            End If
            Me.InvokeAsync("UploadJobDocument", New Object() {svcKey, vacNo, fileName, fileData}, Me.UploadJobDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadJobDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadJobDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadJobDocumentCompleted(Me, New UploadJobDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identifies a document by vacNo together with fileName, the same pair that
        ''' UploadJobDocument takes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/DeleteJobDocument", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJobDocument(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String) As Boolean
            Dim results() As Object = Me.Invoke("DeleteJobDocument", New Object() {svcKey, vacNo, fileName})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String)
            Me.DeleteJobDocumentAsync(svcKey, vacNo, fileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState goes only to InvokeAsync and then back in the completion arguments. It is
        ''' never sent to the service.
        ''' </summary>
        Public Overloads Sub DeleteJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal userState As Object)
            If (Me.DeleteJobDocumentOperationCompleted Is Nothing) Then
                Me.DeleteJobDocumentOperationCompleted = AddressOf Me.OnDeleteJobDocumentOperationCompleted
            End If
            Me.InvokeAsync("DeleteJobDocument", New Object() {svcKey, vacNo, fileName}, Me.DeleteJobDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteJobDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobDocumentCompleted(Me, New DeleteJobDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes svcKey and vacNo and returns a Boolean. ArchiveJob below has the same shape and
        ''' differs only in operation name, SOAPAction and event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/CompleteJob", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CompleteJob(ByVal svcKey As String, ByVal vacNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("CompleteJob", New Object() {svcKey, vacNo})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CompleteJobAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.CompleteJobAsync(svcKey, vacNo, Nothing)
        End Sub
        
        Public Overloads Sub CompleteJobAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.CompleteJobOperationCompleted Is Nothing) Then
                Me.CompleteJobOperationCompleted = AddressOf Me.OnCompleteJobOperationCompleted
            End If
            ' The vacNo Integer is boxed into the Object array here, as the blocking call does.
            Me.InvokeAsync("CompleteJob", New Object() {svcKey, vacNo}, Me.CompleteJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompleteJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.CompleteJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CompleteJobCompleted(Me, New CompleteJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mirrors CompleteJob, sent under the ArchiveJob operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/ArchiveJob", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ArchiveJob(ByVal svcKey As String, ByVal vacNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("ArchiveJob", New Object() {svcKey, vacNo})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ArchiveJobAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.ArchiveJobAsync(svcKey, vacNo, Nothing)
        End Sub
        
        Public Overloads Sub ArchiveJobAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.ArchiveJobOperationCompleted Is Nothing) Then
                Me.ArchiveJobOperationCompleted = AddressOf Me.OnArchiveJobOperationCompleted
            End If
            Me.InvokeAsync("ArchiveJob", New Object() {svcKey, vacNo}, Me.ArchiveJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnArchiveJobOperationCompleted(ByVal arg As Object)
            ' As in every callback here, the backing-field test decides whether
            ' ArchiveJobCompletedEventArgs is built at all.
            If (Not (Me.ArchiveJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ArchiveJobCompleted(Me, New ArchiveJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' EncryptedText is sent as an ordinary string element after svcKey. This client neither
        ''' reads nor transforms it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetApplicationDetail", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetApplicationDetail(ByVal svcKey As String, ByVal EncryptedText As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetApplicationDetail", New Object() {svcKey, EncryptedText})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetApplicationDetailAsync(ByVal svcKey As String, ByVal EncryptedText As String)
            Me.GetApplicationDetailAsync(svcKey, EncryptedText, Nothing)
        End Sub
        
        Public Overloads Sub GetApplicationDetailAsync(ByVal svcKey As String, ByVal EncryptedText As String, ByVal userState As Object)
            If (Me.GetApplicationDetailOperationCompleted Is Nothing) Then
                Me.GetApplicationDetailOperationCompleted = AddressOf Me.OnGetApplicationDetailOperationCompleted
            End If
            Me.InvokeAsync("GetApplicationDetail", New Object() {svcKey, EncryptedText}, Me.GetApplicationDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetApplicationDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetApplicationDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetApplicationDetailCompleted(Me, New GetApplicationDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' langCode and id follow svcKey in that order, both in the argument array and in the
        ''' wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetVacancy", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVacancy(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetVacancy", New Object() {svcKey, langCode, id})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetVacancyAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer)
            Me.GetVacancyAsync(svcKey, langCode, id, Nothing)
        End Sub
        
        Public Overloads Sub GetVacancyAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer, ByVal userState As Object)
            If (Me.GetVacancyOperationCompleted Is Nothing) Then
                Me.GetVacancyOperationCompleted = AddressOf Me.OnGetVacancyOperationCompleted
            End If
            ' Three arguments plus the callback and userState. The id Integer is boxed like vacNo
            ' in the earlier operations.
            Me.InvokeAsync("GetVacancy", New Object() {svcKey, langCode, id}, Me.GetVacancyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVacancyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVacancyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVacancyCompleted(Me, New GetVacancyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same parameters as GetVacancy. Unlike GetJobDocuments, which returns String(),
        ''' it returns an XmlNode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetVacancyDocuments", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVacancyDocuments(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetVacancyDocuments", New Object() {svcKey, langCode, id})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetVacancyDocumentsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer)
            Me.GetVacancyDocumentsAsync(svcKey, langCode, id, Nothing)
        End Sub
        
        Public Overloads Sub GetVacancyDocumentsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer, ByVal userState As Object)
            If (Me.GetVacancyDocumentsOperationCompleted Is Nothing) Then
                Me.GetVacancyDocumentsOperationCompleted = AddressOf Me.OnGetVacancyDocumentsOperationCompleted
            End If
            Me.InvokeAsync("GetVacancyDocuments", New Object() {svcKey, langCode, id}, Me.GetVacancyDocumentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVacancyDocumentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVacancyDocumentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVacancyDocumentsCompleted(Me, New GetVacancyDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' pageNo and pageSize are sent exactly as given, with no range check on this side. Rules
        ''' such as which number is the first page, and any size limit, belong to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/BrowseAllJobs", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BrowseAllJobs(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("BrowseAllJobs", New Object() {svcKey, langCode, pageNo, pageSize})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub BrowseAllJobsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer)
            Me.BrowseAllJobsAsync(svcKey, langCode, pageNo, pageSize, Nothing)
        End Sub
        
        Public Overloads Sub BrowseAllJobsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal userState As Object)
            If (Me.BrowseAllJobsOperationCompleted Is Nothing) Then
                Me.BrowseAllJobsOperationCompleted = AddressOf Me.OnBrowseAllJobsOperationCompleted
            End If
            ' The argument array holds four values: svcKey, langCode, pageNo, pageSize.
            Me.InvokeAsync("BrowseAllJobs", New Object() {svcKey, langCode, pageNo, pageSize}, Me.BrowseAllJobsOperationCompleted, userState)
        End Sub
        
        Private Sub OnBrowseAllJobsOperationCompleted(ByVal arg As Object)
            If (Not (Me.BrowseAllJobsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BrowseAllJobsCompleted(Me, New BrowseAllJobsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' filterXml is a String, so like jobXml its markup is escaped as text inside its element.
        ''' It travels after the paging values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/BrowseJobsFilter", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BrowseJobsFilter(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("BrowseJobsFilter", New Object() {svcKey, langCode, pageNo, pageSize, filterXml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub BrowseJobsFilterAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String)
            Me.BrowseJobsFilterAsync(svcKey, langCode, pageNo, pageSize, filterXml, Nothing)
        End Sub
        
        Public Overloads Sub BrowseJobsFilterAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String, ByVal userState As Object)
            If (Me.BrowseJobsFilterOperationCompleted Is Nothing) Then
                Me.BrowseJobsFilterOperationCompleted = AddressOf Me.OnBrowseJobsFilterOperationCompleted
            End If
            ' Five arguments, in the same order as the blocking BrowseJobsFilter call.
            Me.InvokeAsync("BrowseJobsFilter", New Object() {svcKey, langCode, pageNo, pageSize, filterXml}, Me.BrowseJobsFilterOperationCompleted, userState)
        End Sub
        
        Private Sub OnBrowseJobsFilterOperationCompleted(ByVal arg As Object)
            If (Not (Me.BrowseJobsFilterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BrowseJobsFilterCompleted(Me, New BrowseJobsFilterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes userState to the base CancelAsync, which targets the pending asynchronous call
        ''' started with that same userState. Calls started through the shorthand overloads were
        ''' given Nothing as their state.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether a URL names the host localhost on a port of 1024 or above. The
        ''' constructor and the Url setter use the answer to decide whether default credentials are
        ''' switched automatically.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for Nothing before the Uri constructor is reached, since that
            ' constructor would throw on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, so such a
            ' value fails the constructor or the Url setter at this point.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For example, host "LOCALHOST" on port 8080 passes, because the comparison ignores
            ' case. Localhost with no explicit port on http gets port 80 and fails. A numeric
            ' loopback address also fails, because only the host name text is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any host other than localhost, or a port below 1024, ends here and counts as
            ' non-local.
            Return false
        End Function
    End Class
    
End Namespace
