' Defines a SOAP client for a chart-of-accounts web service, plus the record, filter, enum and
' completion-argument types that its XML messages map to. Chart_of_Accounts_Service sends each
' call through the base SoapHttpClientProtocol.Invoke. Invoke serializes the arguments with
' XmlSerializer into the service's XML namespace and turns the response back into
' Chart_of_Accounts objects, arrays or Booleans. Each value-typed record member travels with a
' paired Specified flag. That flag decides whether the element is written, and it records whether
' the element was received. The CompletedEventArgs classes wrap a results array for event-based
' completion and re-raise any stored error before handing out the first result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace COAService
    
    ''' <summary>
    ''' Holds one account as exchanged with the service. XmlType puts it in the service's namespace
    ''' so that element names match the schema the endpoint expects. Each String member is left out
    ''' of the XML when it is Nothing. Each Decimal, Boolean and enum member cannot be Nothing, so
    ''' it relies on its Specified partner instead. Without that flag, the type's default (0, False
    ''' or the first enum member) could not be told apart from a real value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Class Chart_of_Accounts
        
        ''' <summary>
        ''' Backs Key, the only member with no entry in Chart_of_Accounts_Fields, so no ReadMultiple
        ''' filter can name it. Delete takes a key string rather than an account number.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Backs No, the value that Read takes to fetch a single account.
        ''' </summary>
        Private noField As String
        
        Private nameField As String
        
        Private income_BalanceField As Income_Balance
        
        ''' <summary>
        ''' Starts False, so a new record leaves Income_Balance out of requests until this is set
        ''' True. When the element arrives in a response, the serializer sets the flag True.
        ''' </summary>
        Private income_BalanceFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to Posting, the first member of Account_Type, whether or not the service ever
        ''' supplied a value.
        ''' </summary>
        Private account_TypeField As Account_Type
        
        Private account_TypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Defaults to False, so from this field alone "sent as False" and "not sent" look the
        ''' same. Only direct_PostingFieldSpecified tells them apart.
        ''' </summary>
        Private direct_PostingField As Boolean
        
        Private direct_PostingFieldSpecified As Boolean
        
        Private totalingField As String
        
        ''' <summary>
        ''' Defaults to the first member, [_blank_]. That is the value sent if the Specified flag is
        ''' raised without assigning anything here.
        ''' </summary>
        Private gen_Posting_TypeField As Gen_Posting_Type
        
        Private gen_Posting_TypeFieldSpecified As Boolean
        
        Private gen_Bus_Posting_GroupField As String
        
        Private gen_Prod_Posting_GroupField As String
        
        Private vAT_Bus_Posting_GroupField As String
        
        Private vAT_Prod_Posting_GroupField As String
        
        ''' <summary>
        ''' Decimal defaults to 0. For example, a record read back with Net_ChangeSpecified False
        ''' and Net_Change 0 means the element was absent, not that the change was zero.
        ''' </summary>
        Private net_ChangeField As Decimal
        
        Private net_ChangeFieldSpecified As Boolean
        
        Private balance_at_DateField As Decimal
        
        Private balance_at_DateFieldSpecified As Boolean
        
        Private balanceField As Decimal
        
        Private balanceFieldSpecified As Boolean
        
        Private additional_Currency_Net_ChangeField As Decimal
        
        Private additional_Currency_Net_ChangeFieldSpecified As Boolean
        
        Private add_Currency_Balance_at_DateField As Decimal
        
        Private add_Currency_Balance_at_DateFieldSpecified As Boolean
        
        Private additional_Currency_BalanceField As Decimal
        
        Private additional_Currency_BalanceFieldSpecified As Boolean
        
        Private consol_Debit_AccField As String
        
        Private consol_Credit_AccField As String
        
        ''' <summary>
        ''' Defaults to Average_Rate_Manual, the first member of Consol_Translation_Method.
        ''' </summary>
        Private consol_Translation_MethodField As Consol_Translation_Method
        
        Private consol_Translation_MethodFieldSpecified As Boolean
        
        Private default_IC_Partner_G_L_Acc_NoField As String
        
        ''' <summary>
        ''' Plain get/set with no checks. Any string is accepted, and Nothing makes the serializer
        ''' omit the Key element from the request.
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
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Income_Balance() As Income_Balance
            Get
                Return Me.income_BalanceField
            End Get
            Set
                Me.income_BalanceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own. XmlSerializer
        ''' still finds it through the name pattern member-plus-Specified. Renaming it would make
        ''' Income_Balance serialize on every request.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Income_BalanceSpecified() As Boolean
            Get
                Return Me.income_BalanceFieldSpecified
            End Get
            Set
                Me.income_BalanceFieldSpecified = value
            End Set
        End Property
        
        Public Property Account_Type() As Account_Type
            Get
                Return Me.account_TypeField
            End Get
            Set
                Me.account_TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' For example, setting Account_Type to Heading while this stays False sends no
        ''' Account_Type element, so the service receives no account type at all.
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
        
        ''' <summary>
        ''' To send False explicitly, Direct_PostingSpecified must also be True. Otherwise nothing
        ''' is sent, and False here is only the local default.
        ''' </summary>
        Public Property Direct_Posting() As Boolean
            Get
                Return Me.direct_PostingField
            End Get
            Set
                Me.direct_PostingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Direct_PostingSpecified() As Boolean
            Get
                Return Me.direct_PostingFieldSpecified
            End Get
            Set
                Me.direct_PostingFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carries whatever text the service returns, and it is not parsed or validated here.
        ''' Nothing leaves it out of requests.
        ''' </summary>
        Public Property Totaling() As String
            Get
                Return Me.totalingField
            End Get
            Set
                Me.totalingField = value
            End Set
        End Property
        
        Public Property Gen_Posting_Type() As Gen_Posting_Type
            Get
                Return Me.gen_Posting_TypeField
            End Get
            Set
                Me.gen_Posting_TypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True together with Gen_Posting_Type when sending. Otherwise the posting type
        ''' is omitted even if a member other than [_blank_] was assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Gen_Posting_TypeSpecified() As Boolean
            Get
                Return Me.gen_Posting_TypeFieldSpecified
            End Get
            Set
                Me.gen_Posting_TypeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This and the three posting-group members that follow are plain strings with no Specified
        ''' flag, so Nothing is the only way to keep each one out of a request.
        ''' </summary>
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
        ''' To send a change of 0, set both Net_Change = 0D and Net_ChangeSpecified = True. With the
        ''' flag False, the same 0 is dropped from the request.
        ''' </summary>
        Public Property Net_Change() As Decimal
            Get
                Return Me.net_ChangeField
            End Get
            Set
                Me.net_ChangeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set True by the serializer when Net_Change is present in a response. A caller can check
        ''' it before trusting Net_Change.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Net_ChangeSpecified() As Boolean
            Get
                Return Me.net_ChangeFieldSpecified
            End Get
            Set
                Me.net_ChangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Follows the same pairing rule as Net_Change. The value only travels when
        ''' Balance_at_DateSpecified is True.
        ''' </summary>
        Public Property Balance_at_Date() As Decimal
            Get
                Return Me.balance_at_DateField
            End Get
            Set
                Me.balance_at_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Balance_at_DateSpecified() As Boolean
            Get
                Return Me.balance_at_DateFieldSpecified
            End Get
            Set
                Me.balance_at_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' For example, a caller that sets Balance = 100D but leaves BalanceSpecified False sends a
        ''' record with no Balance element, so the 100 never reaches the service.
        ''' </summary>
        Public Property Balance() As Decimal
            Get
                Return Me.balanceField
            End Get
            Set
                Me.balanceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BalanceSpecified() As Boolean
            Get
                Return Me.balanceFieldSpecified
            End Get
            Set
                Me.balanceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This and the next two additional-currency amounts each have their own Specified flag.
        ''' Raising one flag does not send the other amounts.
        ''' </summary>
        Public Property Additional_Currency_Net_Change() As Decimal
            Get
                Return Me.additional_Currency_Net_ChangeField
            End Get
            Set
                Me.additional_Currency_Net_ChangeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Additional_Currency_Net_ChangeSpecified() As Boolean
            Get
                Return Me.additional_Currency_Net_ChangeFieldSpecified
            End Get
            Set
                Me.additional_Currency_Net_ChangeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to 0 like every Decimal here. Add_Currency_Balance_at_DateSpecified is what
        ''' marks it as real data.
        ''' </summary>
        Public Property Add_Currency_Balance_at_Date() As Decimal
            Get
                Return Me.add_Currency_Balance_at_DateField
            End Get
            Set
                Me.add_Currency_Balance_at_DateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Add_Currency_Balance_at_DateSpecified() As Boolean
            Get
                Return Me.add_Currency_Balance_at_DateFieldSpecified
            End Get
            Set
                Me.add_Currency_Balance_at_DateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Sent only with Additional_Currency_BalanceSpecified True. After a Read, that flag shows
        ''' whether the response carried the amount.
        ''' </summary>
        Public Property Additional_Currency_Balance() As Decimal
            Get
                Return Me.additional_Currency_BalanceField
            End Get
            Set
                Me.additional_Currency_BalanceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Additional_Currency_BalanceSpecified() As Boolean
            Get
                Return Me.additional_Currency_BalanceFieldSpecified
            End Get
            Set
                Me.additional_Currency_BalanceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This and Consol_Credit_Acc are plain strings, omitted from requests when Nothing, and
        ''' neither has a Specified flag.
        ''' </summary>
        Public Property Consol_Debit_Acc() As String
            Get
                Return Me.consol_Debit_AccField
            End Get
            Set
                Me.consol_Debit_AccField = value
            End Set
        End Property
        
        Public Property Consol_Credit_Acc() As String
            Get
                Return Me.consol_Credit_AccField
            End Get
            Set
                Me.consol_Credit_AccField = value
            End Set
        End Property
        
        Public Property Consol_Translation_Method() As Consol_Translation_Method
            Get
                Return Me.consol_Translation_MethodField
            End Get
            Set
                Me.consol_Translation_MethodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without this flag raised, Consol_Translation_Method is never sent, whatever member it
        ''' holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property Consol_Translation_MethodSpecified() As Boolean
            Get
                Return Me.consol_Translation_MethodFieldSpecified
            End Get
            Set
                Me.consol_Translation_MethodFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last member of the record. Its name matches the last member of Chart_of_Accounts_Fields,
        ''' just as each property except Key has a same-named entry there.
        ''' </summary>
        Public Property Default_IC_Partner_G_L_Acc_No() As String
            Get
                Return Me.default_IC_Partner_G_L_Acc_NoField
            End Get
            Set
                Me.default_IC_Partner_G_L_Acc_NoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One condition for ReadMultiple: Field picks the record member to test, and Criteria holds
    ''' the text the service applies to it. An array of these goes in the filter argument, and the
    ''' XmlElement attribute on that parameter makes each one its own filter element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Class Chart_of_Accounts_Filter
        
        ''' <summary>
        ''' An enum with no Specified flag, so it is written on every request. A new filter defaults
        ''' to No, the first member of Chart_of_Accounts_Fields.
        ''' </summary>
        Private fieldField As Chart_of_Accounts_Fields
        
        ''' <summary>
        ''' When Nothing, the Criteria element is left out of the filter.
        ''' </summary>
        Private criteriaField As String
        
        Public Property Field() As Chart_of_Accounts_Fields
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
    ''' Completion data for an event-based Read. It holds the raw results array and exposes its
    ''' first element as a Chart_of_Accounts record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Object array in the shape Invoke returns it, with element 0 being the operation's
        ''' result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments. The base class keeps
        ''' the error, the cancelled flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Chart_of_Accounts
            Get
                ' Throws before the cast when the operation failed (a TargetInvocationException
                ' wrapping Error) or was cancelled (an InvalidOperationException), so Result never
                ' yields a value from a failed call.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is another reference type, the cast fails here with an
                ' InvalidCastException. If it is Nothing, Result returns Nothing.
                Return CType(Me.results(0),Chart_of_Accounts)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as ReadCompletedEventArgs, except that the first result is a whole array of
    ''' records.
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
        
        Public ReadOnly Property Result() As Chart_of_Accounts()
            Get
                ' Error and cancellation are checked on every read of Result, not just the first,
                ' so each access can throw.
                Me.RaiseExceptionIfNecessary
                ' Casting Nothing to an array type gives Nothing rather than throwing, so callers
                ' can see Nothing as well as an empty array.
                Return CType(Me.results(0),Chart_of_Accounts())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a Boolean result for an IsUpdated operation, using the same store-then-check pattern
    ''' as the other argument classes.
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
                ' CType of Nothing to Boolean yields False in VB, so a missing first result reads
                ' as False instead of throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Exposes the created record under a property named Chart_of_Accounts rather than Result,
    ''' matching the ByRef parameter name of Create.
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
        
        Public ReadOnly Property Chart_of_Accounts() As Chart_of_Accounts
            Get
                Me.RaiseExceptionIfNecessary
                ' Same guard as the other Result properties: a failed or cancelled call throws
                ' here instead of returning a record.
                Return CType(Me.results(0),Chart_of_Accounts)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array counterpart of CreateCompletedEventArgs, exposing element 0 as an array of records.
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
        
        Public ReadOnly Property Chart_of_Accounts() As Chart_of_Accounts()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Chart_of_Accounts())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Exposes the updated record from element 0 once RaiseExceptionIfNecessary has passed.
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
        
        Public ReadOnly Property Chart_of_Accounts() As Chart_of_Accounts
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Chart_of_Accounts)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Array counterpart of UpdateCompletedEventArgs.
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
        
        Public ReadOnly Property Chart_of_Accounts() As Chart_of_Accounts()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Chart_of_Accounts())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean result for Delete. As with IsUpdated, a Nothing element 0 reads as False.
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
     System.Web.Services.WebServiceBindingAttribute(Name:="Chart_of_Accounts_Binding", [Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Class Chart_of_Accounts_Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            ' Must be the first statement. It sets up the protocol's default request settings
            ' before Url is replaced.
            MyBase.New
            ' The endpoint is read from application settings each time a client is constructed.
            ' Changing the setting affects only clients created afterwards, and Url can still be
            ' reassigned on an instance.
            Me.Url = My.MySettings.Default.GeneralLedger_COAService_ChartOfAccounts_Service
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/chart_of_accounts:Read", RequestNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", ResponseElementName:="Read_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Read(ByVal No As String) As <System.Xml.Serialization.XmlElementAttribute("Chart_of_Accounts")> Chart_of_Accounts
            ' Invoke wraps No in a Read request and posts it with the SoapAction named in the
            ' attribute. It returns the deserialized response parts with the Chart_of_Accounts
            ' element at index 0. A SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("Read", New Object() {No})
            Return CType(results(0),Chart_of_Accounts)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/chart_of_accounts:ReadMultiple", RequestNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", ResponseElementName:="ReadMultiple_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReadMultiple(<System.Xml.Serialization.XmlElementAttribute("filter")> ByVal filter() As Chart_of_Accounts_Filter, ByVal bookmarkKey As String, ByVal setSize As Integer) As <System.Xml.Serialization.XmlArrayAttribute("ReadMultiple_Result"), System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)> Chart_of_Accounts()
            ' filter, bookmarkKey and setSize go in this order, which must match the method's
            ' declared parameters. A Nothing filter or bookmarkKey leaves that element out, while
            ' setSize, an Integer, is always sent.
            Dim results() As Object = Me.Invoke("ReadMultiple", New Object() {filter, bookmarkKey, setSize})
            ' The response is read as non-nullable items under ReadMultiple_Result, giving one
            ' record per returned element.
            Return CType(results(0),Chart_of_Accounts())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/chart_of_accounts:Create", RequestNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", ResponseElementName:="Create_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Create(ByRef Chart_of_Accounts As Chart_of_Accounts)
            ' Serializes the record with only the members that are non-Nothing or whose Specified
            ' flag is True.
            Dim results() As Object = Me.Invoke("Create", New Object() {Chart_of_Accounts})
            ' Replaces the caller's variable with the record deserialized from the response. The
            ' object passed in is not modified, so any other reference to it keeps the pre-call
            ' values.
            Chart_of_Accounts = CType(results(0),Chart_of_Accounts)
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/chart_of_accounts:Update", RequestNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", ResponseElementName:="Update_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Update(ByRef Chart_of_Accounts As Chart_of_Accounts)
            ' Same exchange as Create: the updated record from the response replaces the caller's
            ' variable, and the original instance is left untouched.
            Dim results() As Object = Me.Invoke("Update", New Object() {Chart_of_Accounts})
            Chart_of_Accounts = CType(results(0),Chart_of_Accounts)
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:microsoft-dynamics-schemas/page/chart_of_accounts:Delete", RequestNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", ResponseElementName:="Delete_Result", ResponseNamespace:="urn:microsoft-dynamics-schemas/page/chart_of_accounts", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Delete(ByVal Key As String) As <System.Xml.Serialization.XmlElementAttribute("Delete_Result")> Boolean
            ' Sends only the key string; the record itself is not needed to delete.
            Dim results() As Object = Me.Invoke("Delete", New Object() {Key})
            ' Returns the service's Delete_Result as a Boolean. A failure reported as a SOAP fault
            ' throws instead of returning False.
            Return CType(results(0),Boolean)
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Enum Income_Balance
        
        '''<remarks/>
        Income_Statement
        
        '''<remarks/>
        Balance_Sheet
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Enum Account_Type
        
        '''<remarks/>
        Posting
        
        '''<remarks/>
        Heading
        
        '''<remarks/>
        Total
        
        '''<remarks/>
        Begin_Total
        
        '''<remarks/>
        End_Total
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Enum Consol_Translation_Method
        
        '''<remarks/>
        Average_Rate_Manual
        
        '''<remarks/>
        Closing_Rate
        
        '''<remarks/>
        Historical_Rate
        
        '''<remarks/>
        Composite_Rate
        
        '''<remarks/>
        Equity_Rate
    End Enum
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/chart_of_accounts")>  _
    Public Enum Chart_of_Accounts_Fields
        
        '''<remarks/>
        No
        
        '''<remarks/>
        Name
        
        '''<remarks/>
        Income_Balance
        
        '''<remarks/>
        Account_Type
        
        '''<remarks/>
        Direct_Posting
        
        '''<remarks/>
        Totaling
        
        '''<remarks/>
        Gen_Posting_Type
        
        '''<remarks/>
        Gen_Bus_Posting_Group
        
        '''<remarks/>
        Gen_Prod_Posting_Group
        
        '''<remarks/>
        VAT_Bus_Posting_Group
        
        '''<remarks/>
        VAT_Prod_Posting_Group
        
        '''<remarks/>
        Net_Change
        
        '''<remarks/>
        Balance_at_Date
        
        '''<remarks/>
        Balance
        
        '''<remarks/>
        Additional_Currency_Net_Change
        
        '''<remarks/>
        Add_Currency_Balance_at_Date
        
        '''<remarks/>
        Additional_Currency_Balance
        
        '''<remarks/>
        Consol_Debit_Acc
        
        '''<remarks/>
        Consol_Credit_Acc
        
        '''<remarks/>
        Consol_Translation_Method
        
        '''<remarks/>
        Default_IC_Partner_G_L_Acc_No
    End Enum
    
End Namespace
