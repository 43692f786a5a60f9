' Client-side SOAP proxy for the resource card page service. ResourceCard holds one record's
' fields for XML serialization, and ResourceCard_Filter pairs a ResourceCard_Fields member with a
' criteria string. ResourceCard_Service posts records over HTTP. A caller fills a ResourceCard,
' setting each value-type property together with its matching Specified flag, and passes it to
' Create. Create serializes the record, sends it to the URL read from application settings at
' construction, and replaces the caller's variable with the record in the response. Each
' CompletedEventArgs class wraps a response array and exposes element 0 under a typed property,
' throwing first if the operation failed or was cancelled. Option Strict Off allows implicit
' narrowing and late binding in this file, although every result conversion here is written as an
' explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ResourceCardService
    
    ''' <summary>
    ''' Record shape exchanged with the service; XmlSerializer maps each public property to an
    ''' element in the namespace given by XmlType, so that URN must match the service schema or
    ''' elements will not bind. Each value-type property (Boolean, Date, Decimal, enum) is paired
    ''' with an XmlIgnore'd property named after it plus "Specified". On serialization the element
    ''' is written only when that flag is True, and on deserialization the serializer sets the flag
    ''' to True when the element was present. String properties have no flag; a Nothing string is
    ''' simply left out of the request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Class ResourceCard
        
        ''' <summary>
        ''' Key has no Specified partner and no member in ResourceCard_Fields, so it is sent only
        ''' when non-Nothing and can never be named as a filter field.
        ''' </summary>
        Private keyField As String
        
        Private noField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Type resolves to the Type enum declared in this namespace, not System.Type from Imports
        ''' System, because the enclosing namespace is searched before imports. An unset field is 0,
        ''' which is Person.
        ''' </summary>
        Private typeField As Type
        
        ''' <summary>
        ''' Setting Type = Machine while this stays False sends no Type element at all, so the
        ''' service never sees the change; both must be set.
        ''' </summary>
        Private typeFieldSpecified As Boolean
        
        Private base_Unit_of_MeasureField As String
        
        Private search_NameField As String
        
        Private resource_Group_NoField As String
        
        ''' <summary>
        ''' False is both the default and a meaningful value, so only blockedFieldSpecified tells
        ''' "not blocked" apart from "not sent".
        ''' </summary>
        Private blockedField As Boolean
        
        Private blockedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Serialized as xs:date (see the attribute on Last_Date_Modified), so any time-of-day part
        ''' is dropped on the wire; an unset value is Date.MinValue and is sent only if its
        ''' Specified flag is True.
        ''' </summary>
        Private last_Date_ModifiedField As Date
        
        Private last_Date_ModifiedFieldSpecified As Boolean
        
        Private use_Time_SheetField As Boolean
        
        Private use_Time_SheetFieldSpecified As Boolean
        
        Private time_Sheet_Owner_User_IDField As String
        
        Private time_Sheet_Approver_User_IDField As String
        
        ''' <summary>
        ''' Decimal defaults to 0D. Setting Direct_Unit_Cost = 12.5D sends "12.5" only when
        ''' Direct_Unit_CostSpecified is True; otherwise the element is omitted.
        ''' </summary>
        Private direct_Unit_CostField As Decimal
        
        Private direct_Unit_CostFieldSpecified As Boolean
        
        Private indirect_Cost_PercentField As Decimal
        
        Private indirect_Cost_PercentFieldSpecified As Boolean
        
        Private unit_CostField As Decimal
        
        Private unit_CostFieldSpecified As Boolean
        
        ''' <summary>
        ''' Enum values travel as their member names (for example "No_Relationship"), so renaming a
        ''' member of Price_Profit_Calculation changes what is sent and what can be read back.
        ''' </summary>
        Private price_Profit_CalculationField As Price_Profit_Calculation
        
        Private price_Profit_CalculationFieldSpecified As Boolean
        
        Private profit_PercentField As Decimal
        
        Private profit_PercentFieldSpecified As Boolean
        
        Private unit_PriceField As Decimal
        
        Private unit_PriceFieldSpecified As Boolean
        
        Private gen_Prod_Posting_GroupField As String
        
        Private vAT_Prod_Posting_GroupField As String
        
        Private automatic_Ext_TextsField As Boolean
        
        Private automatic_Ext_TextsFieldSpecified As Boolean
        
        ''' <summary>
        ''' Strings such as this keep whatever text the service returns; the class does no trimming,
        ''' length check or format validation on any field.
        ''' </summary>
        Private iC_Partner_Purch_G_L_Acc_NoField As String
        
        Private job_TitleField As String
        
        Private addressField As String
        
        Private address_2Field As String
        
        Private post_CodeField As String
        
        Private cityField As String
        
        Private social_Security_NoField As String
        
        Private educationField As String
        
        Private contract_ClassField As String
        
        ''' <summary>
        ''' Same xs:date handling as the last-modified field; a response that lacks this element
        ''' leaves employment_DateFieldSpecified False and the date at Date.MinValue.
        ''' </summary>
        Private employment_DateField As Date
        
        Private employment_DateFieldSpecified As Boolean
        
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
        Public Property No() As String
            Get
                Return Me.noField
            End Get
            Set
                Me.noField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As Type
            Get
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
                ' The serializer finds this flag by name, "Type" plus "Specified", so renaming
                ' either property breaks the pairing. XmlIgnore keeps the flag itself out of the
                ' XML.
                Return Me.typeFieldSpecified
            End Get
            Set
                Me.typeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Base_Unit_of_Measure() As String
            Get
                Return Me.base_Unit_of_MeasureField
            End Get
            Set
                Me.base_Unit_of_MeasureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Search_Name() As String
            Get
                Return Me.search_NameField
            End Get
            Set
                Me.search_NameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Resource_Group_No() As String
            Get
                Return Me.resource_Group_NoField
            End Get
            Set
                Me.resource_Group_NoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Blocked() As Boolean
            Get
                Return Me.blockedField
            End Get
            Set
                ' The setter stores the value only; it does not touch blockedFieldSpecified, so
                ' callers must set the flag separately.
                Me.blockedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BlockedSpecified() As Boolean
            Get
                Return Me.blockedFieldSpecified
            End Get
            Set
                Me.blockedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Last_Date_Modified() As Date
            Get
                ' After a read, check Last_Date_ModifiedSpecified before trusting this value,
                ' because a missing element leaves it at Date.MinValue rather than raising an
                ' error.
                Return Me.last_Date_ModifiedField
            End Get
            Set
                Me.last_Date_ModifiedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Last_Date_ModifiedSpecified() As Boolean
            Get
                Return Me.last_Date_ModifiedFieldSpecified
            End Get
            Set
                Me.last_Date_ModifiedFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Use_Time_Sheet() As Boolean
            Get
                Return Me.use_Time_SheetField
            End Get
            Set
                Me.use_Time_SheetField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Use_Time_SheetSpecified() As Boolean
            Get
                Return Me.use_Time_SheetFieldSpecified
            End Get
            Set
                Me.use_Time_SheetFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Time_Sheet_Owner_User_ID() As String
            Get
                Return Me.time_Sheet_Owner_User_IDField
            End Get
            Set
                Me.time_Sheet_Owner_User_IDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Time_Sheet_Approver_User_ID() As String
            Get
                Return Me.time_Sheet_Approver_User_IDField
            End Get
            Set
                Me.time_Sheet_Approver_User_IDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Direct_Unit_Cost() As Decimal
            Get
                Return Me.direct_Unit_CostField
            End Get
            Set
                Me.direct_Unit_CostField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Direct_Unit_CostSpecified() As Boolean
            Get
                Return Me.direct_Unit_CostFieldSpecified
            End Get
            Set
                Me.direct_Unit_CostFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Indirect_Cost_Percent() As Decimal
            Get
                Return Me.indirect_Cost_PercentField
            End Get
            Set
                ' No range is enforced; a percentage such as 25 is stored and sent exactly as
                ' given. Any meaning or limit is applied only by the service.
                Me.indirect_Cost_PercentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Indirect_Cost_PercentSpecified() As Boolean
            Get
                Return Me.indirect_Cost_PercentFieldSpecified
            End Get
            Set
                Me.indirect_Cost_PercentFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Unit_Cost() As Decimal
            Get
                Return Me.unit_CostField
            End Get
            Set
                Me.unit_CostField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Unit_CostSpecified() As Boolean
            Get
                Return Me.unit_CostFieldSpecified
            End Get
            Set
                Me.unit_CostFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Price_Profit_Calculation() As Price_Profit_Calculation
            Get
                Return Me.price_Profit_CalculationField
            End Get
            Set
                ' The getter returns the enum stored in the field; any Integer the caller casts to
                ' the enum is accepted here even if it matches no member.
                Me.price_Profit_CalculationField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Price_Profit_CalculationSpecified() As Boolean
            Get
                Return Me.price_Profit_CalculationFieldSpecified
            End Get
            Set
                Me.price_Profit_CalculationFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Profit_Percent() As Decimal
            Get
                Return Me.profit_PercentField
            End Get
            Set
                Me.profit_PercentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Profit_PercentSpecified() As Boolean
            Get
                Return Me.profit_PercentFieldSpecified
            End Get
            Set
                Me.profit_PercentFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Unit_Price() As Decimal
            Get
                Return Me.unit_PriceField
            End Get
            Set
                ' Like every paired property, writing a price here without setting
                ' Unit_PriceSpecified = True leaves the price out of the request.
                Me.unit_PriceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Unit_PriceSpecified() As Boolean
            Get
                Return Me.unit_PriceFieldSpecified
            End Get
            Set
                Me.unit_PriceFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Gen_Prod_Posting_Group() As String
            Get
                Return Me.gen_Prod_Posting_GroupField
            End Get
            Set
                Me.gen_Prod_Posting_GroupField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VAT_Prod_Posting_Group() As String
            Get
                Return Me.vAT_Prod_Posting_GroupField
            End Get
            Set
                Me.vAT_Prod_Posting_GroupField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Automatic_Ext_Texts() As Boolean
            Get
                Return Me.automatic_Ext_TextsField
            End Get
            Set
                Me.automatic_Ext_TextsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Automatic_Ext_TextsSpecified() As Boolean
            Get
                Return Me.automatic_Ext_TextsFieldSpecified
            End Get
            Set
                Me.automatic_Ext_TextsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IC_Partner_Purch_G_L_Acc_No() As String
            Get
                Return Me.iC_Partner_Purch_G_L_Acc_NoField
            End Get
            Set
                Me.iC_Partner_Purch_G_L_Acc_NoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Job_Title() As String
            Get
                Return Me.job_TitleField
            End Get
            Set
                Me.job_TitleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address_2() As String
            Get
                Return Me.address_2Field
            End Get
            Set
                Me.address_2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Post_Code() As String
            Get
                Return Me.post_CodeField
            End Get
            Set
                Me.post_CodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Social_Security_No() As String
            Get
                Return Me.social_Security_NoField
            End Get
            Set
                ' Stored and serialized as plain text with no masking; whatever is assigned goes
                ' into the XML body as is.
                Me.social_Security_NoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Education() As String
            Get
                Return Me.educationField
            End Get
            Set
                Me.educationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Contract_Class() As String
            Get
                Return Me.contract_ClassField
            End Get
            Set
                Me.contract_ClassField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Employment_Date() As Date
            Get
                Return Me.employment_DateField
            End Get
            Set
                ' The DataType attribute on this property, not the field, controls the xs:date
                ' format, so removing it would switch serialization to full date-time.
                Me.employment_DateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Employment_DateSpecified() As Boolean
            Get
                Return Me.employment_DateFieldSpecified
            End Get
            Set
                Me.employment_DateFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Class ResourceCard_Filter
        
        ''' <summary>
        ''' Field is a value-type enum with no Specified flag, so it is always serialized; a new
        ''' filter defaults to 0, which is No.
        ''' </summary>
        Private fieldField As ResourceCard_Fields
        
        ''' <summary>
        ''' The criteria text is passed through unchanged; its syntax is interpreted only by the
        ''' service. A Nothing value is left out of the filter element.
        ''' </summary>
        Private criteriaField As String
        
        '''<remarks/>
        Public Property Field() As ResourceCard_Fields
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
        ''' Holds the deserialized response values in order; every Result-style property here reads
        ''' only index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create these arguments; exception and
        ''' cancelled are stored by the base class for RaiseExceptionIfNecessary.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceCard
            Get
                ' Throws a TargetInvocationException wrapping the stored error, or an
                ' InvalidOperationException if the call was cancelled, before the results array is
                ' touched.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is not a ResourceCard, CType raises InvalidCastException; if it is
                ' Nothing, Nothing is returned.
                Return CType(Me.results(0),ResourceCard)
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceCard
            Get
                Me.RaiseExceptionIfNecessary
                ' Same sequence as the read-by-key arguments: check for a failure or cancellation
                ' first, then cast the single response value.
                Return CType(Me.results(0),ResourceCard)
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceCard()
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 holds the whole array of records, not the first record, so the cast is
                ' to ResourceCard().
                Return CType(Me.results(0),ResourceCard())
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The single response value is read as a Boolean, with the same failure and
                ' cancellation check first.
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the response value as text; a Nothing element yields Nothing rather than
                ' an empty string.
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property ResourceCard() As ResourceCard
            Get
                Me.RaiseExceptionIfNecessary
                ' Exposed under the name ResourceCard instead of Result, because the response
                ' element names the record directly.
                Return CType(Me.results(0),ResourceCard)
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property ResourceCard_List() As ResourceCard()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the array of records carried in element 0, after the same failure and
                ' cancellation check.
                Return CType(Me.results(0),ResourceCard())
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property ResourceCard() As ResourceCard
            Get
                Me.RaiseExceptionIfNecessary
                ' Same shape as the create arguments: the record from the response, available only
                ' when the call succeeded.
                Return CType(Me.results(0),ResourceCard)
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property ResourceCard_List() As ResourceCard()
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the whole record array from element 0; the array order is kept exactly
                ' as the response gave it.
                Return CType(Me.results(0),ResourceCard())
            End Get
        End Property
    End Class
    
    '''<remarks/>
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
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the Boolean response value; a failed or cancelled call throws here instead
                ' of returning False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ResourceCard_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Class ResourceCard_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor must run before Url is assigned; SoapHttpClientProtocol then
            ' uses Url for every later Invoke.
            MyBase.New
            ' The endpoint is read from application settings once, in the constructor; assigning
            ' Url afterwards redirects only this instance's later calls.
            Me.Url = My.MySettings.Default.EldaTro_ResourceCardService_ResourceCard_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/resourcecard:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/resourcecard", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/resourcecard", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef ResourceCard As ResourceCard)
            ' Invoke uses the string "Create" to find this method's SoapDocumentMethod metadata by
            ' reflection, so the string must match the Sub's name. With the Wrapped style, the
            ' record is serialized inside a Create element, and a SOAP fault from the service
            ' surfaces as a SoapException thrown here.
            Dim results() As Object = Me.Invoke("Create", New Object() {ResourceCard})
            ' Because the parameter is ByRef, the caller's variable now points at the record from
            ' the Create_Result response. Any other reference to the object that was passed in
            ' still holds the values as sent.
            ResourceCard = CType(results(0),ResourceCard)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Enum Type
        
        '''<remarks/>
        Person
        
        '''<remarks/>
        Machine
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Enum Price_Profit_Calculation
        
        '''<remarks/>
        Profit_Price_Cost
        
        '''<remarks/>
        Price_Cost_Profit
        
        '''<remarks/>
        No_Relationship
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/resourcecard")>  _
    Public Enum ResourceCard_Fields
        
        '''<remarks/>
        No
        
        '''<remarks/>
        Name
        
        '''<remarks/>
        Type
        
        '''<remarks/>
        Base_Unit_of_Measure
        
        '''<remarks/>
        Search_Name
        
        '''<remarks/>
        Resource_Group_No
        
        '''<remarks/>
        Blocked
        
        '''<remarks/>
        Last_Date_Modified
        
        '''<remarks/>
        Use_Time_Sheet
        
        '''<remarks/>
        Time_Sheet_Owner_User_ID
        
        '''<remarks/>
        Time_Sheet_Approver_User_ID
        
        '''<remarks/>
        Direct_Unit_Cost
        
        '''<remarks/>
        Indirect_Cost_Percent
        
        '''<remarks/>
        Unit_Cost
        
        '''<remarks/>
        Price_Profit_Calculation
        
        '''<remarks/>
        Profit_Percent
        
        '''<remarks/>
        Unit_Price
        
        '''<remarks/>
        Gen_Prod_Posting_Group
        
        '''<remarks/>
        VAT_Prod_Posting_Group
        
        '''<remarks/>
        Automatic_Ext_Texts
        
        '''<remarks/>
        IC_Partner_Purch_G_L_Acc_No
        
        '''<remarks/>
        Job_Title
        
        '''<remarks/>
        Address
        
        '''<remarks/>
        Address_2
        
        '''<remarks/>
        Post_Code
        
        '''<remarks/>
        City
        
        '''<remarks/>
        Social_Security_No
        
        '''<remarks/>
        Education
        
        '''<remarks/>
        Contract_Class
        
        '''<remarks/>
        Employment_Date
    End Enum
    
End Namespace
