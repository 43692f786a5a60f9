' Client-side SOAP proxy that lets the application call a remote jobs service over HTTP. Each
' remote operation has three entry points: a blocking function, and a pair of asynchronous
' overloads that report back through an event. Blocking calls pass the operation name and an
' ordered argument array to the inherited Invoke and cast the first result. Asynchronous calls
' pass the same array to InvokeAsync along with a cached callback delegate, which later turns the
' base class's completion data into an operation-specific event. The endpoint address comes from
' application settings at construction, and two shadowed properties use a private flag to keep the
' credential setting in step with that address.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.eteach.eteachapi
    
    ''' <summary>
    ''' The binding name and namespace in this attribute qualify every request element, so they must
    ''' match what the service expects. Inheriting SoapHttpClientProtocol supplies Invoke,
    ''' InvokeAsync, CancelAsync, Url, UseDefaultCredentials and the HTTP transport. Everything
    ''' declared here is a typed layer over those inherited members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Api_Jobs_ManageSoap", [Namespace]:="http://www.eteach.com/Api/Jobs")>  _
    Public Class Api_Jobs_Manage
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds one cached completion delegate for its asynchronous operation. Each field like
        ''' this stays Nothing until the first asynchronous call of its operation. It is then bound
        ''' to the matching private On...OperationCompleted handler and reused for every later call
        ''' on this instance.
        ''' </summary>
        Private SubmitJobsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Kept apart from the other operations' fields so that an employer-list completion can
        ''' only reach its own handler and event.
        ''' </summary>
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
        
        ''' <summary>
        ''' Bound to the handler that raises GetJobDocumentsCompleted, the one asynchronous path
        ''' whose result is a string array rather than XML.
        ''' </summary>
        Private GetJobDocumentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound on the first UploadJobDocumentAsync call; completion carries the service's Boolean
        ''' answer for the upload.
        ''' </summary>
        Private UploadJobDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteJobDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompleteJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ArchiveJobOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetApplicationDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVacancyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVacancyDocumentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Shared by every BrowseAllJobsAsync call on this instance, including several pages
        ''' requested at once; the events they raise differ only in their UserState and results.
        ''' </summary>
        Private BrowseAllJobsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BrowseJobsFilterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the caller has chosen UseDefaultCredentials explicitly. The Url setter
        ''' only clears default credentials while this is False, so an explicit choice survives
        ''' later address changes. After construction nothing sets it back to False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run first because the shadowed Url setter on the next line
            ' reads MyBase.Url.
            MyBase.New
            ' The endpoint comes from application settings, so the address can change through
            ' configuration with no edit here. The assignment goes through the shadowed setter
            ' below while the flag still has its Boolean default of False.
            Me.Url = Global.GarraRia.My.MySettings.Default.GarraRia_com_eteach_eteachapi_Api_Jobs_Manage
            ' A local endpoint (host named localhost on port 1024 or above) turns on the current
            ' Windows identity as the credential. Any other endpoint leaves the credential setting
            ' alone but marks it explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Order matters. Assigning through the shadowed property sets the flag to True as
                ' a side effect, so the next line must come after it to put the flag back to
                ' False. Swapping the two lines would leave the flag True, and the Url setter
                ' could then never switch credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Remote endpoint: the flag becomes True here, so the Url setter's reset branch
                ' cannot fire for the rest of this instance's life.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property shadows the base property rather than overriding it. The credential check
        ''' therefore runs only when the object is used through this class's type. Code holding a
        ''' base-class reference sets the base Url directly and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, the caller never
                ' chose credentials, and the new address is not local. Example: after construction
                ' with localhost on port 8080 (credentials on, flag False), assigning a remote
                ' host turns credentials off. Assigning localhost on port 5000 instead keeps them
                ' on. If the caller had set UseDefaultCredentials beforehand, neither assignment
                ' changes anything.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property, not Me.UseDefaultCredentials, so the flag
                    ' stays False. Going through the shadowed setter would mark the choice as
                    ' explicit and block any later automatic reset.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the check, because the check needs the old address still in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that every caller assignment, True or False, is remembered as a deliberate
        ''' choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' A single assignment, even one that repeats the current value, permanently
                ' disables the automatic reset in the Url setter for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event SubmitJobsCompleted As SubmitJobsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetManagedEmployersListCompleted As GetManagedEmployersListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetRoleListCompleted As GetRoleListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSubjectListCompleted As GetSubjectListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetApplicationFormListCompleted As GetApplicationFormListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetFacultyListCompleted As GetFacultyListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetPhaseListCompleted As GetPhaseListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCountyListCompleted As GetCountyListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLEAListCompleted As GetLEAListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCountryListCompleted As GetCountryListCompletedEventHandler
        
        '''<remarks/>
        Public Event GetAllListsCompleted As GetAllListsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetJobDocumentsCompleted As GetJobDocumentsCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadJobDocumentCompleted As UploadJobDocumentCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteJobDocumentCompleted As DeleteJobDocumentCompletedEventHandler
        
        '''<remarks/>
        Public Event CompleteJobCompleted As CompleteJobCompletedEventHandler
        
        '''<remarks/>
        Public Event ArchiveJobCompleted As ArchiveJobCompletedEventHandler
        
        '''<remarks/>
        Public Event GetApplicationDetailCompleted As GetApplicationDetailCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVacancyCompleted As GetVacancyCompletedEventHandler
        
        '''<remarks/>
        Public Event GetVacancyDocumentsCompleted As GetVacancyDocumentsCompletedEventHandler
        
        '''<remarks/>
        Public Event BrowseAllJobsCompleted As BrowseAllJobsCompletedEventHandler
        
        '''<remarks/>
        Public Event BrowseJobsFilterCompleted As BrowseJobsFilterCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/SubmitJobs", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubmitJobs(ByVal svcKey As String, ByVal jobXml As String) As System.Xml.XmlNode
            ' Invoke finds this class's method by the name string, reads its SOAP attribute, and
            ' writes the array slots in order as wrapped literal elements named after the
            ' parameters. The name string and the array order must both match the signature.
            ' Renaming svcKey or jobXml changes the element names on the wire. jobXml is a plain
            ' string, so any markup inside it travels as escaped text, not as child elements.
            Dim results() As Object = Me.Invoke("SubmitJobs", New Object() {svcKey, jobXml})
            ' Slot 0 holds the return value. The reply is handed back as an untyped XmlNode for
            ' the caller to read. A SOAP fault or transport error is raised by Invoke as an
            ' exception before this line runs.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubmitJobsAsync(ByVal svcKey As String, ByVal jobXml As String)
            ' This overload passes Nothing as userState, so completion handlers see Nothing in
            ' UserState and the call has no token of its own to hand to CancelAsync.
            Me.SubmitJobsAsync(svcKey, jobXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubmitJobsAsync(ByVal svcKey As String, ByVal jobXml As String, ByVal userState As Object)
            ' The delegate is created lazily on the first asynchronous call and stored. Every
            ' later SubmitJobsAsync on this instance reuses it instead of allocating a new one.
            If (Me.SubmitJobsOperationCompleted Is Nothing) Then
                Me.SubmitJobsOperationCompleted = AddressOf Me.OnSubmitJobsOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. The cached
            ' delegate is later posted to the synchronization context that was current at this
            ' point, for example the UI thread when the call starts in a Windows Forms event
            ' handler. userState comes back unchanged in the event arguments.
            Me.InvokeAsync("SubmitJobs", New Object() {svcKey, jobXml}, Me.SubmitJobsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous SubmitJobs ends, whether it succeeded, failed or was
        ''' cancelled. arg arrives as Object because SendOrPostCallback only carries Object.
        ''' </summary>
        Private Sub OnSubmitJobsOperationCompleted(ByVal arg As Object)
            ' SubmitJobsCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event. It is Nothing while no handler is attached, and in that case the outcome is
            ' dropped without building event arguments.
            If (Not (Me.SubmitJobsCompletedEvent) Is Nothing) Then
                ' The cast cannot meet another type here, because this handler is only ever
                ' reached through the delegate passed to InvokeAsync above.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed argument
                ' object. On failure Error is set and Results has no usable reply, so handlers
                ' check Error and Cancelled before using the result.
                RaiseEvent SubmitJobsCompleted(Me, New SubmitJobsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetManagedEmployersList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetManagedEmployersList(ByVal svcKey As String) As System.Xml.XmlNode
            ' One-argument call: the array holds only svcKey, so the request wrapper carries a
            ' single svcKey element.
            Dim results() As Object = Me.Invoke("GetManagedEmployersList", New Object() {svcKey})
            ' The node is passed through untouched, with no check for Nothing or for the expected
            ' shape.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetManagedEmployersListAsync(ByVal svcKey As String)
            ' Forwards to the two-argument overload with no user state.
            Me.GetManagedEmployersListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetManagedEmployersListAsync(ByVal svcKey As String, ByVal userState As Object)
            ' This operation has its own field, so employer-list completions never reach another
            ' operation's handler or event.
            If (Me.GetManagedEmployersListOperationCompleted Is Nothing) Then
                Me.GetManagedEmployersListOperationCompleted = AddressOf Me.OnGetManagedEmployersListOperationCompleted
            End If
            ' The argument array is built fresh for each call, so changing svcKey afterwards does
            ' not affect a request already started.
            Me.InvokeAsync("GetManagedEmployersList", New Object() {svcKey}, Me.GetManagedEmployersListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetManagedEmployersListOperationCompleted(ByVal arg As Object)
            ' With no subscriber attached, the reply is discarded here, even though the request
            ' already ran in full.
            If (Not (Me.GetManagedEmployersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetManagedEmployersListCompleted(Me, New GetManagedEmployersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetRoleList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRoleList(ByVal svcKey As String) As System.Xml.XmlNode
            ' Each call makes a new round trip; nothing on the client caches lookup replies
            ' between calls.
            Dim results() As Object = Me.Invoke("GetRoleList", New Object() {svcKey})
            ' Raw XML comes back; which elements it holds is decided by the service, not by this
            ' class.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRoleListAsync(ByVal svcKey As String)
            Me.GetRoleListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRoleListAsync(ByVal svcKey As String, ByVal userState As Object)
            ' Two GetRoleListAsync calls may be in flight at once through the same cached
            ' delegate. Each raises its own GetRoleListCompleted, and handlers can tell them apart
            ' only by the UserState passed in.
            If (Me.GetRoleListOperationCompleted Is Nothing) Then
                Me.GetRoleListOperationCompleted = AddressOf Me.OnGetRoleListOperationCompleted
            End If
            ' Same single-key request as the blocking GetRoleList, but sent through InvokeAsync.
            Me.InvokeAsync("GetRoleList", New Object() {svcKey}, Me.GetRoleListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRoleListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRoleListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised with Me as sender, so one handler attached to several
                ' proxies can tell which proxy finished.
                RaiseEvent GetRoleListCompleted(Me, New GetRoleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetSubjectList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSubjectList(ByVal svcKey As String) As System.Xml.XmlNode
            ' Same single-key request shape as the other list lookups; only the operation name,
            ' and with it the SOAP action, differs.
            Dim results() As Object = Me.Invoke("GetSubjectList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSubjectListAsync(ByVal svcKey As String)
            Me.GetSubjectListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSubjectListAsync(ByVal svcKey As String, ByVal userState As Object)
            ' The bound delegate is never cleared, so it stays tied to this instance for as long
            ' as the proxy lives.
            If (Me.GetSubjectListOperationCompleted Is Nothing) Then
                Me.GetSubjectListOperationCompleted = AddressOf Me.OnGetSubjectListOperationCompleted
            End If
            Me.InvokeAsync("GetSubjectList", New Object() {svcKey}, Me.GetSubjectListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSubjectListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSubjectListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers attached after the request started still receive this event, because
                ' the subscriber check happens at completion time.
                RaiseEvent GetSubjectListCompleted(Me, New GetSubjectListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetApplicationFormList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetApplicationFormList(ByVal svcKey As String) As System.Xml.XmlNode
            ' The operation name string must stay identical to the method name, or Invoke cannot
            ' find the SOAP attribute for this call.
            Dim results() As Object = Me.Invoke("GetApplicationFormList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetApplicationFormListAsync(ByVal svcKey As String)
            Me.GetApplicationFormListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetApplicationFormListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetApplicationFormListOperationCompleted Is Nothing) Then
                Me.GetApplicationFormListOperationCompleted = AddressOf Me.OnGetApplicationFormListOperationCompleted
            End If
            ' userState may be any object, including Nothing, and is handed back without being
            ' read by this class.
            Me.InvokeAsync("GetApplicationFormList", New Object() {svcKey}, Me.GetApplicationFormListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetApplicationFormListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetApplicationFormListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetApplicationFormListCompleted(Me, New GetApplicationFormListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetFacultyList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFacultyList(ByVal svcKey As String) As System.Xml.XmlNode
            ' A blocking call that holds the calling thread until the reply is parsed or an
            ' exception is thrown.
            Dim results() As Object = Me.Invoke("GetFacultyList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetFacultyListAsync(ByVal svcKey As String)
            Me.GetFacultyListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetFacultyListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetFacultyListOperationCompleted Is Nothing) Then
                Me.GetFacultyListOperationCompleted = AddressOf Me.OnGetFacultyListOperationCompleted
            End If
            ' No result is produced here; the faculty list only reaches callers through
            ' GetFacultyListCompleted.
            Me.InvokeAsync("GetFacultyList", New Object() {svcKey}, Me.GetFacultyListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFacultyListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFacultyListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFacultyListCompleted(Me, New GetFacultyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetPhaseList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPhaseList(ByVal svcKey As String) As System.Xml.XmlNode
            ' The request carries svcKey alone; the service decides from it which phase entries to
            ' return.
            Dim results() As Object = Me.Invoke("GetPhaseList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPhaseListAsync(ByVal svcKey As String)
            Me.GetPhaseListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPhaseListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetPhaseListOperationCompleted Is Nothing) Then
                Me.GetPhaseListOperationCompleted = AddressOf Me.OnGetPhaseListOperationCompleted
            End If
            ' An exception in the request does not surface from this call. It comes back later in
            ' the event's Error value.
            Me.InvokeAsync("GetPhaseList", New Object() {svcKey}, Me.GetPhaseListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPhaseListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPhaseListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPhaseListCompleted(Me, New GetPhaseListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetCountyList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCountyList(ByVal svcKey As String) As System.Xml.XmlNode
            ' The returned node is whatever the service put in the result element. Nothing here
            ' checks its shape or whether it is Nothing.
            Dim results() As Object = Me.Invoke("GetCountyList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCountyListAsync(ByVal svcKey As String)
            Me.GetCountyListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCountyListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetCountyListOperationCompleted Is Nothing) Then
                Me.GetCountyListOperationCompleted = AddressOf Me.OnGetCountyListOperationCompleted
            End If
            ' Starts the county lookup in the background; completion goes through the cached
            ' county delegate only.
            Me.InvokeAsync("GetCountyList", New Object() {svcKey}, Me.GetCountyListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCountyListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCountyListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCountyListCompleted(Me, New GetCountyListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetLEAList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLEAList(ByVal svcKey As String) As System.Xml.XmlNode
            ' The operation name is sent in upper case exactly as written, because the SOAP action
            ' and the request element are matched by exact text.
            Dim results() As Object = Me.Invoke("GetLEAList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLEAListAsync(ByVal svcKey As String)
            Me.GetLEAListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLEAListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetLEAListOperationCompleted Is Nothing) Then
                Me.GetLEAListOperationCompleted = AddressOf Me.OnGetLEAListOperationCompleted
            End If
            ' Same background pattern as the other lookups, bound to the LEA field and event.
            Me.InvokeAsync("GetLEAList", New Object() {svcKey}, Me.GetLEAListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLEAListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLEAListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLEAListCompleted(Me, New GetLEAListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetCountryList", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCountryList(ByVal svcKey As String) As System.Xml.XmlNode
            ' Sends svcKey only; any filtering of the country list is left to the service.
            Dim results() As Object = Me.Invoke("GetCountryList", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCountryListAsync(ByVal svcKey As String)
            Me.GetCountryListAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCountryListAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetCountryListOperationCompleted Is Nothing) Then
                Me.GetCountryListOperationCompleted = AddressOf Me.OnGetCountryListOperationCompleted
            End If
            ' Country results arrive through GetCountryListCompleted on the context captured here.
            Me.InvokeAsync("GetCountryList", New Object() {svcKey}, Me.GetCountryListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCountryListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCountryListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCountryListCompleted(Me, New GetCountryListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetAllLists", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllLists(ByVal svcKey As String) As System.Xml.XmlNode
            ' Same single-key shape as the separate list calls. The contents of the combined reply
            ' are defined by the service, not by this class.
            Dim results() As Object = Me.Invoke("GetAllLists", New Object() {svcKey})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllListsAsync(ByVal svcKey As String)
            Me.GetAllListsAsync(svcKey, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllListsAsync(ByVal svcKey As String, ByVal userState As Object)
            If (Me.GetAllListsOperationCompleted Is Nothing) Then
                Me.GetAllListsOperationCompleted = AddressOf Me.OnGetAllListsOperationCompleted
            End If
            ' Starts the combined lookup in the background; its event fires once, whatever size
            ' the reply has.
            Me.InvokeAsync("GetAllLists", New Object() {svcKey}, Me.GetAllListsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetAllListsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAllListsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllListsCompleted(Me, New GetAllListsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetJobDocuments", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetJobDocuments(ByVal svcKey As String, ByVal vacNo As Integer) As String()
            ' vacNo is boxed into the array and written as an int element named vacNo.
            Dim results() As Object = Me.Invoke("GetJobDocuments", New Object() {svcKey, vacNo})
            ' Unlike most operations, the reply is deserialized into a String array instead of raw
            ' XML. CType passes Nothing through, so callers see Nothing whenever the deserialized
            ' result is Nothing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetJobDocumentsAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.GetJobDocumentsAsync(svcKey, vacNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetJobDocumentsAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.GetJobDocumentsOperationCompleted Is Nothing) Then
                Me.GetJobDocumentsOperationCompleted = AddressOf Me.OnGetJobDocumentsOperationCompleted
            End If
            ' The array slots are svcKey then vacNo, matching the parameter order Invoke pairs
            ' them with.
            Me.InvokeAsync("GetJobDocuments", New Object() {svcKey, vacNo}, Me.GetJobDocumentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetJobDocumentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetJobDocumentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments carry a string array in Results, not the XmlNode the other
                ' list events carry.
                RaiseEvent GetJobDocumentsCompleted(Me, New GetJobDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/UploadJobDocument", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadJobDocument(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal fileData() As Byte) As Boolean
            ' fileData travels base64-encoded inside the XML body, per the base64Binary attribute
            ' on the parameter, so the request is about four thirds the file size. A
            ' 3,000,000-byte file becomes 4,000,000 characters of text. The whole array is sent in
            ' one request.
            Dim results() As Object = Me.Invoke("UploadJobDocument", New Object() {svcKey, vacNo, fileName, fileData})
            ' False is an answer from the service. Transport and SOAP failures arrive as
            ' exceptions from Invoke instead.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UploadJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal fileData() As Byte)
            ' Forwards all four upload arguments with no user state.
            Me.UploadJobDocumentAsync(svcKey, vacNo, fileName, fileData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal fileData() As Byte, ByVal userState As Object)
            If (Me.UploadJobDocumentOperationCompleted Is Nothing) Then
                Me.UploadJobDocumentOperationCompleted = AddressOf Me.OnUploadJobDocumentOperationCompleted
            End If
            ' A large fileData makes a long-running background request. Passing a non-Nothing
            ' userState lets CancelAsync target this one upload.
            Me.InvokeAsync("UploadJobDocument", New Object() {svcKey, vacNo, fileName, fileData}, Me.UploadJobDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadJobDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadJobDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadJobDocumentCompleted(Me, New UploadJobDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/DeleteJobDocument", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteJobDocument(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String) As Boolean
            ' fileName is sent exactly as given, with no trimming or case change. Whether it must
            ' match a name from GetJobDocuments is for the service to decide.
            Dim results() As Object = Me.Invoke("DeleteJobDocument", New Object() {svcKey, vacNo, fileName})
            ' The Boolean reply is cast straight from slot 0. Errors do not come back as False;
            ' they are thrown by Invoke.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String)
            Me.DeleteJobDocumentAsync(svcKey, vacNo, fileName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteJobDocumentAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal fileName As String, ByVal userState As Object)
            If (Me.DeleteJobDocumentOperationCompleted Is Nothing) Then
                Me.DeleteJobDocumentOperationCompleted = AddressOf Me.OnDeleteJobDocumentOperationCompleted
            End If
            ' Same three arguments as the blocking delete, in the same order.
            Me.InvokeAsync("DeleteJobDocument", New Object() {svcKey, vacNo, fileName}, Me.DeleteJobDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteJobDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteJobDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteJobDocumentCompleted(Me, New DeleteJobDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/CompleteJob", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CompleteJob(ByVal svcKey As String, ByVal vacNo As Integer) As Boolean
            ' CompleteJob and ArchiveJob have identical arguments. The service tells them apart
            ' only by SOAP action and element name, so these name strings must not be swapped.
            Dim results() As Object = Me.Invoke("CompleteJob", New Object() {svcKey, vacNo})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CompleteJobAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.CompleteJobAsync(svcKey, vacNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CompleteJobAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.CompleteJobOperationCompleted Is Nothing) Then
                Me.CompleteJobOperationCompleted = AddressOf Me.OnCompleteJobOperationCompleted
            End If
            ' Completion reports the service's Boolean through CompleteJobCompleted.
            Me.InvokeAsync("CompleteJob", New Object() {svcKey, vacNo}, Me.CompleteJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompleteJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.CompleteJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CompleteJobCompleted(Me, New CompleteJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/ArchiveJob", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ArchiveJob(ByVal svcKey As String, ByVal vacNo As Integer) As Boolean
            ' Sends the same svcKey and vacNo pair as CompleteJob, but under the ArchiveJob
            ' action.
            Dim results() As Object = Me.Invoke("ArchiveJob", New Object() {svcKey, vacNo})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ArchiveJobAsync(ByVal svcKey As String, ByVal vacNo As Integer)
            Me.ArchiveJobAsync(svcKey, vacNo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ArchiveJobAsync(ByVal svcKey As String, ByVal vacNo As Integer, ByVal userState As Object)
            If (Me.ArchiveJobOperationCompleted Is Nothing) Then
                Me.ArchiveJobOperationCompleted = AddressOf Me.OnArchiveJobOperationCompleted
            End If
            ' The archive runs in the background; its outcome is known only once
            ' ArchiveJobCompleted fires.
            Me.InvokeAsync("ArchiveJob", New Object() {svcKey, vacNo}, Me.ArchiveJobOperationCompleted, userState)
        End Sub
        
        Private Sub OnArchiveJobOperationCompleted(ByVal arg As Object)
            If (Not (Me.ArchiveJobCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ArchiveJobCompleted(Me, New ArchiveJobCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetApplicationDetail", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetApplicationDetail(ByVal svcKey As String, ByVal EncryptedText As String) As System.Xml.XmlNode
            ' EncryptedText is passed through unchanged; this class neither encrypts nor decrypts
            ' it. Its capitalised name is also the element name on the wire.
            Dim results() As Object = Me.Invoke("GetApplicationDetail", New Object() {svcKey, EncryptedText})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetApplicationDetailAsync(ByVal svcKey As String, ByVal EncryptedText As String)
            Me.GetApplicationDetailAsync(svcKey, EncryptedText, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetApplicationDetailAsync(ByVal svcKey As String, ByVal EncryptedText As String, ByVal userState As Object)
            If (Me.GetApplicationDetailOperationCompleted Is Nothing) Then
                Me.GetApplicationDetailOperationCompleted = AddressOf Me.OnGetApplicationDetailOperationCompleted
            End If
            ' The token string goes into the array beside svcKey and is not stored anywhere on the
            ' proxy.
            Me.InvokeAsync("GetApplicationDetail", New Object() {svcKey, EncryptedText}, Me.GetApplicationDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetApplicationDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetApplicationDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetApplicationDetailCompleted(Me, New GetApplicationDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetVacancy", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVacancy(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer) As System.Xml.XmlNode
            ' The slots must stay in the order svcKey, langCode, id, because Invoke pairs them
            ' with the declared parameters by position.
            Dim results() As Object = Me.Invoke("GetVacancy", New Object() {svcKey, langCode, id})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVacancyAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer)
            Me.GetVacancyAsync(svcKey, langCode, id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVacancyAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer, ByVal userState As Object)
            If (Me.GetVacancyOperationCompleted Is Nothing) Then
                Me.GetVacancyOperationCompleted = AddressOf Me.OnGetVacancyOperationCompleted
            End If
            ' langCode and id travel exactly as passed; no default language is filled in when
            ' langCode is Nothing or empty.
            Me.InvokeAsync("GetVacancy", New Object() {svcKey, langCode, id}, Me.GetVacancyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVacancyOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVacancyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVacancyCompleted(Me, New GetVacancyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/GetVacancyDocuments", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVacancyDocuments(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer) As System.Xml.XmlNode
            ' Takes langCode and id where GetJobDocuments takes vacNo, and returns XML where that
            ' call returns a string array.
            Dim results() As Object = Me.Invoke("GetVacancyDocuments", New Object() {svcKey, langCode, id})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVacancyDocumentsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer)
            Me.GetVacancyDocumentsAsync(svcKey, langCode, id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVacancyDocumentsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal id As Integer, ByVal userState As Object)
            If (Me.GetVacancyDocumentsOperationCompleted Is Nothing) Then
                Me.GetVacancyDocumentsOperationCompleted = AddressOf Me.OnGetVacancyDocumentsOperationCompleted
            End If
            ' Completion raises GetVacancyDocumentsCompleted, separate from the GetVacancy event
            ' even when both run for the same id.
            Me.InvokeAsync("GetVacancyDocuments", New Object() {svcKey, langCode, id}, Me.GetVacancyDocumentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVacancyDocumentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVacancyDocumentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVacancyDocumentsCompleted(Me, New GetVacancyDocumentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/BrowseAllJobs", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BrowseAllJobs(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer) As System.Xml.XmlNode
            ' pageNo and pageSize are forwarded without range checks. Zero, negative or very large
            ' values reach the service as written, and its reply decides the outcome.
            Dim results() As Object = Me.Invoke("BrowseAllJobs", New Object() {svcKey, langCode, pageNo, pageSize})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BrowseAllJobsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer)
            Me.BrowseAllJobsAsync(svcKey, langCode, pageNo, pageSize, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BrowseAllJobsAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal userState As Object)
            If (Me.BrowseAllJobsOperationCompleted Is Nothing) Then
                Me.BrowseAllJobsOperationCompleted = AddressOf Me.OnBrowseAllJobsOperationCompleted
            End If
            ' Requesting several pages at once is possible, but their completions can arrive in
            ' any order. Distinct userState values are the only way this class lets handlers match
            ' replies to pages.
            Me.InvokeAsync("BrowseAllJobs", New Object() {svcKey, langCode, pageNo, pageSize}, Me.BrowseAllJobsOperationCompleted, userState)
        End Sub
        
        Private Sub OnBrowseAllJobsOperationCompleted(ByVal arg As Object)
            If (Not (Me.BrowseAllJobsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BrowseAllJobsCompleted(Me, New BrowseAllJobsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.eteach.com/Api/Jobs/BrowseJobsFilter", RequestNamespace:="http://www.eteach.com/Api/Jobs", ResponseNamespace:="http://www.eteach.com/Api/Jobs", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BrowseJobsFilter(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String) As System.Xml.XmlNode
            ' filterXml is a plain string like jobXml, so its markup is escaped into text. The
            ' filter format is defined by the service.
            Dim results() As Object = Me.Invoke("BrowseJobsFilter", New Object() {svcKey, langCode, pageNo, pageSize, filterXml})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BrowseJobsFilterAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String)
            Me.BrowseJobsFilterAsync(svcKey, langCode, pageNo, pageSize, filterXml, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BrowseJobsFilterAsync(ByVal svcKey As String, ByVal langCode As String, ByVal pageNo As Integer, ByVal pageSize As Integer, ByVal filterXml As String, ByVal userState As Object)
            If (Me.BrowseJobsFilterOperationCompleted Is Nothing) Then
                Me.BrowseJobsFilterOperationCompleted = AddressOf Me.OnBrowseJobsFilterOperationCompleted
            End If
            ' Five argument slots in declared order; the paging values behave as in BrowseAllJobs.
            Me.InvokeAsync("BrowseJobsFilter", New Object() {svcKey, langCode, pageNo, pageSize, filterXml}, Me.BrowseJobsFilterOperationCompleted, userState)
        End Sub
        
        Private Sub OnBrowseJobsFilterOperationCompleted(ByVal arg As Object)
            If (Not (Me.BrowseJobsFilterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The filtered browse result is delivered through its own event, not through
                ' BrowseAllJobsCompleted.
                RaiseEvent BrowseJobsFilterCompleted(Me, New BrowseJobsFilterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which uses userState to find a pending asynchronous call
            ' started with that same value. Calls started through the overloads that pass Nothing
            ' carry no distinct token.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and an empty string are treated as not local before any parsing happens.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException on a malformed or relative address. That
            ' exception propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass: port 1024 or above, and a host name equal to localhost
            ' ignoring case. Example: localhost on port 8080 gives True, while localhost on the
            ' default port 80 gives False. A numeric loopback address also gives False, because
            ' only the host name text is compared.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other address counts as remote, so the credential logic above leaves it alone.
            Return false
        End Function
    End Class
    
End Namespace
