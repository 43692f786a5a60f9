' Defines the client side of a SOAP page service for employee qualification records. The
' QualifiedEmployees class carries one record, and each optional value-typed property has a
' Boolean Specified companion that XmlSerializer reads to decide whether the element is written.
' QualifiedEmployees_Filter pairs a column from QualifiedEmployees_Fields with a criteria string.
' QualifiedEmployees_Service.ReadMultiple sends an array of filters, a bookmark key and a set size
' through SoapHttpClientProtocol.Invoke, then casts the first returned object to an array of
' records. The completed-event argument classes unwrap one result from an asynchronous call after
' rethrowing any error or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace QualifiedEmployees
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/qualifiedemployees")>  _
    Partial Public Class QualifiedEmployees
        
        ''' <summary>
        ''' Stored as given. Because String is a reference type, a Nothing value is simply left out
        ''' of the serialized XML, so this field needs no Specified flag.
        ''' </summary>
        Private keyField As String
        
        Private employee_NoField As String
        
        ''' <summary>
        ''' On output, XmlSerializer writes this date only when from_DateFieldSpecified is True. On
        ''' input, the serializer sets that flag when the element is present. A Date left at its
        ''' default with the flag False is not sent.
        ''' </summary>
        Private from_DateField As Date
        
        Private from_DateFieldSpecified As Boolean
        
        Private to_DateField As Date
        
        Private to_DateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Holds a value of the Type enumeration declared below. An unset field holds Internal, the
        ''' zero member. TypeSpecified must therefore be True for any value to be sent, Internal
        ''' included.
        ''' </summary>
        Private typeField As Type
        
        Private typeFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private institution_CompanyField As String
        
        ''' <summary>
        ''' Decimal defaults to 0. CostSpecified is what tells a real zero cost apart from a cost
        ''' the record does not carry.
        ''' </summary>
        Private costField As Decimal
        
        Private costFieldSpecified As Boolean
        
        Private course_GradeField As String
        
        ''' <summary>
        ''' A Boolean cannot express "absent" on its own. With CommentSpecified False, neither True
        ''' nor False is written.
        ''' </summary>
        Private commentField As Boolean
        
        Private commentFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Employee_No() As String
            Get
                Return Me.employee_NoField
            End Get
            Set
                Me.employee_NoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property From_Date() As Date
            Get
                ' DataType "date" makes XmlSerializer write only the calendar date. Any time
                ' portion of the stored Date is dropped on the wire.
                Return Me.from_DateField
            End Get
            Set
                ' Setting the date leaves From_DateSpecified unchanged. A caller who wants the
                ' value sent must also set that flag to True.
                Me.from_DateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property From_DateSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML itself. Its only role is to steer
                ' whether From_Date is emitted, and after deserialization it reports whether the
                ' element was present.
                Return Me.from_DateFieldSpecified
            End Get
            Set
                Me.from_DateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property To_Date() As Date
            Get
                Return Me.to_DateField
            End Get
            Set
                ' The same rule applies as for From_Date: assigning To_Date alone does not cause
                ' it to be sent unless To_DateSpecified is also True.
                Me.to_DateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property To_DateSpecified() As Boolean
            Get
                Return Me.to_DateFieldSpecified
            End Get
            Set
                Me.to_DateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As Type
            Get
                Return Me.typeField
            End Get
            Set
                ' Assigning a Type value does not set TypeSpecified. A record built in code with
                ' only this property set will not carry its type.
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TypeSpecified() As Boolean
            Get
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Institution_Company() As String
            Get
                Return Me.institution_CompanyField
            End Get
            Set
                Me.institution_CompanyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cost() As Decimal
            Get
                Return Me.costField
            End Get
            Set
                ' Cost travels only with CostSpecified True. Setting a non-zero cost without the
                ' flag still leaves the element out of the request.
                Me.costField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CostSpecified() As Boolean
            Get
                Return Me.costFieldSpecified
            End Get
            Set
                Me.costFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Course_Grade() As String
            Get
                Return Me.course_GradeField
            End Get
            Set
                Me.course_GradeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Comment() As Boolean
            Get
                Return Me.commentField
            End Get
            Set
                ' Comment is a Boolean flag rather than text. As with the other value types,
                ' CommentSpecified controls whether it is sent.
                Me.commentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CommentSpecified() As Boolean
            Get
                Return Me.commentFieldSpecified
            End Get
            Set
                Me.commentFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/qualifiedemployees")>  _
    Partial Public Class QualifiedEmployees_Filter
        
        ''' <summary>
        ''' Names the column the criteria apply to. An unset filter holds Employee_No, the zero
        ''' member of QualifiedEmployees_Fields, so forgetting to set Field filters on that column.
        ''' </summary>
        Private fieldField As QualifiedEmployees_Fields
        
        ''' <summary>
        ''' Sent unchanged. This class does no parsing or validation of the criteria text, and a
        ''' Nothing value is left out of the serialized filter.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As QualifiedEmployees_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Criteria() As String
            Get
                Return Me.criteriaField
            End Get
            Set
                Me.criteriaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope limits construction to code in this assembly. The results array is kept as
        ''' passed, and its first element is expected to hold the call's return value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As QualifiedEmployees
            Get
                ' RaiseExceptionIfNecessary throws before any result is read. It raises
                ' InvalidOperationException if the call was cancelled, and
                ' TargetInvocationException wrapping the error if one occurred. A failed call
                ' therefore never yields a partial record.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QualifiedEmployees)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ReadByRecIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As QualifiedEmployees
            Get
                ' This follows the same order as Read: any error or cancellation is rethrown
                ' first, then the first element of the results array is cast to a single record.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QualifiedEmployees)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ReadMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As QualifiedEmployees()
            Get
                Me.RaiseExceptionIfNecessary
                ' The first element is cast to a record array. If the service returned no array,
                ' Nothing comes back rather than an empty array.
                Return CType(Me.results(0),QualifiedEmployees())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class IsUpdatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off, CType turns a Nothing first element into False. A
                ' missing answer is therefore indistinguishable from a real False here.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetRecIdFromKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast passes a Nothing first element through as Nothing. Callers must handle
                ' a missing string themselves.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="QualifiedEmployees_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/qualifiedemployees")>  _
    Public Class QualifiedEmployees_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first so that the protocol's defaults exist before the
            ' endpoint is assigned.
            MyBase.New
            ' The endpoint comes from the application settings each time an instance is created.
            ' Changing that setting, or assigning Url afterwards, redirects every call this
            ' instance makes.
            Me.Url = My.MySettings.Default.EldaTro_QualifiedEmployees_QualifiedEmployees_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/qualifiedemployees:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/qualifiedemployees", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/qualifiedemployees", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As QualifiedEmployees_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> QualifiedEmployees()
            ' Invoke serializes the arguments in array order as the filter, bookmarkKey and
            ' setSize elements of the wrapped request, so this order must match the method's
            ' parameter list. Each array entry becomes its own "filter" element: a one-element
            ' array holding a filter with Field set to Employee_No yields one element, and an
            ' empty array yields none. A SOAP fault from the service surfaces as a SoapException
            ' thrown from Invoke.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' The first element of the results holds the deserialized ReadMultiple_Result array.
            ' Because its items are marked not nullable, no Nothing entries are expected inside
            ' it.
            Return CType(results(0),QualifiedEmployees())
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/qualifiedemployees")>  _
    Public Enum Type
        
        '''<remarks/>
        Internal
        
        '''<remarks/>
        External
        
        '''<remarks/>
        Previous_Position
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/qualifiedemployees")>  _
    Public Enum QualifiedEmployees_Fields
        
        '''<remarks/>
        Employee_No
        
        '''<remarks/>
        From_Date
        
        '''<remarks/>
        To_Date
        
        '''<remarks/>
        Type
        
        '''<remarks/>
        Description
        
        '''<remarks/>
        Institution_Company
        
        '''<remarks/>
        Cost
        
        '''<remarks/>
        Course_Grade
        
        '''<remarks/>
        Comment
    End Enum
    
End Namespace
