' A SOAP client proxy for the resourceskills page service, with its XML data types. ResourceSkills
' is the record that XmlSerializer reads and writes as elements in the page namespace, and
' ResourceSkills_Filter pairs a field enum with a criteria string. ResourceSkills_Service derives
' from SoapHttpClientProtocol and takes its endpoint from application settings. Its ReadMultiple
' and Create methods each pass their arguments positionally to Invoke and cast element 0 of the
' returned array. Each *CompletedEventArgs class keeps such an array and exposes its first element
' as a typed property; reading that property rethrows any stored error first.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ResourceSkillsService
    
    ''' <summary>
    ''' The record exchanged with the service. Each public property maps to an XML element in the
    ''' page namespace. Each enum-typed property (Type, Assigned_From) has a companion *Specified
    ''' flag that decides whether the element appears in the XML at all.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Class ResourceSkills
        Inherits Object
        
        ''' <summary>
        ''' The setter checks nothing: whatever string the caller assigns or the service returns is
        ''' kept and serialized as is.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Unassigned, this holds Type.Resource, the enum's first (zero) member, so a new record
        ''' reads as Resource even before anything is set.
        ''' </summary>
        Private typeField As Type
        
        ''' <summary>
        ''' XmlSerializer treats a Boolean named &lt;Property&gt;Specified as the presence switch
        ''' for that element. The element is written only when this is True, and it is set to True
        ''' when the element is read back. It starts False, so assigning Type alone sends nothing.
        ''' </summary>
        Private typeFieldSpecified As Boolean
        
        Private noField As String
        
        Private skill_CodeField As String
        
        ''' <summary>
        ''' Defaults to Assigned_From._blank_, the zero member, and is governed by
        ''' assigned_FromFieldSpecified in the same way as typeField.
        ''' </summary>
        Private assigned_FromField As Assigned_From
        
        Private assigned_FromFieldSpecified As Boolean
        
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        Public Property Type() As Type
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. After setting Type, callers must also
        ''' set TypeSpecified = True or the value is silently dropped from the request.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TypeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
        
        Public Property No() As String
            Get
                Return Me.noField
            End Get
            Set
                Me.noField = value
            End Set
        End Property
        
        Public Property Skill_Code() As String
            Get
                Return Me.skill_CodeField
            End Get
            Set
                Me.skill_CodeField = value
            End Set
        End Property
        
        Public Property Assigned_From() As Assigned_From
            Get
                Return Me.assigned_FromField
            End Get
            Set
                Me.assigned_FromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same rule as TypeSpecified. Assigned_From reaches the service only while this is True,
        ''' and after a read it is True only if the response carried the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Assigned_FromSpecified() As Boolean
            Get
                Return Me.assigned_FromFieldSpecified
            End Get
            Set
                Me.assigned_FromFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One filter criterion. ReadMultiple takes an array of these and writes each one as a separate
    ''' "filter" element; the criteria text is sent unparsed.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Class ResourceSkills_Filter
        Inherits Object
        
        ''' <summary>
        ''' Unassigned, this is ResourceSkills_Fields.Type (the zero member), so a filter with only
        ''' Criteria set applies to the Type field.
        ''' </summary>
        Private fieldField As ResourceSkills_Fields
        
        Private criteriaField As String
        
        Public Property Field() As ResourceSkills_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        Public Property Criteria() As String
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous Read. It holds the raw object array from the invocation,
    ''' and element 0 is the deserialized record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these. The results array is stored by
        ''' reference, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ResourceSkills
            Get
                ' AsyncCompletedEventArgs throws here: a TargetInvocationException wrapping Error
                ' if the call failed, or an InvalidOperationException if it was cancelled. Results
                ' are never read from a failed call.
                Me.RaiseExceptionIfNecessary
                ' The cast to ResourceSkills happens at run time. A Nothing in element 0 comes
                ' back as Nothing, not as an exception.
                Return CType(Me.results(0),ResourceSkills)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadByRecIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same shape as ReadCompletedEventArgs. Only the operation differs, since the payload is
        ''' again a single record at element 0.
        ''' </summary>
        Public ReadOnly Property Result() As ResourceSkills
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Element 0 holds the whole array of records from one ReadMultiple response, not a single
        ''' record.
        ''' </summary>
        Public ReadOnly Property Result() As ResourceSkills()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsUpdatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The Object-to-Boolean CType uses VB conversion rules, so a Nothing in element 0 reads as
        ''' False rather than failing.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRecIdFromKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returned as the string the service sent. A Nothing element yields Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Named after the record instead of Result because the Create response carries the record
        ''' back under that name. The value is the record as returned, not the one that was sent.
        ''' </summary>
        Public ReadOnly Property ResourceSkills() As ResourceSkills
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The full array returned for one CreateMultiple call. Error and cancel checks run first,
        ''' as in the other args classes.
        ''' </summary>
        Public ReadOnly Property ResourceSkills_List() As ResourceSkills()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As with Create, this is the record from the response, so a caller wanting the stored
        ''' state should use it in place of its local copy.
        ''' </summary>
        Public ReadOnly Property ResourceSkills() As ResourceSkills
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Holds the array returned by UpdateMultiple, again guarded by RaiseExceptionIfNecessary
        ''' before the cast.
        ''' </summary>
        Public ReadOnly Property ResourceSkills_List() As ResourceSkills()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ResourceSkills())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean outcome of a Delete. A missing value converts to False under VB CType rules.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ResourceSkills_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Class ResourceSkills_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run first so that the protocol defaults exist before Url
            ' is overwritten.
            MyBase.New
            ' The endpoint is read once from application settings here. Url is a plain property,
            ' so a caller may reassign it before any call to target another server.
            Me.Url = My.MySettings.Default.EldaTro_ResourceSkillsService_ResourceSkills_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/resourceskills:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/resourceskills", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/resourceskills", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As ResourceSkills_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ResourceSkills()
            ' Invoke finds the SoapDocumentMethod attribute by this method name, so the string
            ' must match the method. The array must list parameters in signature order. The call
            ' blocks until the response arrives, and a SOAP fault surfaces here as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' Element 0 is the deserialized ReadMultiple_Result array. Its items are declared
            ' non-nullable, so the response carries no nil entries.
            Return CType(results(0),ResourceSkills())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/resourceskills:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/resourceskills", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/resourceskills", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef ResourceSkills As ResourceSkills)
            ' The record is serialized as the sole request argument, so its *Specified flags must
            ' already be set for the enum fields to be sent.
            Dim results() As Object = Me.Invoke("Create", New Object() {ResourceSkills})
            ' ByRef lets this replace the caller's reference with the record from the response.
            ' Any values the service filled in are visible only through this new object, and the
            ' original instance is left as it was.
            ResourceSkills = CType(results(0),ResourceSkills)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Enum Type
        
        '''<remarks/>
        Resource
        
        '''<remarks/>
        Service_Item_Group
        
        '''<remarks/>
        Item
        
        '''<remarks/>
        Service_Item
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Enum Assigned_From
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Service_Item_Group
        
        '''<remarks/>
        Item
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourceskills")>  _
    Public Enum ResourceSkills_Fields
        
        '''<remarks/>
        Type
        
        '''<remarks/>
        No
        
        '''<remarks/>
        Skill_Code
        
        '''<remarks/>
        Assigned_From
    End Enum
    
End Namespace
