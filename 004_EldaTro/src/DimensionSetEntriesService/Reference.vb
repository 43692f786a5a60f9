Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DimensionSetEntriesService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values the call returned, in response order; Result reads only element 0,
        ''' after the error and cancel checks.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly; the results array is kept by reference,
        ''' not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error, the cancel flag and the user state, and
            ' RaiseExceptionIfNecessary checks them before Result touches the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DimensionSetEntries
            Get
                ' Reading Result after a failed call rethrows its error inside a
                ' TargetInvocationException, and after cancellation throws
                ' InvalidOperationException, so check Error and Cancelled first if no throw is
                ' wanted.
                Me.RaiseExceptionIfNecessary
                ' The call's return value sits in element 0; an empty or Nothing results array
                ' fails here with an index or null-reference error.
                Return CType(Me.results(0),DimensionSetEntries)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ReadByRecIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Has the same layout as in ReadCompletedEventArgs: element 0 holds the single record the
        ''' call returned.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DimensionSetEntries
            Get
                Me.RaiseExceptionIfNecessary
                ' Errors or cancellation throw before element 0 is read, the same as in Read.
                Return CType(Me.results(0),DimensionSetEntries)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ReadMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a whole array of records rather than a single one, which is why Result
        ''' casts to DimensionSetEntries().
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DimensionSetEntries()
            Get
                Me.RaiseExceptionIfNecessary
                ' The stored array itself is returned, so a caller changing its items changes what
                ' later reads of Result see.
                Return CType(Me.results(0),DimensionSetEntries())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class IsUpdatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to hold a boxed Boolean, and Result converts it only after the
        ''' error and cancel checks have passed.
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
                ' A Nothing in element 0 converts to False, so a missing value looks the same as
                ' "not updated".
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
        
        ''' <summary>
        ''' As in the other result holders, only element 0 of this array is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in element 0 comes back as Nothing, not as an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DimensionSetEntries_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/dimensionsetentries")>  _
    Public Class DimensionSetEntries_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor sets up the SOAP client first; the Url assigned next then
            ' points it at the server.
            MyBase.New
            ' The endpoint comes from the application settings. Callers may assign Url again after
            ' construction to reach another server, since each Invoke call uses the Url current at
            ' that moment.
            Me.Url = My.MySettings.Default.EldaTro_DimensionSetEntriesService_DimensionSetEntries_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/dimensionsetentries:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/dimensionsetentries", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/dimensionsetentries", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As DimensionSetEntries_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> DimensionSetEntries()
            ' Invoke looks this method up by the name "ReadMultiple" to read its SOAP attributes,
            ' so that string must stay equal to the method name, and the argument array must keep
            ' the parameter order filter, bookmarkKey, setSize. Each filter item is written as its
            ' own "filter" element with no wrapper, so a Nothing or empty filter array sends no
            ' filter elements. The call blocks until the response arrives, and a SOAP fault from
            ' the server is thrown as a SoapException.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' The response carries one value, the ReadMultiple_Result array, so it is taken from
            ' element 0 of what Invoke returned.
            Return CType(results(0),DimensionSetEntries())
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensionsetentries")>  _
    Public Class DimensionSetEntries
        
        ''' <summary>
        ''' These backing fields are reached only through the public properties, which the XML
        ''' serializer uses to map each record to and from the message; a string property left
        ''' Nothing is left out of the outgoing XML.
        ''' </summary>
        Private keyField As String
        
        Private dimension_CodeField As String
        
        Private dimensionValueCodeField As String
        
        Private dimension_Value_NameField As String
        
        '''<remarks/>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                ' No check is made here, so Nothing or an empty string is stored exactly as given.
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Dimension_Code() As String
            Get
                Return Me.dimension_CodeField
            End Get
            Set
                Me.dimension_CodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DimensionValueCode() As String
            Get
                Return Me.dimensionValueCodeField
            End Get
            Set
                Me.dimensionValueCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Dimension_Value_Name() As String
            Get
                Return Me.dimension_Value_NameField
            End Get
            Set
                Me.dimension_Value_NameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensionsetentries")>  _
    Public Class DimensionSetEntries_Filter
        
        ''' <summary>
        ''' Left unset, Field holds Dimension_Code, because an enum field starts at zero and
        ''' Dimension_Code is the enum's first member. The serializer writes the member's name, so
        ''' renaming or reordering the enum members changes what is sent or what the default is.
        ''' </summary>
        Private fieldField As DimensionSetEntries_Fields
        
        ''' <summary>
        ''' The text is sent as given for the chosen Field; nothing in this class checks its form.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As DimensionSetEntries_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                ' Any member of DimensionSetEntries_Fields is accepted; the value is kept until
                ' the filter is serialized by ReadMultiple.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensionsetentries")>  _
    Public Enum DimensionSetEntries_Fields
        
        '''<remarks/>
        Dimension_Code
        
        '''<remarks/>
        DimensionValueCode
        
        '''<remarks/>
        Dimension_Value_Name
    End Enum
    
End Namespace
