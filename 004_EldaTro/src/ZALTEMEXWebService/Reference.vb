' Calls four operations of a remote SOAP codeunit that act on resource records keyed by an
' employee number: saving a resource, adding or updating a resource skill, deleting a resource
' skill, and recording an absence. Each operation has a blocking form and an asynchronous form.
' The blocking form returns the Boolean result and copies the reply's message text into a ByRef
' argument. The asynchronous form starts the call with InvokeAsync, and a cached callback later
' raises a matching Completed event whose argument class exposes both values. The client also
' records whether default credentials were chosen by the caller or switched on because the
' endpoint is a high-port localhost address, and it drops the automatic choice when Url later
' moves away from such an address.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ZALTEMEXWebService
    
    ''' <summary>
    ''' Every call goes to Url. The flag below decides how Url and UseDefaultCredentials affect each
    ''' other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DrarovikSystems_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems")>  _
    Public Class DrarovikSystems
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback for Resource completions. It is created on the first ResourceAsync call and
        ''' reused afterwards, so each call does not need a new delegate.
        ''' </summary>
        Private ResourceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for AddUpdateResourceSkillAsync, created on first use.
        ''' </summary>
        Private AddUpdateResourceSkillOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for DeleteResourceSkillAsync, created on first use.
        ''' </summary>
        Private DeleteResourceSkillOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached completion callback for ResourceAbsenceAsync, created on first use.
        ''' </summary>
        Private ResourceAbsenceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. While it is False, the Url setter may switch default credentials off
        ''' again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigns through this class's Url setter, using the endpoint held in application
            ' settings.
            Me.Url = My.MySettings.Default.EldaTro_ZALTEMEXWebService_DrarovikSystems
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowing setter, which marks the choice as explicit. The
                ' next line must follow it to record the choice as automatic; otherwise a later
                ' move to a remote Url would keep sending default credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential setting is left as the base class has it
                ' and counted as the caller's, so later Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo automatic local credentials.
        ''' Because it shadows rather than overrides, code that holds this object as
        ''' SoapHttpClientProtocol sets the base Url directly and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Uses the base property so the flag stays False. The shadowing setter would
                    ' record this as the caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new endpoint is stored only after the credential check, which compared it
                ' with the previous one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by the caller, True or False, is
        ''' remembered as explicit and is no longer undone by the Url setter.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From now on, Url changes leave the credential setting alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ResourceCompleted As ResourceCompletedEventHandler
        
        '''<remarks/>
        Public Event AddUpdateResourceSkillCompleted As AddUpdateResourceSkillCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteResourceSkillCompleted As DeleteResourceSkillCompletedEventHandler
        
        '''<remarks/>
        Public Event ResourceAbsenceCompleted As ResourceAbsenceCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems:Resource", RequestNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", ResponseElementName:="Resource_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Resource(ByVal vcodDrarovikEmployeeNo As String, ByVal vtxtFirstName As String, ByVal vtxtSurname As String, ByVal vtxtCity As String, ByVal vtxtJobTitle As String, ByVal vcodResourceGroup As String, ByVal vcodDirectorate As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> ByVal vdatEmploymentStart As Date, <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> ByVal vdatEmploymentEnd As Date, ByVal vcodWorkHourTemplate As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> ByVal vdatWorkingPatternStartDate As Date, ByRef rtxtError As String) As <System.Xml.Serialization.XmlElementAttribute("return_value")> Boolean
            ' Reply parts come back in order: element 0 is return_value and element 1 is the
            ' rtxtError out value. rtxtError's current text is also sent in the request because it
            ' is a ByRef SOAP parameter. The date parameters are serialized as xs:date, so their
            ' time of day is not sent.
            Dim results() As Object = Me.Invoke("Resource", New Object() {vcodDrarovikEmployeeNo, vtxtFirstName, vtxtSurname, vtxtCity, vtxtJobTitle, vcodResourceGroup, vcodDirectorate, vdatEmploymentStart, vdatEmploymentEnd, vcodWorkHourTemplate, vdatWorkingPatternStartDate, rtxtError})
            ' The caller's rtxtError is always overwritten with the reply text, also when the
            ' Boolean is True.
            rtxtError = CType(results(1),String)
            ' The Boolean outcome comes from the first reply part. Nothing would read as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ResourceAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vtxtFirstName As String, ByVal vtxtSurname As String, ByVal vtxtCity As String, ByVal vtxtJobTitle As String, ByVal vcodResourceGroup As String, ByVal vcodDirectorate As String, ByVal vdatEmploymentStart As Date, ByVal vdatEmploymentEnd As Date, ByVal vcodWorkHourTemplate As String, ByVal vdatWorkingPatternStartDate As Date, ByVal rtxtError As String)
            ' For callers that need no user state. The Completed event then carries Nothing as
            ' UserState.
            Me.ResourceAsync(vcodDrarovikEmployeeNo, vtxtFirstName, vtxtSurname, vtxtCity, vtxtJobTitle, vcodResourceGroup, vcodDirectorate, vdatEmploymentStart, vdatEmploymentEnd, vcodWorkHourTemplate, vdatWorkingPatternStartDate, rtxtError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ResourceAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vtxtFirstName As String, ByVal vtxtSurname As String, ByVal vtxtCity As String, ByVal vtxtJobTitle As String, ByVal vcodResourceGroup As String, ByVal vcodDirectorate As String, ByVal vdatEmploymentStart As Date, ByVal vdatEmploymentEnd As Date, ByVal vcodWorkHourTemplate As String, ByVal vdatWorkingPatternStartDate As Date, ByVal rtxtError As String, ByVal userState As Object)
            ' Creates the shared callback once. The same delegate serves every Resource call, and
            ' each call is told apart by its userState.
            If (Me.ResourceOperationCompleted Is Nothing) Then
                Me.ResourceOperationCompleted = AddressOf Me.OnResourceOperationCompleted
            End If
            ' Returns at once. rtxtError is sent by value here, and its reply text arrives only
            ' through ResourceCompletedEventArgs.rtxtError when the callback runs on completion,
            ' error or cancellation.
            Me.InvokeAsync("Resource", New Object() {vcodDrarovikEmployeeNo, vtxtFirstName, vtxtSurname, vtxtCity, vtxtJobTitle, vcodResourceGroup, vcodDirectorate, vdatEmploymentStart, vdatEmploymentEnd, vcodWorkHourTemplate, vdatWorkingPatternStartDate, rtxtError}, Me.ResourceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base class's InvokeCompletedEventArgs into the typed arguments for
        ''' ResourceCompleted.
        ''' </summary>
        Private Sub OnResourceOperationCompleted(ByVal arg As Object)
            ' ResourceCompletedEvent is the hidden delegate field behind the event. With no
            ' handler attached, the reply, including any error, is dropped silently.
            If (Not (Me.ResourceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ResourceCompleted(Me, New ResourceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems:AddUpdateResourceSkill", RequestNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", ResponseElementName:="AddUpdateResourceSkill_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddUpdateResourceSkill(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByVal vintSkillLevel As Integer, ByRef rtxtMessage As String) As <System.Xml.Serialization.XmlElementAttribute("return_value")> Boolean
            ' Element 0 is return_value and element 1 is rtxtMessage. vintSkillLevel is sent as
            ' given, with no range check on this side.
            Dim results() As Object = Me.Invoke("AddUpdateResourceSkill", New Object() {vcodDrarovikEmployeeNo, vcodSkillCode, vintSkillLevel, rtxtMessage})
            ' Overwrites the caller's message on every successful round trip.
            rtxtMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddUpdateResourceSkillAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByVal vintSkillLevel As Integer, ByVal rtxtMessage As String)
            ' Forwards with Nothing as userState.
            Me.AddUpdateResourceSkillAsync(vcodDrarovikEmployeeNo, vcodSkillCode, vintSkillLevel, rtxtMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddUpdateResourceSkillAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByVal vintSkillLevel As Integer, ByVal rtxtMessage As String, ByVal userState As Object)
            ' Lazily creates the shared completion callback for this operation.
            If (Me.AddUpdateResourceSkillOperationCompleted Is Nothing) Then
                Me.AddUpdateResourceSkillOperationCompleted = AddressOf Me.OnAddUpdateResourceSkillOperationCompleted
            End If
            ' rtxtMessage is sent by value. Its reply text reaches the handler as
            ' AddUpdateResourceSkillCompletedEventArgs.rtxtMessage.
            Me.InvokeAsync("AddUpdateResourceSkill", New Object() {vcodDrarovikEmployeeNo, vcodSkillCode, vintSkillLevel, rtxtMessage}, Me.AddUpdateResourceSkillOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddUpdateResourceSkillOperationCompleted(ByVal arg As Object)
            ' Raises the event only when a handler is attached. Otherwise the outcome is lost.
            If (Not (Me.AddUpdateResourceSkillCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here, so the cast is
                ' what gives access to Results.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddUpdateResourceSkillCompleted(Me, New AddUpdateResourceSkillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems:DeleteResourceSkill", RequestNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", ResponseElementName:="DeleteResourceSkill_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteResourceSkill(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByRef rtxtMessage As String) As <System.Xml.Serialization.XmlElementAttribute("return_value")> Boolean
            ' Sends the employee number and skill code. The reply's element 1 is the message and
            ' element 0 the outcome.
            Dim results() As Object = Me.Invoke("DeleteResourceSkill", New Object() {vcodDrarovikEmployeeNo, vcodSkillCode, rtxtMessage})
            ' Copies the reply message back to the caller's variable.
            rtxtMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteResourceSkillAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByVal rtxtMessage As String)
            ' Forwards with Nothing as userState.
            Me.DeleteResourceSkillAsync(vcodDrarovikEmployeeNo, vcodSkillCode, rtxtMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteResourceSkillAsync(ByVal vcodDrarovikEmployeeNo As String, ByVal vcodSkillCode As String, ByVal rtxtMessage As String, ByVal userState As Object)
            ' Creates the shared completion callback on the first asynchronous delete.
            If (Me.DeleteResourceSkillOperationCompleted Is Nothing) Then
                Me.DeleteResourceSkillOperationCompleted = AddressOf Me.OnDeleteResourceSkillOperationCompleted
            End If
            ' Starts the delete without blocking. The outcome and message arrive through
            ' DeleteResourceSkillCompleted.
            Me.InvokeAsync("DeleteResourceSkill", New Object() {vcodDrarovikEmployeeNo, vcodSkillCode, rtxtMessage}, Me.DeleteResourceSkillOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteResourceSkillOperationCompleted(ByVal arg As Object)
            ' No handler means the reply is discarded.
            If (Not (Me.DeleteResourceSkillCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteResourceSkillCompleted(Me, New DeleteResourceSkillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems:ResourceAbsence", RequestNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", ResponseElementName:="ResourceAbsence_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/codeunit/DrarovikSystems", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ResourceAbsence(ByVal vcodDrarovikEmployeeID As String, ByVal vintID As Integer, <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> ByVal vdatFromDate As Date, <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> ByVal vdatToDate As Date, ByVal vcodAbsenceCode As String, ByVal vdecHours As Decimal, ByRef rtxtMessage As String) As <System.Xml.Serialization.XmlElementAttribute("return_value")> Boolean
            ' The date parameters travel as xs:date without a time, while vdecHours carries the
            ' amount. Element 1 of the reply is the message.
            Dim results() As Object = Me.Invoke("ResourceAbsence", New Object() {vcodDrarovikEmployeeID, vintID, vdatFromDate, vdatToDate, vcodAbsenceCode, vdecHours, rtxtMessage})
            ' Copies the reply message into the caller's rtxtMessage.
            rtxtMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ResourceAbsenceAsync(ByVal vcodDrarovikEmployeeID As String, ByVal vintID As Integer, ByVal vdatFromDate As Date, ByVal vdatToDate As Date, ByVal vcodAbsenceCode As String, ByVal vdecHours As Decimal, ByVal rtxtMessage As String)
            ' Forwards with Nothing as userState.
            Me.ResourceAbsenceAsync(vcodDrarovikEmployeeID, vintID, vdatFromDate, vdatToDate, vcodAbsenceCode, vdecHours, rtxtMessage, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ResourceAbsenceAsync(ByVal vcodDrarovikEmployeeID As String, ByVal vintID As Integer, ByVal vdatFromDate As Date, ByVal vdatToDate As Date, ByVal vcodAbsenceCode As String, ByVal vdecHours As Decimal, ByVal rtxtMessage As String, ByVal userState As Object)
            ' Creates the shared completion callback on first use.
            If (Me.ResourceAbsenceOperationCompleted Is Nothing) Then
                Me.ResourceAbsenceOperationCompleted = AddressOf Me.OnResourceAbsenceOperationCompleted
            End If
            ' The message argument goes out by value. Its reply text is read later from
            ' ResourceAbsenceCompletedEventArgs.rtxtMessage.
            Me.InvokeAsync("ResourceAbsence", New Object() {vcodDrarovikEmployeeID, vintID, vdatFromDate, vdatToDate, vcodAbsenceCode, vdecHours, rtxtMessage}, Me.ResourceAbsenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnResourceAbsenceOperationCompleted(ByVal arg As Object)
            ' Raises ResourceAbsenceCompleted only if someone listens.
            If (Not (Me.ResourceAbsenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ResourceAbsenceCompleted(Me, New ResourceAbsenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call that was started with this userState. Its Completed event
            ' still fires with Cancelled set, and reading Result then throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as a local endpoint for automatic default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL throws UriFormatException here, and the exception passes
            ' out through the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResourceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts: element 0 is the Boolean outcome and element 1 the error text.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The error, cancellation flag and user state go to the base class, where the guard in
        ''' each property checks them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws when the call failed or was cancelled, so check Error and Cancelled
                ' first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rtxtError() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 1 is the reply's error text, the value the blocking Resource call copies
                ' into its ByRef argument.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ResourceCompletedEventHandler(ByVal sender As Object, ByVal e As ResourceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub AddUpdateResourceSkillCompletedEventHandler(ByVal sender As Object, ByVal e As AddUpdateResourceSkillCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddUpdateResourceSkillCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts: element 0 is the outcome and element 1 the message.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Guards against reading the outcome of a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rtxtMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the message part of the reply. Reading it also throws when the call
                ' failed.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub DeleteResourceSkillCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteResourceSkillCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteResourceSkillCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts for a skill deletion: the outcome, then the message.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 would convert to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rtxtMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Message text from reply element 1, read under the same error guard.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0")>  _
    Public Delegate Sub ResourceAbsenceCompletedEventHandler(ByVal sender As Object, ByVal e As ResourceAbsenceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ResourceAbsenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts for an absence entry: the outcome, then the message.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws first if the call failed, otherwise returns the Boolean outcome.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property rtxtMessage() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Message text from reply element 1, matching what ResourceAbsence writes back to
                ' its ByRef argument.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
End Namespace
