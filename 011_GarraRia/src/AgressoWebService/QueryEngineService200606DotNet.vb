' Client proxy for a remote SOAP query-engine service that covers nine operations: format info,
' result options, search criteria, template list, template metadata, template properties, results
' as a DataSet, results as XML, and About. Each operation has a blocking method that calls Invoke
' and casts the first returned element. Each also has two Async overloads that route through
' InvokeAsync and a lazily created SendOrPostCallback. The callback's handler wraps the
' InvokeCompletedEventArgs in an operation-specific args object and raises the matching Completed
' event. The constructor reads the endpoint from application settings. The shadowed Url and
' UseDefaultCredentials properties share a flag, so that leaving a localhost endpoint drops
' default credentials unless the caller chose them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AgressoWebService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding and its XML namespace for every call below.
    ''' XmlInclude registers the GenericCredentials array type with the XML serializer so such
    ''' values can be written where a more general type is declared. DebuggerStepThrough makes the
    ''' debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="QueryEngineService200606DotNetSoap", [Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(GenericCredentials()))>  _
    Public Class QueryEngineService200606DotNet
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field starts as Nothing and is filled the first time its
        ''' operation's Async overload runs. The same delegate is then reused for every later async
        ''' call of that operation, so one handler instance serves all calls.
        ''' </summary>
        Private GetFormatInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateResultOptionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSearchCriteriaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateMetaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplatePropertiesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateResultAsDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTemplateResultAsXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AboutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a
        ''' localhost endpoint. It becomes True once credentials are decided explicitly, either by
        ''' the UseDefaultCredentials setter or by the constructor for a non-local URL. The Url
        ''' setter reads it to decide whether it may undo the automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The assignment goes through the shadowed Url setter below, so its credential-reset
            ' check runs here as well. The endpoint value comes from application settings, so
            ' changing the target needs no code change.
            Me.Url = My.MySettings.Default.GarraRia_uk_co_agresso_eproc_QueryEngineService200606DotNet
            ' Setting UseDefaultCredentials goes through the shadowed setter, which marks the flag
            ' True. The next line must therefore follow it to mark the choice as automatic;
            ' swapping them would leave the flag True and stop a later Url change from resetting
            ' credentials.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set True, so later Url changes never touch
                ' UseDefaultCredentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for callers typed as this class; code holding a
        ''' SoapHttpClientProtocol reference reaches MyBase.Url directly and skips the reset logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are turned off only when all three hold: the current URL is
                ' local, the flag is False, and the new URL is not local. For example, built with
                ' a localhost endpoint on port 8080, the proxy has default credentials on and the
                ' flag False. Moving to a remote host turns them off, while moving to localhost on
                ' port 9000 leaves them on. Moving back to a local URL later does not switch them
                ' on again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is written directly so the flag stays False; going through
                    ' the shadowed setter would mark an automatic change as an explicit one.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any explicit assignment, True or False, counts as the caller's decision and stops the
        ''' Url setter from overriding it afterwards.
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
        
        ''' <summary>
        ''' These events are raised only by the private completion handlers after an Async call
        ''' finishes. Callers of the blocking methods never see them, and a call made with no
        ''' subscriber attached finishes silently.
        ''' </summary>
        Public Event GetFormatInfoCompleted As GetFormatInfoCompletedEventHandler
        
        Public Event GetTemplateResultOptionsCompleted As GetTemplateResultOptionsCompletedEventHandler
        
        Public Event GetSearchCriteriaCompleted As GetSearchCriteriaCompletedEventHandler
        
        Public Event GetTemplateListCompleted As GetTemplateListCompletedEventHandler
        
        Public Event GetTemplateMetaDataCompleted As GetTemplateMetaDataCompletedEventHandler
        
        Public Event GetTemplatePropertiesCompleted As GetTemplatePropertiesCompletedEventHandler
        
        Public Event GetTemplateResultAsDataSetCompleted As GetTemplateResultAsDataSetCompletedEventHandler
        
        Public Event GetTemplateResultAsXMLCompleted As GetTemplateResultAsXMLCompletedEventHandler
        
        Public Event AboutCompleted As AboutCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and the request and response namespaces must match the service contract.
        ''' Literal use with wrapped parameters means each argument becomes a child element named
        ''' after the matching parameter of this method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetFormatInfo", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFormatInfo(ByVal templateId As Long, ByVal credentials As WSCredentials) As FormatInfo
            ' Invoke serializes the argument array against this method's parameter list, blocks
            ' until the response arrives, and returns the deserialized out values. Element 0 is
            ' the return value, and a SOAP fault surfaces here as an exception.
            Dim results() As Object = Me.Invoke("GetFormatInfo", New Object() {templateId, credentials})
            ' CType performs a checked cast, so a response deserialized as a different type raises
            ' InvalidCastException rather than returning Nothing.
            Return CType(results(0),FormatInfo)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Callers who run several
        ''' GetFormatInfo calls at once should use the other overload with a distinct state object,
        ''' so completions can be told apart and cancelled singly.
        ''' </summary>
        Public Overloads Sub GetFormatInfoAsync(ByVal templateId As Long, ByVal credentials As WSCredentials)
            Me.GetFormatInfoAsync(templateId, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetFormatInfoAsync(ByVal templateId As Long, ByVal credentials As WSCredentials, ByVal userState As Object)
            ' The delegate is created once and cached; later calls skip this branch and reuse it.
            If (Me.GetFormatInfoOperationCompleted Is Nothing) Then
                Me.GetFormatInfoOperationCompleted = AddressOf Me.OnGetFormatInfoOperationCompleted
            End If
            ' InvokeAsync returns at once. The response is delivered later through the cached
            ' callback, along with the same userState, to OnGetFormatInfoOperationCompleted.
            Me.InvokeAsync("GetFormatInfo", New Object() {templateId, credentials}, Me.GetFormatInfoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that InvokeAsync passes as Object. It copies
        ''' Results, Error, Cancelled and UserState into the operation-specific args, so a failed or
        ''' cancelled call is still reported through the event rather than thrown.
        ''' </summary>
        Private Sub OnGetFormatInfoOperationCompleted(ByVal arg As Object)
            ' With no handler attached the result is dropped here and no args object is built.
            If (Not (Me.GetFormatInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFormatInfoCompleted(Me, New GetFormatInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateResultOptions", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateResultOptions(ByVal credentials As WSCredentials) As TemplateResultOptions
            ' Only credentials are sent, so the result cannot depend on a template id.
            Dim results() As Object = Me.Invoke("GetTemplateResultOptions", New Object() {credentials})
            Return CType(results(0),TemplateResultOptions)
        End Function
        
        Public Overloads Sub GetTemplateResultOptionsAsync(ByVal credentials As WSCredentials)
            Me.GetTemplateResultOptionsAsync(credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateResultOptionsAsync(ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplateResultOptionsOperationCompleted Is Nothing) Then
                Me.GetTemplateResultOptionsOperationCompleted = AddressOf Me.OnGetTemplateResultOptionsOperationCompleted
            End If
            ' The argument array must match the one used by the blocking method, since both map
            ' positionally onto the same SOAP parameters.
            Me.InvokeAsync("GetTemplateResultOptions", New Object() {credentials}, Me.GetTemplateResultOptionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateResultOptionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplateResultOptionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplateResultOptionsCompleted(Me, New GetTemplateResultOptionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetSearchCriteria", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSearchCriteria(ByVal templateId As Long, ByVal hideUnused As Boolean, ByVal credentials As WSCredentials) As SearchCriteria
            ' The argument order must match the parameter order of GetSearchCriteria. Here that is
            ' templateId, then the hideUnused flag, then credentials; reordering the array would
            ' send values under the wrong element names.
            Dim results() As Object = Me.Invoke("GetSearchCriteria", New Object() {templateId, hideUnused, credentials})
            Return CType(results(0),SearchCriteria)
        End Function
        
        Public Overloads Sub GetSearchCriteriaAsync(ByVal templateId As Long, ByVal hideUnused As Boolean, ByVal credentials As WSCredentials)
            Me.GetSearchCriteriaAsync(templateId, hideUnused, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetSearchCriteriaAsync(ByVal templateId As Long, ByVal hideUnused As Boolean, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetSearchCriteriaOperationCompleted Is Nothing) Then
                Me.GetSearchCriteriaOperationCompleted = AddressOf Me.OnGetSearchCriteriaOperationCompleted
            End If
            ' Same three arguments in the same order as the blocking call, with userState carried
            ' separately and not sent to the service.
            Me.InvokeAsync("GetSearchCriteria", New Object() {templateId, hideUnused, credentials}, Me.GetSearchCriteriaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSearchCriteriaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSearchCriteriaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSearchCriteriaCompleted(Me, New GetSearchCriteriaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateList", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateList(ByVal formList As String, ByVal descrList As String, ByVal credentials As WSCredentials) As TemplateList
            ' formList and descrList are sent unchanged as two string elements; a Nothing string
            ' is passed through to the serializer as is.
            Dim results() As Object = Me.Invoke("GetTemplateList", New Object() {formList, descrList, credentials})
            Return CType(results(0),TemplateList)
        End Function
        
        Public Overloads Sub GetTemplateListAsync(ByVal formList As String, ByVal descrList As String, ByVal credentials As WSCredentials)
            Me.GetTemplateListAsync(formList, descrList, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateListAsync(ByVal formList As String, ByVal descrList As String, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplateListOperationCompleted Is Nothing) Then
                Me.GetTemplateListOperationCompleted = AddressOf Me.OnGetTemplateListOperationCompleted
            End If
            ' Matching async form of GetTemplateList, whose completion is raised through
            ' GetTemplateListCompleted.
            Me.InvokeAsync("GetTemplateList", New Object() {formList, descrList, credentials}, Me.GetTemplateListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplateListCompleted(Me, New GetTemplateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateMetaData", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateMetaData(ByVal templateId As Long, ByVal credentials As WSCredentials) As TemplateMetaData
            ' Sends templateId and credentials and casts element 0 to TemplateMetaData.
            Dim results() As Object = Me.Invoke("GetTemplateMetaData", New Object() {templateId, credentials})
            Return CType(results(0),TemplateMetaData)
        End Function
        
        Public Overloads Sub GetTemplateMetaDataAsync(ByVal templateId As Long, ByVal credentials As WSCredentials)
            Me.GetTemplateMetaDataAsync(templateId, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateMetaDataAsync(ByVal templateId As Long, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplateMetaDataOperationCompleted Is Nothing) Then
                Me.GetTemplateMetaDataOperationCompleted = AddressOf Me.OnGetTemplateMetaDataOperationCompleted
            End If
            ' The response is routed to OnGetTemplateMetaDataOperationCompleted through the cached
            ' delegate created just above.
            Me.InvokeAsync("GetTemplateMetaData", New Object() {templateId, credentials}, Me.GetTemplateMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateMetaDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplateMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplateMetaDataCompleted(Me, New GetTemplateMetaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateProperties", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateProperties(ByVal templateId As Long, ByVal credentials As WSCredentials) As TemplateProperties
            ' Sends the same two arguments as GetTemplateMetaData but asks for a different
            ' operation, so the SOAP action, not the arguments, selects what comes back.
            Dim results() As Object = Me.Invoke("GetTemplateProperties", New Object() {templateId, credentials})
            Return CType(results(0),TemplateProperties)
        End Function
        
        Public Overloads Sub GetTemplatePropertiesAsync(ByVal templateId As Long, ByVal credentials As WSCredentials)
            Me.GetTemplatePropertiesAsync(templateId, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplatePropertiesAsync(ByVal templateId As Long, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplatePropertiesOperationCompleted Is Nothing) Then
                Me.GetTemplatePropertiesOperationCompleted = AddressOf Me.OnGetTemplatePropertiesOperationCompleted
            End If
            ' Async counterpart; the completion is raised through GetTemplatePropertiesCompleted
            ' with the caller's userState.
            Me.InvokeAsync("GetTemplateProperties", New Object() {templateId, credentials}, Me.GetTemplatePropertiesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplatePropertiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplatePropertiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplatePropertiesCompleted(Me, New GetTemplatePropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateResultAsDataSet", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateResultAsDataSet(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials) As TemplateResultAsDataSet
            ' Sends a single InputForTemplateResult object plus credentials. The XML variant below
            ' takes the same input type, so one prepared input can be used to request either
            ' result form.
            Dim results() As Object = Me.Invoke("GetTemplateResultAsDataSet", New Object() {input, credentials})
            Return CType(results(0),TemplateResultAsDataSet)
        End Function
        
        Public Overloads Sub GetTemplateResultAsDataSetAsync(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials)
            Me.GetTemplateResultAsDataSetAsync(input, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateResultAsDataSetAsync(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplateResultAsDataSetOperationCompleted Is Nothing) Then
                Me.GetTemplateResultAsDataSetOperationCompleted = AddressOf Me.OnGetTemplateResultAsDataSetOperationCompleted
            End If
            ' The input object is serialized when the request is built, not when this line
            ' returns.
            Me.InvokeAsync("GetTemplateResultAsDataSet", New Object() {input, credentials}, Me.GetTemplateResultAsDataSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateResultAsDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplateResultAsDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplateResultAsDataSetCompleted(Me, New GetTemplateResultAsDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/GetTemplateResultAsXML", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTemplateResultAsXML(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials) As TemplateResultAsXML
            ' Same arguments as GetTemplateResultAsDataSet; only the SOAP action and the cast
            ' target, TemplateResultAsXML, differ.
            Dim results() As Object = Me.Invoke("GetTemplateResultAsXML", New Object() {input, credentials})
            Return CType(results(0),TemplateResultAsXML)
        End Function
        
        Public Overloads Sub GetTemplateResultAsXMLAsync(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials)
            Me.GetTemplateResultAsXMLAsync(input, credentials, Nothing)
        End Sub
        
        Public Overloads Sub GetTemplateResultAsXMLAsync(ByVal input As InputForTemplateResult, ByVal credentials As WSCredentials, ByVal userState As Object)
            If (Me.GetTemplateResultAsXMLOperationCompleted Is Nothing) Then
                Me.GetTemplateResultAsXMLOperationCompleted = AddressOf Me.OnGetTemplateResultAsXMLOperationCompleted
            End If
            ' Async form of the XML result request, reported through
            ' GetTemplateResultAsXMLCompleted.
            Me.InvokeAsync("GetTemplateResultAsXML", New Object() {input, credentials}, Me.GetTemplateResultAsXMLOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTemplateResultAsXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTemplateResultAsXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTemplateResultAsXMLCompleted(Me, New GetTemplateResultAsXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.agresso.com/QueryEngineV200606DotNet/About", RequestNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", ResponseNamespace:="http://services.agresso.com/QueryEngineV200606DotNet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String
            ' New Object(-1) {} declares an upper bound of minus one, which gives an empty array:
            ' About sends no parameters and no credentials. Element 0 of the reply is the string
            ' return value.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AboutAsync()
            Me.AboutAsync(Nothing)
        End Sub
        
        Public Overloads Sub AboutAsync(ByVal userState As Object)
            If (Me.AboutOperationCompleted Is Nothing) Then
                Me.AboutOperationCompleted = AddressOf Me.OnAboutOperationCompleted
            End If
            ' The same empty argument array is used for the async form, so the request body
            ' matches the blocking call.
            Me.InvokeAsync("About", New Object(-1) {}, Me.AboutOperationCompleted, userState)
        End Sub
        
        Private Sub OnAboutOperationCompleted(ByVal arg As Object)
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Delegates to the base class. A pending async call started with an equal userState is
        ''' cancelled, and its completion handler then receives args with Cancelled set. Passing
        ''' Nothing targets calls started through the overloads that supply no userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at localhost on a non-privileged port. The constructor and
        ''' the Url setter use it to switch default credentials on automatically or to reset them.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty string returns False before the Uri constructor runs. Otherwise
            ' a relative or malformed string makes New Uri throw, and that exception propagates
            ' out of the constructor or the Url setter.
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
    
End Namespace
