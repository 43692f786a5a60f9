' Provides a SOAP client for a skill-code record set on a remote web service, together with the
' XML-serialized types it sends and receives. SkillCodes carries one record's Key, Code and
' Description. SkillCodes_Filter pairs a SkillCodes_Fields value with a criteria string, and
' ReadMultiple takes an array of these. SkillCodes_Service reads its endpoint from application
' settings when it is built. Each of its calls packs the arguments into an object array, passes it
' to the base class Invoke, and casts element 0 of the reply back to the declared type. The
' completed-argument classes hold such a reply array with an error, a cancellation flag and user
' state, and throw instead of handing back the result when the call failed.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SkillCodesService
    
    ''' <summary>
    ''' One record as exchanged with the service. The XmlType namespace must match the namespace of
    ''' the reply elements, or the serializer will not fill these properties. The properties do no
    ''' checking, so any of them is Nothing when the reply leaves its element out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/skillcodes")>  _
    Public Class SkillCodes
        
        ''' <summary>
        ''' Backing value for Key. Delete identifies a record by this value, not by Code, so keep
        ''' the Key of a record that will be deleted later.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Backing value for Code, the kind of value Read takes to look up one record.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/skillcodes")>  _
    Public Class SkillCodes_Filter
        
        ''' <summary>
        ''' Selects the column the criteria apply to. The serializer writes the enum member name,
        ''' Code or Description, into the request.
        ''' </summary>
        Private fieldField As SkillCodes_Fields
        
        ''' <summary>
        ''' Filter text passed to the service unchanged. Nothing on this side parses or checks its
        ''' syntax.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As SkillCodes_Fields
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
    Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply parts from the finished call. Result reads only element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Exception, cancellation and user state go to the base class, where
        ''' RaiseExceptionIfNecessary checks them before any result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SkillCodes
            Get
                ' Throws instead of returning when the call ended with an error or was cancelled,
                ' so a handler should check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 holds the single record of the reply. The cast yields Nothing when no
                ' record came back and fails if the element is of another type.
                Return CType(Me.results(0),SkillCodes)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadByRecIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts for this operation. Element 0 is the record.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SkillCodes
            Get
                ' Same guard as the other result properties: a failed or cancelled call throws
                ' here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SkillCodes)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 holds the whole record list.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SkillCodes()
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the entire array, not its first record. It is cast in one step to
                ' SkillCodes().
                Return CType(Me.results(0),SkillCodes())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsUpdatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the Boolean answer.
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
                ' Under Visual Basic conversion rules, CType of Nothing to Boolean gives False, so
                ' a missing reply value reads as False rather than failing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRecIdFromKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is a string.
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
                ' A missing element 0 casts to Nothing, not to an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the record as the service returned it after creating it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property SkillCodes() As SkillCodes
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the record from the reply, which may differ from the object that was
                ' sent.
                Return CType(Me.results(0),SkillCodes)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the list of records returned after a batch create.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property SkillCodes_List() As SkillCodes()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is to the array type, so the caller gets every returned record at once.
                Return CType(Me.results(0),SkillCodes())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the record as returned after an update.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property SkillCodes() As SkillCodes
            Get
                Me.RaiseExceptionIfNecessary
                ' Gives back the service's copy of the record, including any fields the service
                ' changed.
                Return CType(Me.results(0),SkillCodes)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the list of records returned after a batch update.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property SkillCodes_List() As SkillCodes()
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the whole array of updated records.
                Return CType(Me.results(0),SkillCodes())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply parts. Element 0 is the Boolean delete outcome.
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
                ' As elsewhere, Nothing converts to False, so an absent outcome reads as not
                ' deleted.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SkillCodes_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/skillcodes")>  _
    Public Class SkillCodes_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' Base construction comes first, so the endpoint assigned next replaces the base
            ' default.
            MyBase.New
            ' Every new client takes its endpoint from application settings. Assigning Url
            ' afterwards changes it for this instance only.
            Me.Url = My.MySettings.Default.EldaTro_SkillCodesService_SkillCodes_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/skillcodes:Read", RequestNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", ResponseElementName:="Read_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Read(ByVal Code As String) As <System.Xml.Serialization.XmlElementAttribute("SkillCodes")> SkillCodes
            ' Invoke matches the name to this method's SoapDocumentMethod attribute, sends the
            ' wrapped request and returns the reply parts in order. A SOAP fault from the service
            ' comes out of Invoke as an exception.
            Dim results() As Object = Me.Invoke("Read", New Object() {Code})
            ' The single reply part is the record. A code the service does not return a record for
            ' yields whatever the reply holds, possibly Nothing.
            Return CType(results(0),SkillCodes)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/skillcodes:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As SkillCodes_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> SkillCodes()
            ' Each SkillCodes_Filter becomes one filter element. bookmarkKey and setSize are sent
            ' as given. No position is kept here between calls, so any continuation has to be
            ' carried by the caller through bookmarkKey.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' Element 0 is the whole result array. Its items are declared non-nullable in the
            ' reply.
            Return CType(results(0),SkillCodes())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/skillcodes:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef SkillCodes As SkillCodes)
            ' The record is sent with the values it holds now.
            Dim results() As Object = Me.Invoke("Create", New Object() {SkillCodes})
            ' Assigning through the ByRef parameter swaps the caller's variable for the object the
            ' service returned, so values the service set appear there. Other references to the
            ' old object keep the values that were sent.
            SkillCodes = CType(results(0),SkillCodes)
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/skillcodes:Update", RequestNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", ResponseElementName:="Update_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Update(ByRef SkillCodes As SkillCodes)
            ' Sends the record as the caller holds it. Its Key travels with it in the request.
            Dim results() As Object = Me.Invoke("Update", New Object() {SkillCodes})
            ' As in Create, the caller's variable is replaced by the service's reply object, not
            ' updated in place.
            SkillCodes = CType(results(0),SkillCodes)
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/skillcodes:Delete", RequestNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", ResponseElementName:="Delete_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/skillcodes", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Delete(ByVal Key As String) As <System.Xml.Serialization.XmlElementAttribute("Delete_Result")> Boolean
            ' Only the Key is sent, not the whole record.
            Dim results() As Object = Me.Invoke("Delete", New Object() {Key})
            ' The Boolean reply reports the outcome. Nothing would convert to False.
            Return CType(results(0),Boolean)
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/skillcodes")>  _
    Public Enum SkillCodes_Fields
        
        '''<remarks/>
        Code
        
        '''<remarks/>
        Description
    End Enum
    
End Namespace
