Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DefaultDimensions
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="DefaultDimensions_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/defaultdimensions")>  _
    Public Class DefaultDimensions_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The default endpoint comes from application settings; a caller may assign Url
            ' afterwards to reach another server.
            MyBase.New
            Me.Url = My.MySettings.Default.EldaTro_DefaultDimensions_DefaultDimensions_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/defaultdimensions:Read", RequestNamespace:="urn:microsoft-dynamics-schemas/page/defaultdimensions", ResponseElementName:="Read_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/defaultdimensions", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Read(ByVal Dimension_Code As String) As <System.Xml.Serialization.XmlElementAttribute("DefaultDimensions")> DefaultDimensions
            ' Invoke sends the Read operation with Dimension_Code as its only parameter and
            ' returns the reply's parts in an array; element 0 is the record, and CType leaves
            ' Nothing as Nothing.
            Dim results() As Object = Me.Invoke("Read", New Object() {Dimension_Code})
            Return CType(results(0),DefaultDimensions)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/defaultdimensions:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/defaultdimensions", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/defaultdimensions", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As DefaultDimensions_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> DefaultDimensions()
            ' Invoke maps the Object array by position, so filter, bookmarkKey and setSize must
            ' stay in the order the method declares them.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' The reply elements are deserialised into a DefaultDimensions array; IsNullable False
            ' means no item is written with xsi:nil.
            Return CType(results(0),DefaultDimensions())
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/defaultdimensions")>  _
    Public Class DefaultDimensions
        
        ''' <summary>
        ''' Key is carried with each record as the service returns it.
        ''' </summary>
        Private keyField As String
        
        Private dimension_CodeField As String
        
        Private dimension_Value_CodeField As String
        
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
        Public Property Dimension_Code() As String
            Get
                Return Me.dimension_CodeField
            End Get
            Set
                Me.dimension_CodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Dimension_Value_Code() As String
            Get
                Return Me.dimension_Value_CodeField
            End Get
            Set
                Me.dimension_Value_CodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/defaultdimensions")>  _
    Public Class DefaultDimensions_Filter
        
        ''' <summary>
        ''' Field can name only the two members of DefaultDimensions_Fields. When it is left unset
        ''' it holds 0, which is Dimension_Code.
        ''' </summary>
        Private fieldField As DefaultDimensions_Fields
        
        ''' <summary>
        ''' Criteria is sent as the filter's text, paired with the column chosen in Field.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As DefaultDimensions_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                ' XmlSerializer writes an enum by member name, so Dimension_Value_Code goes out as
                ' the text "Dimension_Value_Code".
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/defaultdimensions")>  _
    Public Enum DefaultDimensions_Fields
        
        '''<remarks/>
        Dimension_Code
        
        '''<remarks/>
        Dimension_Value_Code
    End Enum
    
End Namespace
