Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Qualifications
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Qualifications_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/qualifications")>  _
    Public Class Qualifications_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The default endpoint comes from application settings, and a caller may set Url
            ' afterwards.
            MyBase.New
            Me.Url = My.MySettings.Default.EldaTro_Qualifications_Qualifications_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/qualifications:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/qualifications", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/qualifications", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef Qualifications As Qualifications)
            ' The record is sent as the Create operation's single parameter.
            Dim results() As Object = Me.Invoke("Create", New Object() {Qualifications})
            ' Because the parameter is ByRef, the caller's variable is replaced by the record in
            ' the reply, so after the call it holds what the service returned rather than the
            ' object passed in.
            Qualifications = CType(results(0),Qualifications)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/qualifications")>  _
    Public Class Qualifications
        
        ''' <summary>
        ''' Key holds whatever the returned record carries; a new record only gets one through the
        ''' ByRef replacement in Create.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Code and Description are plain strings, so values are sent as given without any length
        ''' or format check.
        ''' </summary>
        Private codeField As String
        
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
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
    
End Namespace
