' Defines the XML message shapes for a SOAP query service and the event-argument wrappers that
' return the results of its asynchronous calls. Each data class only holds data: private fields
' behind public read/write properties, which XmlSerializer maps to elements in the service's XML
' namespace. The types nest. InputForTemplateResult holds TemplateResultOptions and a
' SearchCriteriaProperties array, TemplateMetaData holds SearchCriteria, TemplateProperties and
' FormatInfo, and TemplateList holds TemplateHeader entries. The classes ending in
' CompletedEventArgs receive a results array when built. Reading Result rethrows any stored error
' or cancellation before casting the first element to the reply type.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AgressoWebService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class WSCredentials
        
        ''' <summary>
        ''' Holds a login: username, client and password, plus an optional array of key/value pairs.
        ''' No field has an initializer, so every string and the array start as Nothing.
        ''' XmlSerializer leaves a Nothing reference out of the XML, so unset members produce no
        ''' element at all rather than an empty one.
        ''' </summary>
        Private usernameField As String
        
        Private clientField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' A Nothing array is omitted entirely, while an empty array still writes an empty
        ''' GenericCredentialsList element. The two cases therefore look different on the wire, and
        ''' the receiving side may treat them differently.
        ''' </summary>
        Private genericCredentialsListField() As GenericCredentials
        
        '''<remarks/>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                ' The setter stores the value as given, with no trimming or validation. An empty
                ' string is written as an empty element, while Nothing is left out.
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Client() As String
            Get
                Return Me.clientField
            End Get
            Set
                ' Client follows the same rule as Username: whatever string is assigned is sent
                ' unchanged, and case or whitespace is not normalised here.
                Me.clientField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Password is stored and serialized the same way as the other strings. This class
                ' applies no transformation to it, so the element text is exactly what was
                ' assigned.
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GenericCredentialsList() As GenericCredentials()
            Get
                Return Me.genericCredentialsListField
            End Get
            Set
                ' The setter keeps the caller's array reference rather than a copy. Replacing an
                ' element of that array after assignment changes what is serialized on the next
                ' send.
                Me.genericCredentialsListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class GenericCredentials
        
        ''' <summary>
        ''' Holds one extra credential entry: a string key paired with a value of any type. Key is a
        ''' plain string, and nothing here rejects duplicate keys across the array.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' Because the field is typed Object, XmlSerializer adds an xsi:type attribute naming the
        ''' runtime type of the value it writes. A value whose type the serializer was not told
        ''' about makes serialization throw rather than being dropped.
        ''' </summary>
        Private objField As Object
        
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
        Public Property Obj() As Object
            Get
                Return Me.objField
            End Get
            Set
                ' Assigning Nothing removes the Obj element from the output, just as a Nothing Key
                ' removes the Key element. An entry can therefore travel with either half missing.
                Me.objField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateResultAsXML
        
        ''' <summary>
        ''' Holds the reply of a query that returns its rows as one string. ReturnCode is a value
        ''' type, so it is always serialized and reads 0 when the reply did not set it. This
        ''' property alone cannot tell "zero returned" apart from "never set".
        ''' </summary>
        Private returnCodeField As Integer
        
        ''' <summary>
        ''' Status is free text next to ReturnCode. Nothing here keeps the two consistent, so a
        ''' caller checking for failure should look at both.
        ''' </summary>
        Private statusField As String
        
        ''' <summary>
        ''' The result is held as a single String. Any markup inside it is escaped as element text
        ''' when serialized and comes back as plain text, so a caller must parse it separately after
        ''' reading this property.
        ''' </summary>
        Private templateResultField As String
        
        '''<remarks/>
        Public Property ReturnCode() As Integer
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateResult() As String
            Get
                Return Me.templateResultField
            End Get
            Set
                Me.templateResultField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateResultAsDataSet
        
        ''' <summary>
        ''' Mirrors TemplateResultAsXML field for field and differs only in the type of the result.
        ''' Code written against one can switch to the other by changing only how TemplateResult is
        ''' read.
        ''' </summary>
        Private returnCodeField As Integer
        
        Private statusField As String
        
        ''' <summary>
        ''' DataSet implements IXmlSerializable, so the serializer hands it the XML reader and
        ''' writer directly. It travels as its own inline schema plus rows, not as property
        ''' elements, and a Nothing DataSet is left out.
        ''' </summary>
        Private templateResultField As System.Data.DataSet
        
        '''<remarks/>
        Public Property ReturnCode() As Integer
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateResult() As System.Data.DataSet
            Get
                Return Me.templateResultField
            End Get
            Set
                ' Only the DataSet reference is stored. Later edits to its tables or rows show up
                ' in whatever next reads or serializes this object.
                Me.templateResultField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class InputForTemplateResult
        
        ''' <summary>
        ''' Bundles a request for a template's result: which template, how to shape the output,
        ''' which column restrictions apply and a pipeline name. TemplateId is a Long defaulting to
        ''' 0 and is always written. A missed assignment therefore still produces a well-formed
        ''' message carrying id 0.
        ''' </summary>
        Private templateIdField As Long
        
        ''' <summary>
        ''' Holds a reference to a separate options object. When it is Nothing the options element
        ''' is absent, which differs from sending an instance whose flags are all False.
        ''' </summary>
        Private templateResultOptionsField As TemplateResultOptions
        
        ''' <summary>
        ''' Uses the same SearchCriteriaProperties type as
        ''' SearchCriteria.SearchCriteriaPropertiesList. An array read from a SearchCriteria reply
        ''' can be assigned here directly, though the same element objects are then shared by both
        ''' holders.
        ''' </summary>
        Private searchCriteriaPropertiesListField() As SearchCriteriaProperties
        
        ''' <summary>
        ''' The pipeline name is an optional string. Leaving it Nothing omits the element, while an
        ''' empty string sends an empty one.
        ''' </summary>
        Private pipelineAssociatedNameField As String
        
        '''<remarks/>
        Public Property TemplateId() As Long
            Get
                Return Me.templateIdField
            End Get
            Set
                Me.templateIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateResultOptions() As TemplateResultOptions
            Get
                Return Me.templateResultOptionsField
            End Get
            Set
                ' The setter stores the reference, so one TemplateResultOptions instance assigned
                ' to several inputs is shared. A change through one input is seen by all of them.
                Me.templateResultOptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SearchCriteriaPropertiesList() As SearchCriteriaProperties()
            Get
                Return Me.searchCriteriaPropertiesListField
            End Get
            Set
                Me.searchCriteriaPropertiesListField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PipelineAssociatedName() As String
            Get
                Return Me.pipelineAssociatedNameField
            End Get
            Set
                Me.pipelineAssociatedNameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateResultOptions
        
        ''' <summary>
        ''' Holds nine output settings: six Booleans, a filter string and a record range. For
        ''' example, a new instance left untouched serializes with all six flags False, FirstRecord
        ''' 0 and LastRecord 0, while Filter is left out because it is Nothing.
        ''' </summary>
        Private showDescriptionsField As Boolean
        
        Private aggregatedField As Boolean
        
        ''' <summary>
        ''' OverrideAggregation and Aggregated are stored independently. Nothing here stops both
        ''' being True or forces one to follow the other.
        ''' </summary>
        Private overrideAggregationField As Boolean
        
        Private calculateFormulasField As Boolean
        
        Private formatAlternativeBreakColumnsField As Boolean
        
        Private removeHiddenColumnsField As Boolean
        
        ''' <summary>
        ''' The filter is passed through as opaque text. No parsing or escaping happens in this
        ''' class beyond the normal XML escaping of element content.
        ''' </summary>
        Private filterField As String
        
        ''' <summary>
        ''' FirstRecord and LastRecord are separate Longs with no check between them. Setting
        ''' FirstRecord to 100 and LastRecord to 50 is accepted and sent as is.
        ''' </summary>
        Private firstRecordField As Long
        
        ''' <summary>
        ''' Being a value type, LastRecord is always present in the XML. An unset range is sent as 0
        ''' to 0, not omitted.
        ''' </summary>
        Private lastRecordField As Long
        
        '''<remarks/>
        Public Property ShowDescriptions() As Boolean
            Get
                Return Me.showDescriptionsField
            End Get
            Set
                Me.showDescriptionsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Aggregated() As Boolean
            Get
                Return Me.aggregatedField
            End Get
            Set
                Me.aggregatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OverrideAggregation() As Boolean
            Get
                Return Me.overrideAggregationField
            End Get
            Set
                Me.overrideAggregationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CalculateFormulas() As Boolean
            Get
                Return Me.calculateFormulasField
            End Get
            Set
                Me.calculateFormulasField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormatAlternativeBreakColumns() As Boolean
            Get
                Return Me.formatAlternativeBreakColumnsField
            End Get
            Set
                Me.formatAlternativeBreakColumnsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RemoveHiddenColumns() As Boolean
            Get
                Return Me.removeHiddenColumnsField
            End Get
            Set
                Me.removeHiddenColumnsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Filter() As String
            Get
                Return Me.filterField
            End Get
            Set
                Me.filterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FirstRecord() As Long
            Get
                Return Me.firstRecordField
            End Get
            Set
                Me.firstRecordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastRecord() As Long
            Get
                Return Me.lastRecordField
            End Get
            Set
                Me.lastRecordField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class SearchCriteriaProperties
        
        ''' <summary>
        ''' Describes one restriction on one column: name, description, restriction type and from/to
        ''' bounds as strings, three integer codes and three flags. The same type appears in request
        ''' input and in SearchCriteria replies.
        ''' </summary>
        Private columnNameField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' RestrictionType is a free string. This class defines no allowed values and does no
        ''' checking, so any text assigned is serialized unchanged.
        ''' </summary>
        Private restrictionTypeField As String
        
        ''' <summary>
        ''' FromValue and ToValue are strings whatever the column's data type, so numbers and dates
        ''' must already be formatted by the caller. Nothing checks that both are set or that from
        ''' sorts before to.
        ''' </summary>
        Private fromValueField As String
        
        Private toValueField As String
        
        ''' <summary>
        ''' DataType, DataLength and DataCase are plain Integers with no range enforcement. Each
        ''' defaults to 0 and is always written.
        ''' </summary>
        Private dataTypeField As Integer
        
        Private dataLengthField As Integer
        
        Private dataCaseField As Integer
        
        ''' <summary>
        ''' The three flags default to False and are always serialized. A restriction built in code
        ''' without setting them therefore reports itself as not a parameter, not visible and not a
        ''' prompt.
        ''' </summary>
        Private isParameterField As Boolean
        
        Private isVisibleField As Boolean
        
        Private isPromptField As Boolean
        
        '''<remarks/>
        Public Property ColumnName() As String
            Get
                Return Me.columnNameField
            End Get
            Set
                ' The setter accepts any string, including Nothing. In that case the ColumnName
                ' element is omitted and the entry names no column.
                Me.columnNameField = value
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
        
        '''<remarks/>
        Public Property RestrictionType() As String
            Get
                Return Me.restrictionTypeField
            End Get
            Set
                Me.restrictionTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromValue() As String
            Get
                Return Me.fromValueField
            End Get
            Set
                Me.fromValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ToValue() As String
            Get
                Return Me.toValueField
            End Get
            Set
                Me.toValueField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataType() As Integer
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataLength() As Integer
            Get
                Return Me.dataLengthField
            End Get
            Set
                Me.dataLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataCase() As Integer
            Get
                Return Me.dataCaseField
            End Get
            Set
                Me.dataCaseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsParameter() As Boolean
            Get
                Return Me.isParameterField
            End Get
            Set
                Me.isParameterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsVisible() As Boolean
            Get
                Return Me.isVisibleField
            End Get
            Set
                Me.isVisibleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsPrompt() As Boolean
            Get
                Return Me.isPromptField
            End Get
            Set
                Me.isPromptField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateProperties
        
        ''' <summary>
        ''' Holds a template's settings: ten strings, six Booleans, two Integers and two Longs.
        ''' Every string may be Nothing and then vanishes from the XML, while all value-type members
        ''' are always written with 0 or False defaults.
        ''' </summary>
        Private aggregateIdField As String
        
        ''' <summary>
        ''' ExtraTables and ExtraWhere are stored as raw strings. This class does not inspect or
        ''' combine them with the Table1 to Table3 values.
        ''' </summary>
        Private extraTablesField As String
        
        Private extraWhereField As String
        
        Private frameField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' Table1, Table2 and Table3 are separate strings with separate UseTable flags further
        ''' down. Nothing links a flag to its table name, so a True flag with a Nothing table is
        ''' representable.
        ''' </summary>
        Private table1Field As String
        
        Private table2Field As String
        
        Private table3Field As String
        
        ''' <summary>
        ''' Version and VersionMinor are strings, so ordering them as text gives lexical results.
        ''' For example, an ordinal string comparison puts "10" before "9", so parse them before
        ''' comparing numerically.
        ''' </summary>
        Private versionField As String
        
        Private versionMinorField As String
        
        ''' <summary>
        ''' Aggregated here belongs to the template. TemplateResultOptions has its own Aggregated
        ''' flag, and the two are not connected in code.
        ''' </summary>
        Private aggregatedField As Boolean
        
        Private autoFindField As Boolean
        
        Private isBrowseTableField As Boolean
        
        Private useTable1Field As Boolean
        
        Private useTable2Field As Boolean
        
        Private useTable3Field As Boolean
        
        ''' <summary>
        ''' dWPeriodField and StartLevel are plain Integers defaulting to 0. No range is enforced on
        ''' either here.
        ''' </summary>
        Private dWPeriodField As Integer
        
        Private startLevelField As Integer
        
        ''' <summary>
        ''' MaxRows is a Long defaulting to 0 and always serialized. This class attaches no special
        ''' meaning to 0.
        ''' </summary>
        Private maxRowsField As Long
        
        ''' <summary>
        ''' TemplateId is a Long here, as in InputForTemplateResult and TemplateHeader. An id read
        ''' from a header or from these properties can be passed into a result request without
        ''' conversion.
        ''' </summary>
        Private templateIdField As Long
        
        '''<remarks/>
        Public Property AggregateId() As String
            Get
                Return Me.aggregateIdField
            End Get
            Set
                Me.aggregateIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtraTables() As String
            Get
                Return Me.extraTablesField
            End Get
            Set
                Me.extraTablesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtraWhere() As String
            Get
                Return Me.extraWhereField
            End Get
            Set
                Me.extraWhereField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Frame() As String
            Get
                Return Me.frameField
            End Get
            Set
                Me.frameField = value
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
        Public Property Table1() As String
            Get
                Return Me.table1Field
            End Get
            Set
                Me.table1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Table2() As String
            Get
                Return Me.table2Field
            End Get
            Set
                Me.table2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Table3() As String
            Get
                Return Me.table3Field
            End Get
            Set
                Me.table3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VersionMinor() As String
            Get
                Return Me.versionMinorField
            End Get
            Set
                Me.versionMinorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Aggregated() As Boolean
            Get
                Return Me.aggregatedField
            End Get
            Set
                Me.aggregatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AutoFind() As Boolean
            Get
                Return Me.autoFindField
            End Get
            Set
                Me.autoFindField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsBrowseTable() As Boolean
            Get
                Return Me.isBrowseTableField
            End Get
            Set
                Me.isBrowseTableField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseTable1() As Boolean
            Get
                Return Me.useTable1Field
            End Get
            Set
                Me.useTable1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseTable2() As Boolean
            Get
                Return Me.useTable2Field
            End Get
            Set
                Me.useTable2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UseTable3() As Boolean
            Get
                Return Me.useTable3Field
            End Get
            Set
                Me.useTable3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DWPeriod() As Integer
            Get
                Return Me.dWPeriodField
            End Get
            Set
                Me.dWPeriodField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StartLevel() As Integer
            Get
                Return Me.startLevelField
            End Get
            Set
                Me.startLevelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MaxRows() As Long
            Get
                Return Me.maxRowsField
            End Get
            Set
                Me.maxRowsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateId() As Long
            Get
                Return Me.templateIdField
            End Get
            Set
                Me.templateIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateMetaData
        
        ''' <summary>
        ''' Groups three separately typed parts of a template description. Each is a reference that
        ''' is Nothing when its element is missing from the reply, so callers must check each one
        ''' before reading its members.
        ''' </summary>
        Private searchCriteriaField As SearchCriteria
        
        ''' <summary>
        ''' Holds the same TemplateProperties type that other replies return on their own, so code
        ''' handling a stand-alone TemplateProperties can be reused on this member.
        ''' </summary>
        Private templatePropertiesField As TemplateProperties
        
        Private formatInfoField As FormatInfo
        
        '''<remarks/>
        Public Property SearchCriteria() As SearchCriteria
            Get
                Return Me.searchCriteriaField
            End Get
            Set
                Me.searchCriteriaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateProperties() As TemplateProperties
            Get
                Return Me.templatePropertiesField
            End Get
            Set
                Me.templatePropertiesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormatInfo() As FormatInfo
            Get
                Return Me.formatInfoField
            End Get
            Set
                Me.formatInfoField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class SearchCriteria
        
        ''' <summary>
        ''' Wraps the column restrictions together with a return code and status text. The same
        ''' ReturnCode and Status pairing appears in the two TemplateResult classes.
        ''' </summary>
        Private returnCodeField As Integer
        
        Private statusField As String
        
        ''' <summary>
        ''' The array is Nothing when the reply carries no list element. It is an empty array when
        ''' the element exists with no entries, so loops over it need a Nothing check first.
        ''' </summary>
        Private searchCriteriaPropertiesListField() As SearchCriteriaProperties
        
        '''<remarks/>
        Public Property ReturnCode() As Integer
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SearchCriteriaPropertiesList() As SearchCriteriaProperties()
            Get
                Return Me.searchCriteriaPropertiesListField
            End Get
            Set
                Me.searchCriteriaPropertiesListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class FormatInfo
        
        ''' <summary>
        ''' Holds only the list of per-column format entries. Reading FormatPropertiesList yields
        ''' Nothing rather than an empty array when the element is absent.
        ''' </summary>
        Private formatPropertiesListField() As FormatProperties
        
        '''<remarks/>
        Public Property FormatPropertiesList() As FormatProperties()
            Get
                Return Me.formatPropertiesListField
            End Get
            Set
                Me.formatPropertiesListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class FormatProperties
        
        ''' <summary>
        ''' Describes how one column is shown: thirteen strings, nine Booleans, nine Integers and
        ''' two Doubles. The strings may each be Nothing and be omitted, while every number and flag
        ''' is always written.
        ''' </summary>
        Private amountDisplayFormatField As String
        
        Private attributeIdField As String
        
        Private breakColNameField As String
        
        Private breakTextField As String
        
        ''' <summary>
        ''' Color is held as a string, not as a drawing colour type. Converting it to something
        ''' displayable is left to the caller, and no format is checked here.
        ''' </summary>
        Private colorField As String
        
        Private columnHeaderTextField As String
        
        Private columnNameField As String
        
        Private conditionTypeField As String
        
        Private fontFamilyField As String
        
        ''' <summary>
        ''' The formula is opaque text passed through unchanged. No evaluation happens in this
        ''' class.
        ''' </summary>
        Private formulaField As String
        
        Private sectionTypeField As String
        
        Private sectionFormatIDField As String
        
        Private typeField As String
        
        ''' <summary>
        ''' Break is a VB keyword, so the property is declared as [Break]. The brackets only escape
        ''' the identifier, and XmlSerializer still uses the element name Break.
        ''' </summary>
        Private breakField As Boolean
        
        ''' <summary>
        ''' ConditionInUse, ConditionOnlyBreaks and the ConditionFrom/ConditionTo range are
        ''' independent members. Nothing here requires the range to be set when the flag is True.
        ''' </summary>
        Private conditionInUseField As Boolean
        
        Private conditionOnlyBreaksField As Boolean
        
        Private fontBoldField As Boolean
        
        Private fontItalicField As Boolean
        
        Private fontStrikeOutField As Boolean
        
        Private fontUnderlineField As Boolean
        
        Private showField As Boolean
        
        Private showTextField As Boolean
        
        Private conditionLevelField As Integer
        
        Private dataCaseField As Integer
        
        Private dataLengthField As Integer
        
        Private dataTypeField As Integer
        
        Private displayLengthField As Integer
        
        ''' <summary>
        ''' DisplayOrder, SortOrder and SequenceNo are independent Integers with no uniqueness check
        ''' across the list. Sorting entries by one of them must handle equal values, for example
        ''' several entries left at the default 0.
        ''' </summary>
        Private displayOrderField As Integer
        
        Private sortOrderField As Integer
        
        Private textDisplayLengthField As Integer
        
        Private sequenceNoField As Integer
        
        ''' <summary>
        ''' ConditionFrom and ConditionTo are Doubles, which XmlSerializer writes in invariant
        ''' culture. For example, 1.5 is always sent as "1.5" whatever the machine's decimal
        ''' separator, and NaN as "NaN". No check keeps From at or below To.
        ''' </summary>
        Private conditionFromField As Double
        
        Private conditionToField As Double
        
        '''<remarks/>
        Public Property AmountDisplayFormat() As String
            Get
                Return Me.amountDisplayFormatField
            End Get
            Set
                Me.amountDisplayFormatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AttributeId() As String
            Get
                Return Me.attributeIdField
            End Get
            Set
                Me.attributeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BreakColName() As String
            Get
                Return Me.breakColNameField
            End Get
            Set
                Me.breakColNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BreakText() As String
            Get
                Return Me.breakTextField
            End Get
            Set
                Me.breakTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Color() As String
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ColumnHeaderText() As String
            Get
                Return Me.columnHeaderTextField
            End Get
            Set
                Me.columnHeaderTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ColumnName() As String
            Get
                Return Me.columnNameField
            End Get
            Set
                Me.columnNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionType() As String
            Get
                Return Me.conditionTypeField
            End Get
            Set
                Me.conditionTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FontFamily() As String
            Get
                Return Me.fontFamilyField
            End Get
            Set
                Me.fontFamilyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Formula() As String
            Get
                Return Me.formulaField
            End Get
            Set
                Me.formulaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SectionType() As String
            Get
                Return Me.sectionTypeField
            End Get
            Set
                Me.sectionTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SectionFormatID() As String
            Get
                Return Me.sectionFormatIDField
            End Get
            Set
                Me.sectionFormatIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Break]() As Boolean
            Get
                Return Me.breakField
            End Get
            Set
                ' The setter stores the flag without affecting BreakColName or BreakText, so the
                ' three can disagree.
                Me.breakField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionInUse() As Boolean
            Get
                Return Me.conditionInUseField
            End Get
            Set
                Me.conditionInUseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionOnlyBreaks() As Boolean
            Get
                Return Me.conditionOnlyBreaksField
            End Get
            Set
                Me.conditionOnlyBreaksField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FontBold() As Boolean
            Get
                Return Me.fontBoldField
            End Get
            Set
                Me.fontBoldField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FontItalic() As Boolean
            Get
                Return Me.fontItalicField
            End Get
            Set
                Me.fontItalicField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FontStrikeOut() As Boolean
            Get
                Return Me.fontStrikeOutField
            End Get
            Set
                Me.fontStrikeOutField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FontUnderline() As Boolean
            Get
                Return Me.fontUnderlineField
            End Get
            Set
                Me.fontUnderlineField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Show() As Boolean
            Get
                Return Me.showField
            End Get
            Set
                Me.showField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ShowText() As Boolean
            Get
                Return Me.showTextField
            End Get
            Set
                Me.showTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionLevel() As Integer
            Get
                Return Me.conditionLevelField
            End Get
            Set
                Me.conditionLevelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataCase() As Integer
            Get
                Return Me.dataCaseField
            End Get
            Set
                Me.dataCaseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataLength() As Integer
            Get
                Return Me.dataLengthField
            End Get
            Set
                Me.dataLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataType() As Integer
            Get
                Return Me.dataTypeField
            End Get
            Set
                Me.dataTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DisplayLength() As Integer
            Get
                Return Me.displayLengthField
            End Get
            Set
                Me.displayLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DisplayOrder() As Integer
            Get
                Return Me.displayOrderField
            End Get
            Set
                Me.displayOrderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SortOrder() As Integer
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TextDisplayLength() As Integer
            Get
                Return Me.textDisplayLengthField
            End Get
            Set
                Me.textDisplayLengthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SequenceNo() As Integer
            Get
                Return Me.sequenceNoField
            End Get
            Set
                Me.sequenceNoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionFrom() As Double
            Get
                Return Me.conditionFromField
            End Get
            Set
                Me.conditionFromField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConditionTo() As Double
            Get
                Return Me.conditionToField
            End Get
            Set
                Me.conditionToField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateHeader
        
        ''' <summary>
        ''' Holds one entry of a TemplateList: a Long id plus six descriptive strings. The id
        ''' defaults to 0 and is always written, while any unset string is omitted.
        ''' </summary>
        Private templateIdField As Long
        
        ''' <summary>
        ''' CompanyCode and UserId are plain strings with no format rules in this class.
        ''' </summary>
        Private companyCodeField As String
        
        Private frameField As String
        
        Private functionIdField As String
        
        Private moduleField As String
        
        Private nameField As String
        
        Private userIdField As String
        
        '''<remarks/>
        Public Property TemplateId() As Long
            Get
                Return Me.templateIdField
            End Get
            Set
                Me.templateIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CompanyCode() As String
            Get
                Return Me.companyCodeField
            End Get
            Set
                Me.companyCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Frame() As String
            Get
                Return Me.frameField
            End Get
            Set
                Me.frameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FunctionId() As String
            Get
                Return Me.functionIdField
            End Get
            Set
                Me.functionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Module]() As String
            Get
                ' Module is a VB keyword, so the property is declared as [Module]. The brackets
                ' only escape the identifier, and the XML element is still named Module.
                Return Me.moduleField
            End Get
            Set
                Me.moduleField = value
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
        Public Property UserId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://services.agresso.com/QueryEngineV200606DotNet")>  _
    Partial Public Class TemplateList
        
        ''' <summary>
        ''' Holds the headers as an array, each item written as a TemplateHeader element inside
        ''' TemplateHeaderList. The array is Nothing when that element is missing from the reply.
        ''' </summary>
        Private templateHeaderListField() As TemplateHeader
        
        '''<remarks/>
        Public Property TemplateHeaderList() As TemplateHeader()
            Get
                Return Me.templateHeaderListField
            End Get
            Set
                Me.templateHeaderListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFormatInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values the completed call produced. Only the first element is ever read, by
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in the same assembly. The base constructor stores the
        ''' exception, cancellation flag and caller state that Error, Cancelled and UserState later
        ''' report.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept as passed, not copied. Whatever it holds at the time
            ' Result is read is what gets returned.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As FormatInfo
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' one was stored, and otherwise an InvalidOperationException when Cancelled is
                ' True. Result therefore never returns a value for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' CType passes Nothing through as Nothing, but throws InvalidCastException if the
                ' first element is some other type. An empty array throws IndexOutOfRangeException
                ' here.
                Return CType(Me.results(0),FormatInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplateResultOptionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the results array for Result, exactly as GetFormatInfoCompletedEventArgs does.
            ' Only the type it casts to differs.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateResultOptions
            Get
                ' Errors and cancellation are checked first, so a faulted call throws here instead
                ' of returning Nothing options.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateResultOptions)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSearchCriteriaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SearchCriteria
            Get
                ' After this check passes, the returned SearchCriteria's own ReturnCode and Status
                ' are the only remaining outcome information the reply carries.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SearchCriteria)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplateListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateList
            Get
                ' A successful call can still yield a TemplateList whose TemplateHeaderList is
                ' Nothing, so a non-Nothing Result does not guarantee any headers.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateList)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplateMetaDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateMetaData
            Get
                ' The cast returns the whole TemplateMetaData. Its three parts may each still be
                ' Nothing and need checking before use.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateMetaData)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplatePropertiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateProperties
            Get
                ' Reading Result throws the same way as the other wrappers. The returned
                ' TemplateProperties has value-type members at their defaults wherever the reply
                ' omitted them.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateProperties)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplateResultAsDataSetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateResultAsDataSet
            Get
                ' The returned object wraps a DataSet, so its ReturnCode and Status should be
                ' checked before relying on TemplateResult being non-Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateResultAsDataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTemplateResultAsXMLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TemplateResultAsXML
            Get
                ' The result string inside TemplateResultAsXML still needs its own parsing after
                ' this cast succeeds.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TemplateResultAsXML)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AboutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the results array for Result, which here casts to String instead of to a
            ' reply class.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the class casts above, CType to String goes through VB's string
                ' conversion. A non-String first element such as the Integer 5 becomes "5" instead
                ' of throwing, while Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
