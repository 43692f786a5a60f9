Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EmployeeQualificationsService
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EmployeeQualifications_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/employeequalifications")>  _
    Public Class EmployeeQualifications_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The default endpoint comes from application settings, and a caller may replace Url
            ' after construction.
            MyBase.New
            Me.Url = My.MySettings.Default.EldaTro_EmployeeQualificationsService_EmployeeQualifications_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/employeequalifications:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/employeequalifications", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/employeequalifications", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As EmployeeQualifications_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EmployeeQualifications()
            ' Invoke matches the array to the method's parameters by position, so filter,
            ' bookmarkKey and setSize must keep this order; element 0 of the reply is the record
            ' array.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' If the reply carries no array, CType returns Nothing rather than an empty array.
            Return CType(results(0),EmployeeQualifications())
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeequalifications")>  _
    Public Class EmployeeQualifications
        
        ''' <summary>
        ''' Key is carried with each record as the service returns it.
        ''' </summary>
        Private keyField As String
        
        Private employee_NoField As String
        
        Private qualification_CodeField As String
        
        ''' <summary>
        ''' Inside this namespace Type resolves to the enum declared below, not System.Type, because
        ''' names in the current namespace take precedence over those brought in by Imports System.
        ''' </summary>
        Private typeField As Type
        
        ''' <summary>
        ''' XmlSerializer treats a Boolean named TypeSpecified as the presence flag for Type. Type
        ''' is written only when the flag is True, and the flag is set on reading only when a Type
        ''' element arrived.
        ''' </summary>
        Private typeFieldSpecified As Boolean
        
        Private descriptionField As String
        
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
        Public Property Qualification_Code() As String
            Get
                Return Me.qualification_CodeField
            End Get
            Set
                Me.qualification_CodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As Type
            Get
                ' A record read without a Type element still returns Internal here, the enum's
                ' zero value, so check TypeSpecified to tell a missing value from a real Internal.
                Return Me.typeField
            End Get
            Set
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
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeequalifications")>  _
    Public Class EmployeeQualifications_Filter
        
        ''' <summary>
        ''' An unset Field holds 0, which is Employee_No, so a filter built without setting Field
        ''' filters on the employee number.
        ''' </summary>
        Private fieldField As EmployeeQualifications_Fields
        
        ''' <summary>
        ''' Criteria is sent as text and applies to the column chosen in Field.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As EmployeeQualifications_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                ' The enum is written by member name; Qualification_Code, for example, goes out as
                ' "Qualification_Code".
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeequalifications")>  _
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeequalifications")>  _
    Public Enum EmployeeQualifications_Fields
        
        '''<remarks/>
        Employee_No
        
        '''<remarks/>
        Qualification_Code
        
        '''<remarks/>
        Type
        
        '''<remarks/>
        Description
    End Enum
    
End Namespace
