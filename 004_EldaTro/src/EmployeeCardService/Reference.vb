' Client-side SOAP proxy for an employee card web service. EmployeeCard holds one employee record
' as XML-serializable properties, and EmployeeCard_Filter pairs a field name with a criteria
' string. EmployeeCard_Service sends Read, ReadMultiple and Create calls over HTTP: each method
' passes its arguments to SoapHttpClientProtocol.Invoke, which serializes them with XmlSerializer
' into a wrapped, literal SOAP request, and then casts the first item of the returned object array
' to the expected type. The AsyncCompletedEventArgs subclasses hold such an array for asynchronous
' completion and rethrow any stored error before a result is read. Value-type members go into the
' XML only while their paired Specified flag is True.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EmployeeCardService
    
    ''' <summary>
    ''' XmlSerializer maps each public read/write property of this class to a child element of the
    ''' same name in the employeecard namespace. DebuggerStepThrough makes the debugger step over
    ''' these accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Class EmployeeCard
        
        ''' <summary>
        ''' Backing value for Key. Like every String field here, a value of Nothing makes
        ''' XmlSerializer leave the element out rather than send it empty.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Backing value for No. The service's Read method takes a parameter with the same name,
        ''' No.
        ''' </summary>
        Private noField As String
        
        ''' <summary>
        ''' The String fields from here on are plain holders with no length, format or emptiness
        ''' checks, so whatever the caller assigns is serialized unchanged.
        ''' </summary>
        Private job_TitleField As String
        
        Private first_NameField As String
        
        Private last_NameField As String
        
        Private middle_NameField As String
        
        Private initialsField As String
        
        Private addressField As String
        
        Private address_2Field As String
        
        Private post_CodeField As String
        
        Private cityField As String
        
        Private country_Region_CodeField As String
        
        Private phone_NoField As String
        
        Private search_NameField As String
        
        ''' <summary>
        ''' Starts as Gender._blank_, the first member of Gender, with value 0. An employee read
        ''' without a Gender element therefore still reports _blank_, and only genderFieldSpecified
        ''' tells that apart from a real value.
        ''' </summary>
        Private genderField As Gender
        
        ''' <summary>
        ''' Companion flag in XmlSerializer's Specified pattern. The Gender element is written only
        ''' while this is True, and deserialization sets it to True when the element is present. It
        ''' defaults to False, so assigning Gender alone sends nothing.
        ''' </summary>
        Private genderFieldSpecified As Boolean
        
        ''' <summary>
        ''' Date is a value type and cannot be Nothing, so its default, Date.MinValue, sits here
        ''' until a value is read or set. The paired flag below records whether the value is
        ''' meaningful.
        ''' </summary>
        Private last_Date_ModifiedField As Date
        
        ''' <summary>
        ''' Same Specified pattern as genderFieldSpecified: False by default, which keeps
        ''' Last_Date_Modified out of outgoing XML.
        ''' </summary>
        Private last_Date_ModifiedFieldSpecified As Boolean
        
        Private extensionField As String
        
        Private mobile_Phone_NoField As String
        
        Private pagerField As String
        
        Private e_MailField As String
        
        Private company_E_MailField As String
        
        Private alt_Address_CodeField As String
        
        ''' <summary>
        ''' The start and end dates of the alternate address each have their own Specified flag, so
        ''' either one can be sent or left out independently of the other.
        ''' </summary>
        Private alt_Address_Start_DateField As Date
        
        Private alt_Address_Start_DateFieldSpecified As Boolean
        
        Private alt_Address_End_DateField As Date
        
        Private alt_Address_End_DateFieldSpecified As Boolean
        
        Private employment_DateField As Date
        
        Private employment_DateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to Status.Active, the first member of Status, with value 0. A record
        ''' deserialized without a Status element therefore reads as Active, even though
        ''' statusFieldSpecified stays False.
        ''' </summary>
        Private statusField As Status
        
        Private statusFieldSpecified As Boolean
        
        Private inactive_DateField As Date
        
        Private inactive_DateFieldSpecified As Boolean
        
        Private cause_of_Inactivity_CodeField As String
        
        ''' <summary>
        ''' Termination_Date, Inactive_Date and Status are independent fields. Nothing in this class
        ''' links them, so setting Status to Terminated leaves these dates and their flags
        ''' unchanged.
        ''' </summary>
        Private termination_DateField As Date
        
        Private termination_DateFieldSpecified As Boolean
        
        Private grounds_for_Term_CodeField As String
        
        Private emplymt_Contract_CodeField As String
        
        Private statistics_Group_CodeField As String
        
        Private resource_NoField As String
        
        Private salespers_Purch_CodeField As String
        
        ''' <summary>
        ''' Birth_Date follows the same value-plus-flag pattern as the other dates. Without its flag
        ''' set to True it is not sent.
        ''' </summary>
        Private birth_DateField As Date
        
        Private birth_DateFieldSpecified As Boolean
        
        Private social_Security_NoField As String
        
        Private union_CodeField As String
        
        Private union_Membership_NoField As String
        
        ''' <summary>
        ''' A plain get/set pair, like every other property in this class. There is no validation
        ''' and no change notification, and the caller's string reference is stored as given.
        ''' </summary>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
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
        
        Public Property Job_Title() As String
            Get
                Return Me.job_TitleField
            End Get
            Set
                Me.job_TitleField = value
            End Set
        End Property
        
        Public Property First_Name() As String
            Get
                Return Me.first_NameField
            End Get
            Set
                Me.first_NameField = value
            End Set
        End Property
        
        Public Property Last_Name() As String
            Get
                Return Me.last_NameField
            End Get
            Set
                Me.last_NameField = value
            End Set
        End Property
        
        Public Property Middle_Name() As String
            Get
                Return Me.middle_NameField
            End Get
            Set
                Me.middle_NameField = value
            End Set
        End Property
        
        Public Property Initials() As String
            Get
                Return Me.initialsField
            End Get
            Set
                Me.initialsField = value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property Address_2() As String
            Get
                Return Me.address_2Field
            End Get
            Set
                Me.address_2Field = value
            End Set
        End Property
        
        Public Property Post_Code() As String
            Get
                Return Me.post_CodeField
            End Get
            Set
                Me.post_CodeField = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property Country_Region_Code() As String
            Get
                Return Me.country_Region_CodeField
            End Get
            Set
                Me.country_Region_CodeField = value
            End Set
        End Property
        
        Public Property Phone_No() As String
            Get
                Return Me.phone_NoField
            End Get
            Set
                Me.phone_NoField = value
            End Set
        End Property
        
        Public Property Search_Name() As String
            Get
                Return Me.search_NameField
            End Get
            Set
                Me.search_NameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property and the enum share the name Gender. The As Gender type here names the
        ''' Gender enum of this namespace, whose members go over the wire by name.
        ''' </summary>
        Public Property Gender() As Gender
            Get
                Return Me.genderField
            End Get
            Set
                ' Setting this does not change GenderSpecified. Set that flag to True as well, or
                ' the value is dropped during serialization.
                Me.genderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds it by name,
        ''' the property name plus Specified, to decide whether to emit Gender.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GenderSpecified() As Boolean
            Get
                Return Me.genderFieldSpecified
            End Get
            Set
                Me.genderFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date maps the value to xs:date, so only the calendar date is written and any
        ''' time of day is dropped. Values read back carry a time of midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Last_Date_Modified() As Date
            Get
                Return Me.last_Date_ModifiedField
            End Get
            Set
                ' As with Gender, set Last_Date_ModifiedSpecified to True too, or this date is not
                ' sent.
                Me.last_Date_ModifiedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Last_Date_ModifiedSpecified() As Boolean
            Get
                Return Me.last_Date_ModifiedFieldSpecified
            End Get
            Set
                Me.last_Date_ModifiedFieldSpecified = value
            End Set
        End Property
        
        Public Property Extension() As String
            Get
                Return Me.extensionField
            End Get
            Set
                Me.extensionField = value
            End Set
        End Property
        
        Public Property Mobile_Phone_No() As String
            Get
                Return Me.mobile_Phone_NoField
            End Get
            Set
                Me.mobile_Phone_NoField = value
            End Set
        End Property
        
        Public Property Pager() As String
            Get
                Return Me.pagerField
            End Get
            Set
                Me.pagerField = value
            End Set
        End Property
        
        Public Property E_Mail() As String
            Get
                Return Me.e_MailField
            End Get
            Set
                Me.e_MailField = value
            End Set
        End Property
        
        Public Property Company_E_Mail() As String
            Get
                Return Me.company_E_MailField
            End Get
            Set
                Me.company_E_MailField = value
            End Set
        End Property
        
        Public Property Alt_Address_Code() As String
            Get
                Return Me.alt_Address_CodeField
            End Get
            Set
                Me.alt_Address_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An xs:date element paired with the flag that follows. With
        ''' Alt_Address_Start_DateSpecified left False, this date is left out even when it holds a
        ''' non-default value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Alt_Address_Start_Date() As Date
            Get
                Return Me.alt_Address_Start_DateField
            End Get
            Set
                Me.alt_Address_Start_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Alt_Address_Start_DateSpecified() As Boolean
            Get
                Return Me.alt_Address_Start_DateFieldSpecified
            End Get
            Set
                Me.alt_Address_Start_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each date property below follows the same pattern: an xs:date element plus an XmlIgnore
        ''' flag named after the property with Specified appended. Renaming either side breaks the
        ''' link that XmlSerializer makes by name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Alt_Address_End_Date() As Date
            Get
                Return Me.alt_Address_End_DateField
            End Get
            Set
                Me.alt_Address_End_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Alt_Address_End_DateSpecified() As Boolean
            Get
                Return Me.alt_Address_End_DateFieldSpecified
            End Get
            Set
                Me.alt_Address_End_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Employment_Date behaves like the other dates: it travels only while
        ''' Employment_DateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Employment_Date() As Date
            Get
                Return Me.employment_DateField
            End Get
            Set
                Me.employment_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Employment_DateSpecified() As Boolean
            Get
                Return Me.employment_DateFieldSpecified
            End Get
            Set
                Me.employment_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status values are written and read as the enum member names Active, Inactive or
        ''' Terminated. A response holding any other name makes deserialization fail with an
        ''' InvalidOperationException.
        ''' </summary>
        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for a Status value, including Active, to be sent. With it False, the
        ''' element is omitted and the server receives no Status at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StatusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Inactive_Date is paired with Inactive_DateSpecified in the same way as the other dates.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Inactive_Date() As Date
            Get
                Return Me.inactive_DateField
            End Get
            Set
                Me.inactive_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Inactive_DateSpecified() As Boolean
            Get
                Return Me.inactive_DateFieldSpecified
            End Get
            Set
                Me.inactive_DateFieldSpecified = value
            End Set
        End Property
        
        Public Property Cause_of_Inactivity_Code() As String
            Get
                Return Me.cause_of_Inactivity_CodeField
            End Get
            Set
                Me.cause_of_Inactivity_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as xs:date only while Termination_DateSpecified is True. Otherwise the
        ''' element is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Termination_Date() As Date
            Get
                Return Me.termination_DateField
            End Get
            Set
                Me.termination_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Termination_DateSpecified() As Boolean
            Get
                Return Me.termination_DateFieldSpecified
            End Get
            Set
                Me.termination_DateFieldSpecified = value
            End Set
        End Property
        
        Public Property Grounds_for_Term_Code() As String
            Get
                Return Me.grounds_for_Term_CodeField
            End Get
            Set
                Me.grounds_for_Term_CodeField = value
            End Set
        End Property
        
        Public Property Emplymt_Contract_Code() As String
            Get
                Return Me.emplymt_Contract_CodeField
            End Get
            Set
                Me.emplymt_Contract_CodeField = value
            End Set
        End Property
        
        Public Property Statistics_Group_Code() As String
            Get
                Return Me.statistics_Group_CodeField
            End Get
            Set
                Me.statistics_Group_CodeField = value
            End Set
        End Property
        
        Public Property Resource_No() As String
            Get
                Return Me.resource_NoField
            End Get
            Set
                Me.resource_NoField = value
            End Set
        End Property
        
        Public Property Salespers_Purch_Code() As String
            Get
                Return Me.salespers_Purch_CodeField
            End Get
            Set
                Me.salespers_Purch_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other dates, deserializing a Birth_Date element also sets Birth_DateSpecified
        ''' to True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Birth_Date() As Date
            Get
                Return Me.birth_DateField
            End Get
            Set
                Me.birth_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Birth_DateSpecified() As Boolean
            Get
                Return Me.birth_DateFieldSpecified
            End Get
            Set
                Me.birth_DateFieldSpecified = value
            End Set
        End Property
        
        Public Property Social_Security_No() As String
            Get
                Return Me.social_Security_NoField
            End Get
            Set
                Me.social_Security_NoField = value
            End Set
        End Property
        
        Public Property Union_Code() As String
            Get
                Return Me.union_CodeField
            End Get
            Set
                Me.union_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The last property. The properties of this class line up one-to-one with the
        ''' EmployeeCard_Fields enum, except Key and the Specified flags, which have no entry there.
        ''' </summary>
        Public Property Union_Membership_No() As String
            Get
                Return Me.union_Membership_NoField
            End Get
            Set
                Me.union_Membership_NoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One filter condition for ReadMultiple: Field names a property through an EmployeeCard_Fields
    ''' member, and Criteria is sent as text, neither parsed nor checked by this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Class EmployeeCard_Filter
        
        ''' <summary>
        ''' Defaults to EmployeeCard_Fields.No, the first member of that enum. There is no Specified
        ''' flag, so a filter always sends a field name, even when Field was never set.
        ''' </summary>
        Private fieldField As EmployeeCard_Fields
        
        ''' <summary>
        ''' If this is left as Nothing, the Criteria element is omitted from the filter element.
        ''' </summary>
        Private criteriaField As String
        
        Public Property Field() As EmployeeCard_Fields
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
    ''' Completion data for an asynchronous Read. It keeps the raw results array from the SOAP call,
    ''' whose first item is the returned EmployeeCard.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Assignment stores a reference to the caller's array, not a copy, so later changes to
        ''' that array show through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to this assembly. The exception, cancelled and userState
        ''' arguments go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As EmployeeCard
            Get
                ' If Error is set, this throws a TargetInvocationException wrapping it. Otherwise,
                ' if Cancelled is True, it throws an InvalidOperationException. The cast below is
                ' reached only after a successful call.
                Me.RaiseExceptionIfNecessary
                ' Casts the first item. A Nothing item yields Nothing rather than an error, while
                ' an item of another type raises InvalidCastException.
                Return CType(Me.results(0),EmployeeCard)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as ReadCompletedEventArgs, with Result typed as a single EmployeeCard taken from
    ''' the first slot.
    ''' </summary>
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
        
        Public ReadOnly Property Result() As EmployeeCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result returns the whole EmployeeCard array stored in the first slot. The cast passes
    ''' Nothing through unchanged, so callers can get Nothing as well as an empty array.
    ''' </summary>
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
        
        Public ReadOnly Property Result() As EmployeeCard()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result taken from the first slot, after the same error and cancellation check.
    ''' </summary>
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
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Under VB conversion rules a Nothing item becomes False here instead of throwing,
                ' so False alone does not prove that the server sent a value.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' String result from the first slot, returned as is with no trimming or validation.
    ''' </summary>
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
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Exposes its result as EmployeeCard rather than Result. That matches the name of the ByRef
    ''' parameter in which Create hands the record back.
    ''' </summary>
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
        ''' Same check-then-cast sequence as Result in the other classes. Reading it before a
        ''' successful completion throws instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property EmployeeCard() As EmployeeCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' List result exposed as EmployeeCard_List, with the same error check and first-slot cast as
    ''' the other classes.
    ''' </summary>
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
        
        Public ReadOnly Property EmployeeCard_List() As EmployeeCard()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Single-record result exposed as EmployeeCard, handled in the same way as
    ''' CreateCompletedEventArgs.
    ''' </summary>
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
        
        Public ReadOnly Property EmployeeCard() As EmployeeCard
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array result exposed as EmployeeCard_List, handled in the same way as
    ''' CreateMultipleCompletedEventArgs.
    ''' </summary>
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
        
        Public ReadOnly Property EmployeeCard_List() As EmployeeCard()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EmployeeCard())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result. As in IsUpdatedCompletedEventArgs, a Nothing first item converts to False.
    ''' </summary>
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
     System.Web.Services.WebServiceBindingAttribute(Name:="EmployeeCard_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Class EmployeeCard_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor sets up the SoapHttpClientProtocol defaults before the endpoint
            ' address is assigned.
            MyBase.New
            ' The endpoint comes from the application setting
            ' EldaTro_EmployeeCard_EmployeeCard_Service, read once per new instance. Url can still
            ' be reassigned on an instance afterwards.
            Me.Url = My.MySettings.Default.EldaTro_EmployeeCard_EmployeeCard_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/employeecard:Read", RequestNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", ResponseElementName:="Read_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Read(ByVal No As String) As <System.Xml.Serialization.XmlElementAttribute("EmployeeCard")> EmployeeCard
            ' Invoke sends the request synchronously and blocks until the response arrives, and a
            ' SOAP fault from the server surfaces as a SoapException. The string must match the
            ' name of this proxy method, because Invoke uses it to find the method's
            ' SoapDocumentMethod settings.
            Dim results() As Object = Me.Invoke("Read", New Object() {No})
            ' The wrapped Read_Result response holds the record in an EmployeeCard element, which
            ' becomes the first slot of results.
            Return CType(results(0),EmployeeCard)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/employeecard:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As EmployeeCard_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> EmployeeCard()
            ' Each EmployeeCard_Filter goes out as its own filter element, so two filters produce
            ' two sibling filter elements, followed by bookmarkKey and setSize in that order.
            ' setSize is an Integer and is always sent.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' The ReadMultiple_Result element is read as an array of EmployeeCard, and the array
            ' is taken from the first results slot.
            Return CType(results(0),EmployeeCard())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/employeecard:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/employeecard", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef EmployeeCard As EmployeeCard)
            ' ByRef lets Create replace the caller's record. The card is serialized into the
            ' request, and the version the service returns in Create_Result is assigned back to
            ' the same variable.
            Dim results() As Object = Me.Invoke("Create", New Object() {EmployeeCard})
            ' Afterwards the caller's variable refers to a new object built from the response. The
            ' object originally passed is not updated, so other references to it keep their
            ' pre-call values.
            EmployeeCard = CType(results(0),EmployeeCard)
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Enum Gender
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Female
        
        '''<remarks/>
        Male
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Enum Status
        
        '''<remarks/>
        Active
        
        '''<remarks/>
        Inactive
        
        '''<remarks/>
        Terminated
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/employeecard")>  _
    Public Enum EmployeeCard_Fields
        
        '''<remarks/>
        No
        
        '''<remarks/>
        Job_Title
        
        '''<remarks/>
        First_Name
        
        '''<remarks/>
        Last_Name
        
        '''<remarks/>
        Middle_Name
        
        '''<remarks/>
        Initials
        
        '''<remarks/>
        Address
        
        '''<remarks/>
        Address_2
        
        '''<remarks/>
        Post_Code
        
        '''<remarks/>
        City
        
        '''<remarks/>
        Country_Region_Code
        
        '''<remarks/>
        Phone_No
        
        '''<remarks/>
        Search_Name
        
        '''<remarks/>
        Gender
        
        '''<remarks/>
        Last_Date_Modified
        
        '''<remarks/>
        Extension
        
        '''<remarks/>
        Mobile_Phone_No
        
        '''<remarks/>
        Pager
        
        '''<remarks/>
        E_Mail
        
        '''<remarks/>
        Company_E_Mail
        
        '''<remarks/>
        Alt_Address_Code
        
        '''<remarks/>
        Alt_Address_Start_Date
        
        '''<remarks/>
        Alt_Address_End_Date
        
        '''<remarks/>
        Employment_Date
        
        '''<remarks/>
        Status
        
        '''<remarks/>
        Inactive_Date
        
        '''<remarks/>
        Cause_of_Inactivity_Code
        
        '''<remarks/>
        Termination_Date
        
        '''<remarks/>
        Grounds_for_Term_Code
        
        '''<remarks/>
        Emplymt_Contract_Code
        
        '''<remarks/>
        Statistics_Group_Code
        
        '''<remarks/>
        Resource_No
        
        '''<remarks/>
        Salespers_Purch_Code
        
        '''<remarks/>
        Birth_Date
        
        '''<remarks/>
        Social_Security_No
        
        '''<remarks/>
        Union_Code
        
        '''<remarks/>
        Union_Membership_No
    End Enum
    
End Namespace
