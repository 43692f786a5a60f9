' Describes the SOAP contract for a general journal page and the client that posts journal lines
' to it. Callers fill an array of GeneralJournal objects, then pass it with a batch name to
' GeneralJournal_Service.CreateMultiple. That method uses SoapHttpClientProtocol.Invoke to
' serialize the array with XmlSerializer, send it to the URL taken from application settings, and
' deserialize the reply back into the same ByRef variable. Every value-typed property of
' GeneralJournal is paired with a Boolean ...Specified flag, and the serializer writes the value
' only when its flag is True, so callers must set both. The ...CompletedEventArgs classes each
' wrap a result array whose first element is read through a typed property after
' RaiseExceptionIfNecessary checks for errors or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace GeneralJournalService
    
    ''' <summary>
    ''' Data holder with one private backing field per property. XmlTypeAttribute places its
    ''' elements in the page namespace urn, so changing that string changes the element names the
    ''' service sees on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Class GeneralJournal
        
        ''' <summary>
        ''' Holds the record key as an opaque string. Like every reference-typed field here, it has
        ''' no Specified flag, because XmlSerializer already leaves out an element whose string
        ''' value is Nothing.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset Posting_Date reads as Date.MinValue rather than
        ''' Nothing. Only the paired flag below tells the serializer whether to write it at all.
        ''' </summary>
        Private posting_DateField As Date
        
        ''' <summary>
        ''' XmlSerializer ties a Boolean member named &lt;name&gt;Specified to the member
        ''' &lt;name&gt;. When the flag is False, the Posting_Date element is left out of the
        ''' request. When a response contains the element, the serializer sets the flag to True.
        ''' </summary>
        Private posting_DateFieldSpecified As Boolean
        
        Private document_DateField As Date
        
        Private document_DateFieldSpecified As Boolean
        
        ''' <summary>
        ''' An enum field defaults to its zero member, here _blank_. Without its Specified flag, a
        ''' line could not tell a deliberately blank document type from one that was never set.
        ''' </summary>
        Private document_TypeField As Document_Type
        
        Private document_TypeFieldSpecified As Boolean
        
        Private document_NoField As String
        
        Private external_Document_NoField As String
        
        ''' <summary>
        ''' Defaults to G_L_Account, the zero member of Account_Type. That default reaches the
        ''' service only if Account_TypeSpecified is True.
        ''' </summary>
        Private account_TypeField As Account_Type
        
        Private account_TypeFieldSpecified As Boolean
        
        Private account_NoField As String
        
        Private descriptionField As String
        
        Private business_Unit_CodeField As String
        
        Private salespers_Purch_CodeField As String
        
        Private campaign_NoField As String
        
        Private currency_CodeField As String
        
        ''' <summary>
        ''' Defaults to _blank_. It is sent only when Gen_Posting_TypeSpecified is True.
        ''' </summary>
        Private gen_Posting_TypeField As Gen_Posting_Type
        
        Private gen_Posting_TypeFieldSpecified As Boolean
        
        Private gen_Bus_Posting_GroupField As String
        
        Private gen_Prod_Posting_GroupField As String
        
        Private vAT_Bus_Posting_GroupField As String
        
        Private vAT_Prod_Posting_GroupField As String
        
        ''' <summary>
        ''' Decimal defaults to 0, so AmountSpecified separates "not sent" from an explicit zero.
        ''' With Amount = 0 and the flag True, an Amount element containing 0 is written; with the
        ''' flag False, nothing is written.
        ''' </summary>
        Private amountField As Decimal
        
        Private amountFieldSpecified As Boolean
        
        Private vAT_AmountField As Decimal
        
        Private vAT_AmountFieldSpecified As Boolean
        
        Private vAT_DifferenceField As Decimal
        
        Private vAT_DifferenceFieldSpecified As Boolean
        
        ''' <summary>
        ''' The Bal_ fields repeat the account, posting and VAT fields under separate names. Each
        ''' flag is independent, so setting AmountSpecified does not cause Bal_VAT_Amount to be
        ''' sent.
        ''' </summary>
        Private bal_VAT_AmountField As Decimal
        
        Private bal_VAT_AmountFieldSpecified As Boolean
        
        Private bal_VAT_DifferenceField As Decimal
        
        Private bal_VAT_DifferenceFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to G_L_Account like Account_Type, but it is a separate enum type with its own
        ''' flag.
        ''' </summary>
        Private bal_Account_TypeField As Bal_Account_Type
        
        Private bal_Account_TypeFieldSpecified As Boolean
        
        Private bal_Account_NoField As String
        
        Private bal_Gen_Posting_TypeField As Bal_Gen_Posting_Type
        
        Private bal_Gen_Posting_TypeFieldSpecified As Boolean
        
        Private bal_Gen_Bus_Posting_GroupField As String
        
        Private bal_Gen_Prod_Posting_GroupField As String
        
        Private bal_VAT_Bus_Posting_GroupField As String
        
        Private bal_VAT_Prod_Posting_GroupField As String
        
        Private bill_to_Pay_to_NoField As String
        
        Private ship_to_Order_Address_CodeField As String
        
        Private shortcut_Dimension_1_CodeField As String
        
        Private shortcut_Dimension_2_CodeField As String
        
        ''' <summary>
        ''' Dimension codes 3 through 8 are stored in separate fields. They are written under the
        ''' indexed element names set on their properties, not under the field or property names.
        ''' </summary>
        Private shortcutDimCode3Field As String
        
        Private shortcutDimCode4Field As String
        
        Private shortcutDimCode5Field As String
        
        Private shortcutDimCode6Field As String
        
        Private shortcutDimCode7Field As String
        
        Private shortcutDimCode8Field As String
        
        Private payment_Terms_CodeField As String
        
        ''' <summary>
        ''' Has the same member names as Document_Type but is a distinct enum type. It defaults to
        ''' _blank_ and is sent only when its flag is set.
        ''' </summary>
        Private applies_to_Doc_TypeField As Applies_to_Doc_Type
        
        Private applies_to_Doc_TypeFieldSpecified As Boolean
        
        Private applies_to_Doc_NoField As String
        
        Private applies_to_IDField As String
        
        ''' <summary>
        ''' A string rather than a Boolean, so whatever text the caller assigns is sent unchanged.
        ''' Nothing leaves the element out.
        ''' </summary>
        Private on_HoldField As String
        
        ''' <summary>
        ''' Defaults to _blank_, the zero member of Bank_Payment_Type.
        ''' </summary>
        Private bank_Payment_TypeField As Bank_Payment_Type
        
        Private bank_Payment_TypeFieldSpecified As Boolean
        
        Private reason_CodeField As String
        
        ''' <summary>
        ''' Serialized as an element named Key in the class namespace. With no attribute,
        ''' XmlSerializer uses the property name as the element name, as it does for every
        ''' unattributed property here.
        ''' </summary>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType date makes XmlSerializer write only the calendar part in xs:date form
        ''' (year-month-day). Any time of day set on Posting_Date is dropped on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Posting_Date() As Date
            Get
                Return Me.posting_DateField
            End Get
            Set
                Me.posting_DateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still honours it
        ''' through the Specified naming convention. Setting Posting_Date does not set this flag, so
        ''' callers must assign both.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Posting_DateSpecified() As Boolean
            Get
                Return Me.posting_DateFieldSpecified
            End Get
            Set
                Me.posting_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uses the same date-only encoding as Posting_Date and has its own independent flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Document_Date() As Date
            Get
                Return Me.document_DateField
            End Get
            Set
                Me.document_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Document_DateSpecified() As Boolean
            Get
                Return Me.document_DateFieldSpecified
            End Get
            Set
                Me.document_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as the enum member's name, so Credit_Memo becomes the text Credit_Memo. A
        ''' response carrying a name that is not a member makes XmlSerializer throw during
        ''' deserialization.
        ''' </summary>
        Public Property Document_Type() As Document_Type
            Get
                Return Me.document_TypeField
            End Get
            Set
                Me.document_TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be True for Document_Type to be sent, even when the value is a non-zero member such
        ''' as Invoice.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Document_TypeSpecified() As Boolean
            Get
                Return Me.document_TypeFieldSpecified
            End Get
            Set
                Me.document_TypeFieldSpecified = value
            End Set
        End Property
        
        Public Property Document_No() As String
            Get
                Return Me.document_NoField
            End Get
            Set
                Me.document_NoField = value
            End Set
        End Property
        
        Public Property External_Document_No() As String
            Get
                Return Me.external_Document_NoField
            End Get
            Set
                Me.external_Document_NoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Typed with its own enum. Bal_Account_Type has the same member names but is a separate
        ''' type.
        ''' </summary>
        Public Property Account_Type() As Account_Type
            Get
                Return Me.account_TypeField
            End Get
            Set
                Me.account_TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Left False, this flag keeps Account_Type out of the request whatever value the property
        ''' holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Account_TypeSpecified() As Boolean
            Get
                Return Me.account_TypeFieldSpecified
            End Get
            Set
                Me.account_TypeFieldSpecified = value
            End Set
        End Property
        
        Public Property Account_No() As String
            Get
                Return Me.account_NoField
            End Get
            Set
                Me.account_NoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string: Nothing omits the element, while an empty string is written as an empty
        ''' element.
        ''' </summary>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property Business_Unit_Code() As String
            Get
                Return Me.business_Unit_CodeField
            End Get
            Set
                Me.business_Unit_CodeField = value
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
        
        Public Property Campaign_No() As String
            Get
                Return Me.campaign_NoField
            End Get
            Set
                Me.campaign_NoField = value
            End Set
        End Property
        
        Public Property Currency_Code() As String
            Get
                Return Me.currency_CodeField
            End Get
            Set
                Me.currency_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized by member name, for example Sale; a flag left False sends nothing for this
        ''' field.
        ''' </summary>
        Public Property Gen_Posting_Type() As Gen_Posting_Type
            Get
                Return Me.gen_Posting_TypeField
            End Get
            Set
                Me.gen_Posting_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Gen_Posting_TypeSpecified() As Boolean
            Get
                Return Me.gen_Posting_TypeFieldSpecified
            End Get
            Set
                Me.gen_Posting_TypeFieldSpecified = value
            End Set
        End Property
        
        Public Property Gen_Bus_Posting_Group() As String
            Get
                Return Me.gen_Bus_Posting_GroupField
            End Get
            Set
                Me.gen_Bus_Posting_GroupField = value
            End Set
        End Property
        
        Public Property Gen_Prod_Posting_Group() As String
            Get
                Return Me.gen_Prod_Posting_GroupField
            End Get
            Set
                Me.gen_Prod_Posting_GroupField = value
            End Set
        End Property
        
        Public Property VAT_Bus_Posting_Group() As String
            Get
                Return Me.vAT_Bus_Posting_GroupField
            End Get
            Set
                Me.vAT_Bus_Posting_GroupField = value
            End Set
        End Property
        
        Public Property VAT_Prod_Posting_Group() As String
            Get
                Return Me.vAT_Prod_Posting_GroupField
            End Get
            Set
                Me.vAT_Prod_Posting_GroupField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No attribute, so the element is named Amount. XmlSerializer writes Decimal in invariant
        ''' form with a period as the separator, whatever the current culture.
        ''' </summary>
        Public Property Amount() As Decimal
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set alongside Amount; assigning Amount alone leaves the amount out of the
        ''' request.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AmountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                Me.amountFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same value-plus-flag rule as Amount, through VAT_AmountSpecified.
        ''' </summary>
        Public Property VAT_Amount() As Decimal
            Get
                Return Me.vAT_AmountField
            End Get
            Set
                Me.vAT_AmountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VAT_AmountSpecified() As Boolean
            Get
                Return Me.vAT_AmountFieldSpecified
            End Get
            Set
                Me.vAT_AmountFieldSpecified = value
            End Set
        End Property
        
        Public Property VAT_Difference() As Decimal
            Get
                Return Me.vAT_DifferenceField
            End Get
            Set
                Me.vAT_DifferenceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VAT_DifferenceSpecified() As Boolean
            Get
                Return Me.vAT_DifferenceFieldSpecified
            End Get
            Set
                Me.vAT_DifferenceFieldSpecified = value
            End Set
        End Property
        
        Public Property Bal_VAT_Amount() As Decimal
            Get
                Return Me.bal_VAT_AmountField
            End Get
            Set
                Me.bal_VAT_AmountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bal_VAT_AmountSpecified() As Boolean
            Get
                Return Me.bal_VAT_AmountFieldSpecified
            End Get
            Set
                Me.bal_VAT_AmountFieldSpecified = value
            End Set
        End Property
        
        Public Property Bal_VAT_Difference() As Decimal
            Get
                Return Me.bal_VAT_DifferenceField
            End Get
            Set
                Me.bal_VAT_DifferenceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bal_VAT_DifferenceSpecified() As Boolean
            Get
                Return Me.bal_VAT_DifferenceFieldSpecified
            End Get
            Set
                Me.bal_VAT_DifferenceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Member names are written as text, for example Bank_Account. The flag below controls
        ''' whether it is sent.
        ''' </summary>
        Public Property Bal_Account_Type() As Bal_Account_Type
            Get
                Return Me.bal_Account_TypeField
            End Get
            Set
                Me.bal_Account_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bal_Account_TypeSpecified() As Boolean
            Get
                Return Me.bal_Account_TypeFieldSpecified
            End Get
            Set
                Me.bal_Account_TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string with no flag; Nothing omits it.
        ''' </summary>
        Public Property Bal_Account_No() As String
            Get
                Return Me.bal_Account_NoField
            End Get
            Set
                Me.bal_Account_NoField = value
            End Set
        End Property
        
        Public Property Bal_Gen_Posting_Type() As Bal_Gen_Posting_Type
            Get
                Return Me.bal_Gen_Posting_TypeField
            End Get
            Set
                Me.bal_Gen_Posting_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bal_Gen_Posting_TypeSpecified() As Boolean
            Get
                Return Me.bal_Gen_Posting_TypeFieldSpecified
            End Get
            Set
                Me.bal_Gen_Posting_TypeFieldSpecified = value
            End Set
        End Property
        
        Public Property Bal_Gen_Bus_Posting_Group() As String
            Get
                Return Me.bal_Gen_Bus_Posting_GroupField
            End Get
            Set
                Me.bal_Gen_Bus_Posting_GroupField = value
            End Set
        End Property
        
        Public Property Bal_Gen_Prod_Posting_Group() As String
            Get
                Return Me.bal_Gen_Prod_Posting_GroupField
            End Get
            Set
                Me.bal_Gen_Prod_Posting_GroupField = value
            End Set
        End Property
        
        Public Property Bal_VAT_Bus_Posting_Group() As String
            Get
                Return Me.bal_VAT_Bus_Posting_GroupField
            End Get
            Set
                Me.bal_VAT_Bus_Posting_GroupField = value
            End Set
        End Property
        
        Public Property Bal_VAT_Prod_Posting_Group() As String
            Get
                Return Me.bal_VAT_Prod_Posting_GroupField
            End Get
            Set
                Me.bal_VAT_Prod_Posting_GroupField = value
            End Set
        End Property
        
        Public Property Bill_to_Pay_to_No() As String
            Get
                Return Me.bill_to_Pay_to_NoField
            End Get
            Set
                Me.bill_to_Pay_to_NoField = value
            End Set
        End Property
        
        Public Property Ship_to_Order_Address_Code() As String
            Get
                Return Me.ship_to_Order_Address_CodeField
            End Get
            Set
                Me.ship_to_Order_Address_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Dimensions 1 and 2 use their property names as element names, unlike 3 through 8 below.
        ''' </summary>
        Public Property Shortcut_Dimension_1_Code() As String
            Get
                Return Me.shortcut_Dimension_1_CodeField
            End Get
            Set
                Me.shortcut_Dimension_1_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_2_Code() As String
            Get
                Return Me.shortcut_Dimension_2_CodeField
            End Get
            Set
                Me.shortcut_Dimension_2_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The attribute sets the element name to ShortcutDimCode[3], so the wire name differs from
        ''' the property name. Renaming the property leaves the request unchanged, while editing
        ''' this string changes which element is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[3]")>  _
        Public Property ShortcutDimCode3() As String
            Get
                Return Me.shortcutDimCode3Field
            End Get
            Set
                Me.shortcutDimCode3Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[4]")>  _
        Public Property ShortcutDimCode4() As String
            Get
                Return Me.shortcutDimCode4Field
            End Get
            Set
                Me.shortcutDimCode4Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[5]")>  _
        Public Property ShortcutDimCode5() As String
            Get
                Return Me.shortcutDimCode5Field
            End Get
            Set
                Me.shortcutDimCode5Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[6]")>  _
        Public Property ShortcutDimCode6() As String
            Get
                Return Me.shortcutDimCode6Field
            End Get
            Set
                Me.shortcutDimCode6Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[7]")>  _
        Public Property ShortcutDimCode7() As String
            Get
                Return Me.shortcutDimCode7Field
            End Get
            Set
                Me.shortcutDimCode7Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the indexed dimension elements; properties 4 through 7 follow the same attribute
        ''' pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ShortcutDimCode[8]")>  _
        Public Property ShortcutDimCode8() As String
            Get
                Return Me.shortcutDimCode8Field
            End Get
            Set
                Me.shortcutDimCode8Field = value
            End Set
        End Property
        
        Public Property Payment_Terms_Code() As String
            Get
                Return Me.payment_Terms_CodeField
            End Get
            Set
                Me.payment_Terms_CodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized by member name and sent only when Applies_to_Doc_TypeSpecified is True. It
        ''' defaults to _blank_.
        ''' </summary>
        Public Property Applies_to_Doc_Type() As Applies_to_Doc_Type
            Get
                Return Me.applies_to_Doc_TypeField
            End Get
            Set
                Me.applies_to_Doc_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Applies_to_Doc_TypeSpecified() As Boolean
            Get
                Return Me.applies_to_Doc_TypeFieldSpecified
            End Get
            Set
                Me.applies_to_Doc_TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string sent as given; unlike Applies_to_Doc_Type, it has no flag to set.
        ''' </summary>
        Public Property Applies_to_Doc_No() As String
            Get
                Return Me.applies_to_Doc_NoField
            End Get
            Set
                Me.applies_to_Doc_NoField = value
            End Set
        End Property
        
        Public Property Applies_to_ID() As String
            Get
                Return Me.applies_to_IDField
            End Get
            Set
                Me.applies_to_IDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text is passed through as assigned, with no conversion to or from a Boolean.
        ''' </summary>
        Public Property On_Hold() As String
            Get
                Return Me.on_HoldField
            End Get
            Set
                Me.on_HoldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Holds _blank_, Computer_Check or Manual_Check and is written by name when its flag is
        ''' True.
        ''' </summary>
        Public Property Bank_Payment_Type() As Bank_Payment_Type
            Get
                Return Me.bank_Payment_TypeField
            End Get
            Set
                Me.bank_Payment_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bank_Payment_TypeSpecified() As Boolean
            Get
                Return Me.bank_Payment_TypeFieldSpecified
            End Get
            Set
                Me.bank_Payment_TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last property; like the other strings, it is omitted when Nothing.
        ''' </summary>
        Public Property Reason_Code() As String
            Get
                Return Me.reason_CodeField
            End Get
            Set
                Me.reason_CodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous call whose payload is an array of journal lines. The
    ''' base class holds the error, cancellation flag and caller state, while this class keeps the
    ''' raw result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadMultipleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Object array whose element 0 holds the deserialized return value. The typed property
        ''' below reads only that element.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build one. The results array is stored by
        ''' reference, not copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' AsyncCompletedEventArgs keeps exception, cancelled and userState and exposes them as
            ' Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As GeneralJournal()
            Get
                ' Runs before the cast. A non-null Error is rethrown wrapped in
                ' TargetInvocationException, and Cancelled raises InvalidOperationException, so
                ' Result never returns data from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' If results(0) is Nothing, the cast yields Nothing. If it holds another type,
                ' CType throws InvalidCastException.
                Return CType(Me.results(0),GeneralJournal())
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsUpdatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the other event-args classes; element 0 is expected to hold a Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Error and cancellation are checked here before the Boolean is read.
                Me.RaiseExceptionIfNecessary
                ' In VB, CType of Nothing to Boolean gives False, so a missing first element reads
                ' as False instead of throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the array variant, but it yields a single GeneralJournal.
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
        ''' The property has the same name as the GeneralJournal class. The As clause still names
        ''' the class, so the return type is the journal type.
        ''' </summary>
        Public ReadOnly Property GeneralJournal() As GeneralJournal
            Get
                Me.RaiseExceptionIfNecessary
                ' A non-GeneralJournal value in element 0 throws InvalidCastException, while
                ' Nothing returns Nothing.
                Return CType(Me.results(0),GeneralJournal)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array-returning counterpart of CreateCompletedEventArgs, exposing results(0) as
    ''' GeneralJournal().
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
        
        Public ReadOnly Property GeneralJournal() As GeneralJournal()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast requires element 0 to be a GeneralJournal array; an Object array with
                ' journal items would not convert.
                Return CType(Me.results(0),GeneralJournal())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Single-record result wrapper with the same error and cancellation checks as the others.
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
        
        Public ReadOnly Property GeneralJournal() As GeneralJournal
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GeneralJournal)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array result wrapper; its property reads element 0 as GeneralJournal().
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
        
        Public ReadOnly Property GeneralJournal() As GeneralJournal()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GeneralJournal())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result wrapper built like IsUpdatedCompletedEventArgs.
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
                ' As with IsUpdated, Nothing in element 0 reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GeneralJournal_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Class GeneralJournal_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' Runs the SoapHttpClientProtocol setup before Url is assigned.
            MyBase.New
            ' The endpoint is read from the application settings entry each time an instance is
            ' built. Assigning Url afterwards redirects only this instance.
            Me.Url = My.MySettings.Default.GeneralLedger_WebService_GeneralJournal_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/generaljournal:CreateMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/generaljournal", ResponseElementName:="CreateMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/generaljournal", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CreateMultiple(ByVal CurrentJnlBatchName As String, <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> ByRef GeneralJournal_List() As GeneralJournal)
            ' Invoke looks up the SOAP metadata of the method named CreateMultiple on this class,
            ' so the string must equal the method name. The object array must list arguments in
            ' parameter order, batch name first and then the list. Wrapped style puts both inside
            ' a CreateMultiple element, and the reply is read from CreateMultiple_Result.
            Dim results() As Object = Me.Invoke("CreateMultiple", New Object() {CurrentJnlBatchName, GeneralJournal_List})
            ' results(0) is the array the service returns. Assigning it to the ByRef parameter
            ' replaces the caller's variable with newly deserialized objects, so references the
            ' caller kept to the old elements do not see returned values. A SOAP fault surfaces
            ' from Invoke as a SoapException before this line runs, which leaves the caller's
            ' array unchanged.
            GeneralJournal_List = CType(results(0),GeneralJournal())
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Document_Type
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Payment
        
        '''<remarks/>
        Invoice
        
        '''<remarks/>
        Credit_Memo
        
        '''<remarks/>
        Finance_Charge_Memo
        
        '''<remarks/>
        Reminder
        
        '''<remarks/>
        Refund
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Account_Type
        
        '''<remarks/>
        G_L_Account
        
        '''<remarks/>
        Customer
        
        '''<remarks/>
        Vendor
        
        '''<remarks/>
        Bank_Account
        
        '''<remarks/>
        Fixed_Asset
        
        '''<remarks/>
        IC_Partner
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Gen_Posting_Type
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Purchase
        
        '''<remarks/>
        Sale
        
        '''<remarks/>
        Settlement
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Bal_Account_Type
        
        '''<remarks/>
        G_L_Account
        
        '''<remarks/>
        Customer
        
        '''<remarks/>
        Vendor
        
        '''<remarks/>
        Bank_Account
        
        '''<remarks/>
        Fixed_Asset
        
        '''<remarks/>
        IC_Partner
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Bal_Gen_Posting_Type
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Purchase
        
        '''<remarks/>
        Sale
        
        '''<remarks/>
        Settlement
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Applies_to_Doc_Type
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Payment
        
        '''<remarks/>
        Invoice
        
        '''<remarks/>
        Credit_Memo
        
        '''<remarks/>
        Finance_Charge_Memo
        
        '''<remarks/>
        Reminder
        
        '''<remarks/>
        Refund
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generaljournal")>  _
    Public Enum Bank_Payment_Type
        
        '''<remarks/>
        [_blank_]
        
        '''<remarks/>
        Computer_Check
        
        '''<remarks/>
        Manual_Check
    End Enum
    
End Namespace
