' Describes one general ledger setup record as XML-serializable data and reads such records over
' SOAP. GeneralLedgerSetup holds the record's values, and every value-type member has a matching
' XmlIgnore'd ...Specified flag that tells XmlSerializer whether the element is written or was
' present in a reply. GeneralLedgerSetup_Filter pairs a field name from GeneralLedgerSetup_Fields
' with a criteria string. GeneralLedgerSetup_Service.ReadMultiple sends an array of filters, a
' bookmark key and a set size to the URL taken from application settings, then casts the first
' reply slot back to an array of records. The ...CompletedEventArgs classes each keep a raw
' results array and rethrow any stored error before casting slot 0 to their typed result.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace GeneralLedgerSetup
    
    ''' <summary>
    ''' Plain data holder for one setup record, where each private field backs one public property.
    ''' The XmlType namespace must match the namespace used in the SOAP messages, or the serializer
    ''' will not map incoming elements onto these members. No property validates, converts or
    ''' cross-checks values: whatever the caller or the reply supplies is stored as is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Class GeneralLedgerSetup
        Inherits Object
        
        ''' <summary>
        ''' Stored and returned unchanged, because nothing in this class builds or inspects it. As a
        ''' reference type it has no ...Specified partner: when it is Nothing, XmlSerializer leaves
        ''' the element out, and when it holds text, the element is written.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Until assigned or read, this holds Date.MinValue. That default is not sent on its own,
        ''' because the element is written only when allow_Posting_FromFieldSpecified is True.
        ''' </summary>
        Private allow_Posting_FromField As Date
        
        ''' <summary>
        ''' Presence flag for the date above, and setting the date does not change it. A caller who
        ''' changes the date must also set this to True, or the request omits the element. After a
        ''' read, the serializer sets it to True only for elements it found in the reply.
        ''' </summary>
        Private allow_Posting_FromFieldSpecified As Boolean
        
        Private allow_Posting_ToField As Date
        
        Private allow_Posting_ToFieldSpecified As Boolean
        
        ''' <summary>
        ''' Boolean values start as False, and on the wire that cannot be told apart from a chosen
        ''' False except through the matching Specified flag. With the flag False the element is
        ''' omitted; with it True the element is written as false.
        ''' </summary>
        Private register_TimeField As Boolean
        
        ''' <summary>
        ''' Same pairing rule as every other value-type field: serializing the value depends on this
        ''' flag, not on whether the value differs from its default.
        ''' </summary>
        Private register_TimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' An unassigned enum field holds the enum's first member, Post_Code_City. So a record
        ''' built in code with only the flag set to True sends Post_Code_City, even though nobody
        ''' chose it.
        ''' </summary>
        Private local_Address_FormatField As Local_Address_Format
        
        Private local_Address_FormatFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to First, the first of the three Local_Cont_Addr_Format members, until it is
        ''' assigned or read.
        ''' </summary>
        Private local_Cont_Addr_FormatField As Local_Cont_Addr_Format
        
        Private local_Cont_Addr_FormatFieldSpecified As Boolean
        
        ''' <summary>
        ''' Decimal setting that starts at 0 until assigned or read. No range or sign check happens
        ''' here, so a value such as -0.01 is stored and sent unchanged once its flag is True.
        ''' </summary>
        Private inv_Rounding_Precision_LCYField As Decimal
        
        Private inv_Rounding_Precision_LCYFieldSpecified As Boolean
        
        ''' <summary>
        ''' Uses its own enum type, even though VAT_Rounding_Type has the same member names
        ''' (Nearest, Up, Down). Moving a value from one to the other needs an explicit conversion,
        ''' and the element text is the member name, such as Nearest.
        ''' </summary>
        Private inv_Rounding_Type_LCYField As Inv_Rounding_Type_LCY
        
        Private inv_Rounding_Type_LCYFieldSpecified As Boolean
        
        ''' <summary>
        ''' Date-only value, like the two posting dates. It defaults to Date.MinValue and is sent
        ''' only when its flag below is True.
        ''' </summary>
        Private allow_G_L_Acc_Deletion_BeforeField As Date
        
        Private allow_G_L_Acc_Deletion_BeforeFieldSpecified As Boolean
        
        Private check_G_L_Account_UsageField As Boolean
        
        Private check_G_L_Account_UsageFieldSpecified As Boolean
        
        Private eMU_CurrencyField As Boolean
        
        Private eMU_CurrencyFieldSpecified As Boolean
        
        ''' <summary>
        ''' Currency code held as a String with no presence flag, so a value of Nothing omits the
        ''' element from a request.
        ''' </summary>
        Private lCY_CodeField As String
        
        ''' <summary>
        ''' The payment-discount booleans from here on are independent fields, each with its own
        ''' flag; nothing here makes one depend on another.
        ''' </summary>
        Private pmt_Disc_Excl_VATField As Boolean
        
        Private pmt_Disc_Excl_VATFieldSpecified As Boolean
        
        Private adjust_for_Payment_DiscField As Boolean
        
        Private adjust_for_Payment_DiscFieldSpecified As Boolean
        
        Private unrealized_VATField As Boolean
        
        Private unrealized_VATFieldSpecified As Boolean
        
        ''' <summary>
        ''' Kept separate from unrealized_VATField, so sending one of the two does not send the
        ''' other.
        ''' </summary>
        Private prepayment_Unrealized_VATField As Boolean
        
        Private prepayment_Unrealized_VATFieldSpecified As Boolean
        
        ''' <summary>
        ''' Decimal limit that starts at 0; this class does not check that it is non-negative.
        ''' </summary>
        Private max_VAT_Difference_AllowedField As Decimal
        
        Private max_VAT_Difference_AllowedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to Nearest, the first VAT_Rounding_Type member, which is also what a reply
        ''' without this element leaves in place.
        ''' </summary>
        Private vAT_Rounding_TypeField As VAT_Rounding_Type
        
        Private vAT_Rounding_TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Two-member enum that defaults to Bill_to_Pay_to_No. A Specified flag of True with no
        ''' assignment sends that member.
        ''' </summary>
        Private bill_to_Sell_to_VAT_CalcField As Bill_to_Sell_to_VAT_Calc
        
        Private bill_to_Sell_to_VAT_CalcFieldSpecified As Boolean
        
        Private print_VAT_specification_in_LCYField As Boolean
        
        Private print_VAT_specification_in_LCYFieldSpecified As Boolean
        
        Private use_Legacy_G_L_Entry_LockingField As Boolean
        
        Private use_Legacy_G_L_Entry_LockingFieldSpecified As Boolean
        
        ''' <summary>
        ''' String setting. Like every String member of this class, it is sent whenever it is not
        ''' Nothing, with no length or format check.
        ''' </summary>
        Private bank_Account_NosField As String
        
        ''' <summary>
        ''' The two global and eight shortcut dimension codes below are ten independent strings.
        ''' Nothing here stops two of them from holding the same code or keeps them in step.
        ''' </summary>
        Private global_Dimension_1_CodeField As String
        
        Private global_Dimension_2_CodeField As String
        
        Private shortcut_Dimension_1_CodeField As String
        
        Private shortcut_Dimension_2_CodeField As String
        
        Private shortcut_Dimension_3_CodeField As String
        
        Private shortcut_Dimension_4_CodeField As String
        
        Private shortcut_Dimension_5_CodeField As String
        
        Private shortcut_Dimension_6_CodeField As String
        
        Private shortcut_Dimension_7_CodeField As String
        
        Private shortcut_Dimension_8_CodeField As String
        
        ''' <summary>
        ''' Plain string, independent of lCY_CodeField; nothing here checks that the two differ.
        ''' </summary>
        Private additional_Reporting_CurrencyField As String
        
        ''' <summary>
        ''' Three-member enum that defaults to No_Adjustment. Only its flag shows whether that value
        ''' was chosen or received.
        ''' </summary>
        Private vAT_Exchange_Rate_AdjustmentField As VAT_Exchange_Rate_Adjustment
        
        Private vAT_Exchange_Rate_AdjustmentFieldSpecified As Boolean
        
        ''' <summary>
        ''' Second rounding-precision decimal, independent of inv_Rounding_Precision_LCYField; each
        ''' has its own presence flag.
        ''' </summary>
        Private appln_Rounding_PrecisionField As Decimal
        
        Private appln_Rounding_PrecisionFieldSpecified As Boolean
        
        Private pmt_Disc_Tolerance_WarningField As Boolean
        
        Private pmt_Disc_Tolerance_WarningFieldSpecified As Boolean
        
        ''' <summary>
        ''' Pmt_Disc_Tolerance_Posting and Payment_Tolerance_Posting are separate enum types with
        ''' the same two member names. Each field accepts only its own type, and both default to
        ''' Payment_Tolerance_Accounts.
        ''' </summary>
        Private pmt_Disc_Tolerance_PostingField As Pmt_Disc_Tolerance_Posting
        
        Private pmt_Disc_Tolerance_PostingFieldSpecified As Boolean
        
        ''' <summary>
        ''' Kept as text and never parsed into a number or TimeSpan, so its format is whatever the
        ''' service sends or expects.
        ''' </summary>
        Private payment_Discount_Grace_PeriodField As String
        
        Private payment_Tolerance_WarningField As Boolean
        
        Private payment_Tolerance_WarningFieldSpecified As Boolean
        
        Private payment_Tolerance_PostingField As Payment_Tolerance_Posting
        
        Private payment_Tolerance_PostingFieldSpecified As Boolean
        
        ''' <summary>
        ''' Stored exactly as given, with no conversion to a fraction, so 5 stays 5 and 0.05 stays
        ''' 0.05 when sent.
        ''' </summary>
        Private payment_Tolerance_PercentField As Decimal
        
        Private payment_Tolerance_PercentFieldSpecified As Boolean
        
        ''' <summary>
        ''' Amount cap that is independent of payment_Tolerance_PercentField; no code here combines
        ''' or compares the two.
        ''' </summary>
        Private max_Payment_Tolerance_AmountField As Decimal
        
        Private max_Payment_Tolerance_AmountFieldSpecified As Boolean
        
        ''' <summary>
        ''' Last field of the record. It is a String, so it has no presence flag.
        ''' </summary>
        Private payroll_Trans_Import_FormatField As String
        
        ''' <summary>
        ''' Pure pass-through with no side effects on other members; the key is whatever the caller
        ''' or the last reply put here.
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
        ''' DataType "date" makes the serializer write only the calendar date in xsd:date form. Any
        ''' time of day in the assigned Date is dropped on the wire, and a value read back has
        ''' midnight as its time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Allow_Posting_From() As Date
            Get
                Return Me.allow_Posting_FromField
            End Get
            Set
                Me.allow_Posting_FromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. The serializer links it to
        ''' Allow_Posting_From by the Specified name suffix, so renaming either property breaks the
        ''' link, and the date would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Allow_Posting_FromSpecified() As Boolean
            Get
                Return Me.allow_Posting_FromFieldSpecified
            End Get
            Set
                Me.allow_Posting_FromFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same date-only handling as Allow_Posting_From. This class does not check that this date
        ''' is on or after the start date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Allow_Posting_To() As Date
            Get
                Return Me.allow_Posting_ToField
            End Get
            Set
                Me.allow_Posting_ToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set to True together with Allow_Posting_To for that date to be sent. The two
        ''' date flags are independent, so one date can be sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Allow_Posting_ToSpecified() As Boolean
            Get
                Return Me.allow_Posting_ToFieldSpecified
            End Get
            Set
                Me.allow_Posting_ToFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning here leaves Register_TimeSpecified unchanged. For example, setting
        ''' Register_Time = True on a new object sends no Register_Time element at all.
        ''' </summary>
        Public Property Register_Time() As Boolean
            Get
                Return Me.register_TimeField
            End Get
            Set
                Me.register_TimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After a read, True means the element appeared in the reply. False means the property
        ''' still holds its default False rather than a received value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Register_TimeSpecified() As Boolean
            Get
                Return Me.register_TimeFieldSpecified
            End Get
            Set
                Me.register_TimeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property and the enum share the name Local_Address_Format, and the As clause
        ''' resolves to the enum type. The element text is the member name, for instance
        ''' City_Post_Code.
        ''' </summary>
        Public Property Local_Address_Format() As Local_Address_Format
            Get
                Return Me.local_Address_FormatField
            End Get
            Set
                Me.local_Address_FormatField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Local_Address_FormatSpecified() As Boolean
            Get
                Return Me.local_Address_FormatFieldSpecified
            End Get
            Set
                Me.local_Address_FormatFieldSpecified = value
            End Set
        End Property
        
        Public Property Local_Cont_Addr_Format() As Local_Cont_Addr_Format
            Get
                Return Me.local_Cont_Addr_FormatField
            End Get
            Set
                Me.local_Cont_Addr_FormatField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Local_Cont_Addr_FormatSpecified() As Boolean
            Get
                Return Me.local_Cont_Addr_FormatFieldSpecified
            End Get
            Set
                Me.local_Cont_Addr_FormatFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain field access: no rounding is applied, and this class only stores the value without
        ''' using it.
        ''' </summary>
        Public Property Inv_Rounding_Precision_LCY() As Decimal
            Get
                Return Me.inv_Rounding_Precision_LCYField
            End Get
            Set
                Me.inv_Rounding_Precision_LCYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Inv_Rounding_Precision_LCYSpecified() As Boolean
            Get
                Return Me.inv_Rounding_Precision_LCYFieldSpecified
            End Get
            Set
                Me.inv_Rounding_Precision_LCYFieldSpecified = value
            End Set
        End Property
        
        Public Property Inv_Rounding_Type_LCY() As Inv_Rounding_Type_LCY
            Get
                Return Me.inv_Rounding_Type_LCYField
            End Get
            Set
                Me.inv_Rounding_Type_LCYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Inv_Rounding_Type_LCYSpecified() As Boolean
            Get
                Return Me.inv_Rounding_Type_LCYFieldSpecified
            End Get
            Set
                Me.inv_Rounding_Type_LCYFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' With its flag False, the element is omitted even if a date was assigned; with the flag
        ''' True, only the date part is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property Allow_G_L_Acc_Deletion_Before() As Date
            Get
                Return Me.allow_G_L_Acc_Deletion_BeforeField
            End Get
            Set
                Me.allow_G_L_Acc_Deletion_BeforeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Allow_G_L_Acc_Deletion_BeforeSpecified() As Boolean
            Get
                Return Me.allow_G_L_Acc_Deletion_BeforeFieldSpecified
            End Get
            Set
                Me.allow_G_L_Acc_Deletion_BeforeFieldSpecified = value
            End Set
        End Property
        
        Public Property Check_G_L_Account_Usage() As Boolean
            Get
                Return Me.check_G_L_Account_UsageField
            End Get
            Set
                Me.check_G_L_Account_UsageField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Check_G_L_Account_UsageSpecified() As Boolean
            Get
                Return Me.check_G_L_Account_UsageFieldSpecified
            End Get
            Set
                Me.check_G_L_Account_UsageFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean with its own flag; like the other flags, it is not set by the setter.
        ''' </summary>
        Public Property EMU_Currency() As Boolean
            Get
                Return Me.eMU_CurrencyField
            End Get
            Set
                Me.eMU_CurrencyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EMU_CurrencySpecified() As Boolean
            Get
                Return Me.eMU_CurrencyFieldSpecified
            End Get
            Set
                Me.eMU_CurrencyFieldSpecified = value
            End Set
        End Property
        
        Public Property LCY_Code() As String
            Get
                Return Me.lCY_CodeField
            End Get
            Set
                Me.lCY_CodeField = value
            End Set
        End Property
        
        Public Property Pmt_Disc_Excl_VAT() As Boolean
            Get
                Return Me.pmt_Disc_Excl_VATField
            End Get
            Set
                Me.pmt_Disc_Excl_VATField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Pmt_Disc_Excl_VATSpecified() As Boolean
            Get
                Return Me.pmt_Disc_Excl_VATFieldSpecified
            End Get
            Set
                Me.pmt_Disc_Excl_VATFieldSpecified = value
            End Set
        End Property
        
        Public Property Adjust_for_Payment_Disc() As Boolean
            Get
                Return Me.adjust_for_Payment_DiscField
            End Get
            Set
                Me.adjust_for_Payment_DiscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Adjust_for_Payment_DiscSpecified() As Boolean
            Get
                Return Me.adjust_for_Payment_DiscFieldSpecified
            End Get
            Set
                Me.adjust_for_Payment_DiscFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Separate from Prepayment_Unrealized_VAT, with its own presence flag. Setting one to True
        ''' does not affect the other.
        ''' </summary>
        Public Property Unrealized_VAT() As Boolean
            Get
                Return Me.unrealized_VATField
            End Get
            Set
                Me.unrealized_VATField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Unrealized_VATSpecified() As Boolean
            Get
                Return Me.unrealized_VATFieldSpecified
            End Get
            Set
                Me.unrealized_VATFieldSpecified = value
            End Set
        End Property
        
        Public Property Prepayment_Unrealized_VAT() As Boolean
            Get
                Return Me.prepayment_Unrealized_VATField
            End Get
            Set
                Me.prepayment_Unrealized_VATField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Prepayment_Unrealized_VATSpecified() As Boolean
            Get
                Return Me.prepayment_Unrealized_VATFieldSpecified
            End Get
            Set
                Me.prepayment_Unrealized_VATFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal stored as given; the property does not clamp or reject negative values.
        ''' </summary>
        Public Property Max_VAT_Difference_Allowed() As Decimal
            Get
                Return Me.max_VAT_Difference_AllowedField
            End Get
            Set
                Me.max_VAT_Difference_AllowedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Max_VAT_Difference_AllowedSpecified() As Boolean
            Get
                Return Me.max_VAT_Difference_AllowedFieldSpecified
            End Get
            Set
                Me.max_VAT_Difference_AllowedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same member names as Inv_Rounding_Type_LCY but a distinct type, so the compiler rejects
        ''' assigning one property's value to the other without a conversion.
        ''' </summary>
        Public Property VAT_Rounding_Type() As VAT_Rounding_Type
            Get
                Return Me.vAT_Rounding_TypeField
            End Get
            Set
                Me.vAT_Rounding_TypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VAT_Rounding_TypeSpecified() As Boolean
            Get
                Return Me.vAT_Rounding_TypeFieldSpecified
            End Get
            Set
                Me.vAT_Rounding_TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element text is either Bill_to_Pay_to_No or Sell_to_Buy_from_No, taken from the
        ''' member name.
        ''' </summary>
        Public Property Bill_to_Sell_to_VAT_Calc() As Bill_to_Sell_to_VAT_Calc
            Get
                Return Me.bill_to_Sell_to_VAT_CalcField
            End Get
            Set
                Me.bill_to_Sell_to_VAT_CalcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Bill_to_Sell_to_VAT_CalcSpecified() As Boolean
            Get
                Return Me.bill_to_Sell_to_VAT_CalcFieldSpecified
            End Get
            Set
                Me.bill_to_Sell_to_VAT_CalcFieldSpecified = value
            End Set
        End Property
        
        Public Property Print_VAT_specification_in_LCY() As Boolean
            Get
                Return Me.print_VAT_specification_in_LCYField
            End Get
            Set
                Me.print_VAT_specification_in_LCYField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Print_VAT_specification_in_LCYSpecified() As Boolean
            Get
                Return Me.print_VAT_specification_in_LCYFieldSpecified
            End Get
            Set
                Me.print_VAT_specification_in_LCYFieldSpecified = value
            End Set
        End Property
        
        Public Property Use_Legacy_G_L_Entry_Locking() As Boolean
            Get
                Return Me.use_Legacy_G_L_Entry_LockingField
            End Get
            Set
                Me.use_Legacy_G_L_Entry_LockingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Use_Legacy_G_L_Entry_LockingSpecified() As Boolean
            Get
                Return Me.use_Legacy_G_L_Entry_LockingFieldSpecified
            End Get
            Set
                Me.use_Legacy_G_L_Entry_LockingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' String pass-through. Setting it to Nothing removes the element from the next serialized
        ''' request.
        ''' </summary>
        Public Property Bank_Account_Nos() As String
            Get
                Return Me.bank_Account_NosField
            End Get
            Set
                Me.bank_Account_NosField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The global and shortcut dimension properties all share one shape: String get/set, no
        ''' flag, and sent whenever they are not Nothing.
        ''' </summary>
        Public Property Global_Dimension_1_Code() As String
            Get
                Return Me.global_Dimension_1_CodeField
            End Get
            Set
                Me.global_Dimension_1_CodeField = value
            End Set
        End Property
        
        Public Property Global_Dimension_2_Code() As String
            Get
                Return Me.global_Dimension_2_CodeField
            End Get
            Set
                Me.global_Dimension_2_CodeField = value
            End Set
        End Property
        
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
        
        Public Property Shortcut_Dimension_3_Code() As String
            Get
                Return Me.shortcut_Dimension_3_CodeField
            End Get
            Set
                Me.shortcut_Dimension_3_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_4_Code() As String
            Get
                Return Me.shortcut_Dimension_4_CodeField
            End Get
            Set
                Me.shortcut_Dimension_4_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_5_Code() As String
            Get
                Return Me.shortcut_Dimension_5_CodeField
            End Get
            Set
                Me.shortcut_Dimension_5_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_6_Code() As String
            Get
                Return Me.shortcut_Dimension_6_CodeField
            End Get
            Set
                Me.shortcut_Dimension_6_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_7_Code() As String
            Get
                Return Me.shortcut_Dimension_7_CodeField
            End Get
            Set
                Me.shortcut_Dimension_7_CodeField = value
            End Set
        End Property
        
        Public Property Shortcut_Dimension_8_Code() As String
            Get
                Return Me.shortcut_Dimension_8_CodeField
            End Get
            Set
                Me.shortcut_Dimension_8_CodeField = value
            End Set
        End Property
        
        Public Property Additional_Reporting_Currency() As String
            Get
                Return Me.additional_Reporting_CurrencyField
            End Get
            Set
                Me.additional_Reporting_CurrencyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An unassigned value reads as No_Adjustment, the same as an explicitly chosen one. Check
        ''' VAT_Exchange_Rate_AdjustmentSpecified to tell the two apart after a read.
        ''' </summary>
        Public Property VAT_Exchange_Rate_Adjustment() As VAT_Exchange_Rate_Adjustment
            Get
                Return Me.vAT_Exchange_Rate_AdjustmentField
            End Get
            Set
                Me.vAT_Exchange_Rate_AdjustmentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property VAT_Exchange_Rate_AdjustmentSpecified() As Boolean
            Get
                Return Me.vAT_Exchange_Rate_AdjustmentFieldSpecified
            End Get
            Set
                Me.vAT_Exchange_Rate_AdjustmentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal without rounding or validation; its flag must be True for a changed value to be
        ''' sent.
        ''' </summary>
        Public Property Appln_Rounding_Precision() As Decimal
            Get
                Return Me.appln_Rounding_PrecisionField
            End Get
            Set
                Me.appln_Rounding_PrecisionField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Appln_Rounding_PrecisionSpecified() As Boolean
            Get
                Return Me.appln_Rounding_PrecisionFieldSpecified
            End Get
            Set
                Me.appln_Rounding_PrecisionFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Warning flag that is independent of Payment_Tolerance_Warning, with its own Specified
        ''' partner.
        ''' </summary>
        Public Property Pmt_Disc_Tolerance_Warning() As Boolean
            Get
                Return Me.pmt_Disc_Tolerance_WarningField
            End Get
            Set
                Me.pmt_Disc_Tolerance_WarningField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Pmt_Disc_Tolerance_WarningSpecified() As Boolean
            Get
                Return Me.pmt_Disc_Tolerance_WarningFieldSpecified
            End Get
            Set
                Me.pmt_Disc_Tolerance_WarningFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts only Pmt_Disc_Tolerance_Posting values, even though Payment_Tolerance_Posting
        ''' has identical member names.
        ''' </summary>
        Public Property Pmt_Disc_Tolerance_Posting() As Pmt_Disc_Tolerance_Posting
            Get
                Return Me.pmt_Disc_Tolerance_PostingField
            End Get
            Set
                Me.pmt_Disc_Tolerance_PostingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Pmt_Disc_Tolerance_PostingSpecified() As Boolean
            Get
                Return Me.pmt_Disc_Tolerance_PostingFieldSpecified
            End Get
            Set
                Me.pmt_Disc_Tolerance_PostingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text pass-through with no presence flag; a value of Nothing leaves the element out.
        ''' </summary>
        Public Property Payment_Discount_Grace_Period() As String
            Get
                Return Me.payment_Discount_Grace_PeriodField
            End Get
            Set
                Me.payment_Discount_Grace_PeriodField = value
            End Set
        End Property
        
        Public Property Payment_Tolerance_Warning() As Boolean
            Get
                Return Me.payment_Tolerance_WarningField
            End Get
            Set
                Me.payment_Tolerance_WarningField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Payment_Tolerance_WarningSpecified() As Boolean
            Get
                Return Me.payment_Tolerance_WarningFieldSpecified
            End Get
            Set
                Me.payment_Tolerance_WarningFieldSpecified = value
            End Set
        End Property
        
        Public Property Payment_Tolerance_Posting() As Payment_Tolerance_Posting
            Get
                Return Me.payment_Tolerance_PostingField
            End Get
            Set
                Me.payment_Tolerance_PostingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Payment_Tolerance_PostingSpecified() As Boolean
            Get
                Return Me.payment_Tolerance_PostingFieldSpecified
            End Get
            Set
                Me.payment_Tolerance_PostingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Percent as a raw Decimal: 2.5 is sent as 2.5, with no scaling applied here.
        ''' </summary>
        Public Property Payment_Tolerance_Percent() As Decimal
            Get
                Return Me.payment_Tolerance_PercentField
            End Get
            Set
                Me.payment_Tolerance_PercentField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Payment_Tolerance_PercentSpecified() As Boolean
            Get
                Return Me.payment_Tolerance_PercentFieldSpecified
            End Get
            Set
                Me.payment_Tolerance_PercentFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing in this class checks or combines this amount with Payment_Tolerance_Percent.
        ''' </summary>
        Public Property Max_Payment_Tolerance_Amount() As Decimal
            Get
                Return Me.max_Payment_Tolerance_AmountField
            End Get
            Set
                Me.max_Payment_Tolerance_AmountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Max_Payment_Tolerance_AmountSpecified() As Boolean
            Get
                Return Me.max_Payment_Tolerance_AmountFieldSpecified
            End Get
            Set
                Me.max_Payment_Tolerance_AmountFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' String pass-through; clearing it to Nothing drops the element from the next request.
        ''' </summary>
        Public Property Payroll_Trans_Import_Format() As String
            Get
                Return Me.payroll_Trans_Import_FormatField
            End Get
            Set
                Me.payroll_Trans_Import_FormatField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One filter condition for ReadMultiple: the field to filter on and a criteria string. Several
    ''' filters are sent as repeated filter elements in one request, and how they combine is decided
    ''' by the service, not here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Class GeneralLedgerSetup_Filter
        Inherits Object
        
        ''' <summary>
        ''' Defaults to Allow_Posting_From, the first GeneralLedgerSetup_Fields member, and has no
        ''' Specified flag. So a filter whose Field was never set is still sent as a filter on
        ''' Allow_Posting_From.
        ''' </summary>
        Private fieldField As GeneralLedgerSetup_Fields
        
        ''' <summary>
        ''' Criteria text is passed through untouched, with no escaping, parsing or validation in
        ''' this class.
        ''' </summary>
        Private criteriaField As String
        
        ''' <summary>
        ''' The enum is written as its member name, for example LCY_Code. So the
        ''' GeneralLedgerSetup_Fields names must match the field names the service accepts.
        ''' </summary>
        Public Property Field() As GeneralLedgerSetup_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A value of Nothing omits the criteria element; no default criteria is supplied here.
        ''' </summary>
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
    ''' Result holder for an asynchronous call. The base class keeps the error, the cancel flag and
    ''' the user state, and this class keeps the raw reply array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadByRecIdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values in the order the response returned them; only slot 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can create it. It stores the given array reference
        ''' as is.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result first calls RaiseExceptionIfNecessary, so a failed or cancelled call
        ''' throws here instead of returning a value.
        ''' </summary>
        Public ReadOnly Property Result() As GeneralLedgerSetup
            Get
                ' Throws a TargetInvocationException wrapping Error when Error is set, or an
                ' InvalidOperationException when Cancelled is True. Otherwise it returns and the
                ' cast below runs.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is cast to one record: a Nothing slot yields Nothing, and an object of
                ' another type throws InvalidCastException.
                Return CType(Me.results(0),GeneralLedgerSetup)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same error-then-cast pattern, but for a reply whose slot 0 holds an array of records.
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
        
        Public ReadOnly Property Result() As GeneralLedgerSetup()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the same array object held in slot 0. Changes a caller makes to
                ' its elements are seen by later reads of Result.
                Return CType(Me.results(0),GeneralLedgerSetup())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern with a Boolean result in slot 0.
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
                ' In Visual Basic, CType of Nothing to Boolean gives False. So an empty slot 0
                ' reads as False rather than throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern with a String result in slot 0.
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
                ' A Nothing slot returns Nothing; a non-String object throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Unlike the other holders, the typed value is exposed through a property named
    ''' GeneralLedgerSetup, the same name as the record type.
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
        
        Public ReadOnly Property GeneralLedgerSetup() As GeneralLedgerSetup
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),GeneralLedgerSetup)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array counterpart of UpdateCompletedEventArgs, exposing the value through
    ''' GeneralLedgerSetup_List.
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
        
        Public ReadOnly Property GeneralLedgerSetup_List() As GeneralLedgerSetup()
            Get
                Me.RaiseExceptionIfNecessary
                ' Same order as the other holders: stored errors are raised first, and then slot 0
                ' must be a GeneralLedgerSetup array or Nothing.
                Return CType(Me.results(0),GeneralLedgerSetup())
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="GeneralLedgerSetup_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Class GeneralLedgerSetup_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor sets up the SOAP client before the endpoint is assigned.
            MyBase.New
            ' The endpoint is read from the application settings once, at construction. Assigning
            ' Url on an instance afterwards redirects only that instance's later calls.
            Me.Url = My.MySettings.Default.EldaTro_GeneralLedgerSetup_GeneralLedgerSetup_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/generalledgersetup:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/generalledgersetup", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/generalledgersetup", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As GeneralLedgerSetup_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> GeneralLedgerSetup()
            ' Invoke finds this method's SOAP attributes by the name "ReadMultiple" and serializes
            ' the three arguments in this order inside the wrapped request. Because of the
            ' XmlElement attribute, the filter array becomes repeated filter elements. The call
            ' blocks until the reply arrives, and a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' Slot 0 holds the deserialized ReadMultiple_Result array. bookmarkKey and setSize
            ' were passed through unchanged, so paging behaviour depends only on how the service
            ' treats them.
            Return CType(results(0),GeneralLedgerSetup())
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Local_Address_Format
        
        '''<remarks/>
        Post_Code_City
        
        '''<remarks/>
        City_Post_Code
        
        '''<remarks/>
        City_County_Post_Code
        
        '''<remarks/>
        Blank_Line_Post_Code_City
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Local_Cont_Addr_Format
        
        '''<remarks/>
        First
        
        '''<remarks/>
        After_Company_Name
        
        '''<remarks/>
        Last
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Inv_Rounding_Type_LCY
        
        '''<remarks/>
        Nearest
        
        '''<remarks/>
        Up
        
        '''<remarks/>
        Down
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum VAT_Rounding_Type
        
        '''<remarks/>
        Nearest
        
        '''<remarks/>
        Up
        
        '''<remarks/>
        Down
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Bill_to_Sell_to_VAT_Calc
        
        '''<remarks/>
        Bill_to_Pay_to_No
        
        '''<remarks/>
        Sell_to_Buy_from_No
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum VAT_Exchange_Rate_Adjustment
        
        '''<remarks/>
        No_Adjustment
        
        '''<remarks/>
        Adjust_Amount
        
        '''<remarks/>
        Adjust_Additional_Currency_Amount
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Pmt_Disc_Tolerance_Posting
        
        '''<remarks/>
        Payment_Tolerance_Accounts
        
        '''<remarks/>
        Payment_Discount_Accounts
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum Payment_Tolerance_Posting
        
        '''<remarks/>
        Payment_Tolerance_Accounts
        
        '''<remarks/>
        Payment_Discount_Accounts
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/generalledgersetup")>  _
    Public Enum GeneralLedgerSetup_Fields
        
        '''<remarks/>
        Allow_Posting_From
        
        '''<remarks/>
        Allow_Posting_To
        
        '''<remarks/>
        Register_Time
        
        '''<remarks/>
        Local_Address_Format
        
        '''<remarks/>
        Local_Cont_Addr_Format
        
        '''<remarks/>
        Inv_Rounding_Precision_LCY
        
        '''<remarks/>
        Inv_Rounding_Type_LCY
        
        '''<remarks/>
        Allow_G_L_Acc_Deletion_Before
        
        '''<remarks/>
        Check_G_L_Account_Usage
        
        '''<remarks/>
        EMU_Currency
        
        '''<remarks/>
        LCY_Code
        
        '''<remarks/>
        Pmt_Disc_Excl_VAT
        
        '''<remarks/>
        Adjust_for_Payment_Disc
        
        '''<remarks/>
        Unrealized_VAT
        
        '''<remarks/>
        Prepayment_Unrealized_VAT
        
        '''<remarks/>
        Max_VAT_Difference_Allowed
        
        '''<remarks/>
        VAT_Rounding_Type
        
        '''<remarks/>
        Bill_to_Sell_to_VAT_Calc
        
        '''<remarks/>
        Print_VAT_specification_in_LCY
        
        '''<remarks/>
        Use_Legacy_G_L_Entry_Locking
        
        '''<remarks/>
        Bank_Account_Nos
        
        '''<remarks/>
        Global_Dimension_1_Code
        
        '''<remarks/>
        Global_Dimension_2_Code
        
        '''<remarks/>
        Shortcut_Dimension_1_Code
        
        '''<remarks/>
        Shortcut_Dimension_2_Code
        
        '''<remarks/>
        Shortcut_Dimension_3_Code
        
        '''<remarks/>
        Shortcut_Dimension_4_Code
        
        '''<remarks/>
        Shortcut_Dimension_5_Code
        
        '''<remarks/>
        Shortcut_Dimension_6_Code
        
        '''<remarks/>
        Shortcut_Dimension_7_Code
        
        '''<remarks/>
        Shortcut_Dimension_8_Code
        
        '''<remarks/>
        Additional_Reporting_Currency
        
        '''<remarks/>
        VAT_Exchange_Rate_Adjustment
        
        '''<remarks/>
        Appln_Rounding_Precision
        
        '''<remarks/>
        Pmt_Disc_Tolerance_Warning
        
        '''<remarks/>
        Pmt_Disc_Tolerance_Posting
        
        '''<remarks/>
        Payment_Discount_Grace_Period
        
        '''<remarks/>
        Payment_Tolerance_Warning
        
        '''<remarks/>
        Payment_Tolerance_Posting
        
        '''<remarks/>
        Payment_Tolerance_Percent
        
        '''<remarks/>
        Max_Payment_Tolerance_Amount
        
        '''<remarks/>
        Payroll_Trans_Import_Format
    End Enum
    
End Namespace
