' Defines the data and result types for a SOAP service whose XML namespace is the urn in each
' XmlType attribute. Dimensions is the record that XmlSerializer maps to and from XML. A filter
' pairs a Dimensions_Fields column with a criteria string. Each *CompletedEventArgs class wraps
' the object array from one asynchronous call and exposes its first element, typed to what that
' operation returns. Every such getter first checks whether the call failed or was cancelled, so
' callers read results only after a successful completion.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DimensionsService
    
    ''' <summary>
    ''' The XmlType namespace must match the service's schema namespace exactly. Otherwise
    ''' XmlSerializer will not match incoming elements to this type, and outgoing records will be
    ''' written under the wrong namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensions")>  _
    Public Class Dimensions
        
        ''' <summary>
        ''' Key travels with each record but has no member in Dimensions_Fields, so a
        ''' Dimensions_Filter can never select on it.
        ''' </summary>
        Private keyField As String
        
        Private codeField As String
        
        Private nameField As String
        
        Private code_CaptionField As String
        
        Private filter_CaptionField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Boolean cannot hold Nothing, so whether this value is sent is tracked separately in
        ''' blockedFieldSpecified rather than by a null check.
        ''' </summary>
        Private blockedField As Boolean
        
        ''' <summary>
        ''' String fields are left out of the XML when they are Nothing. For this value type, the
        ''' flag below is what tells the serializer whether Blocked is present.
        ''' </summary>
        Private blockedFieldSpecified As Boolean
        
        Private map_to_IC_Dimension_CodeField As String
        
        Private consolidation_CodeField As String
        
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
        
        Public Property Code_Caption() As String
            Get
                Return Me.code_CaptionField
            End Get
            Set
                Me.code_CaptionField = value
            End Set
        End Property
        
        Public Property Filter_Caption() As String
            Get
                Return Me.filter_CaptionField
            End Get
            Set
                Me.filter_CaptionField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning Blocked alone does not put it on the wire. BlockedSpecified must also be True,
        ''' or the serializer omits the element and the service never sees the value. For example,
        ''' setting Blocked = True with BlockedSpecified left False sends no Blocked element at all.
        ''' </summary>
        Public Property Blocked() As Boolean
            Get
                Return Me.blockedField
            End Get
            Set
                Me.blockedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer treats a property named &lt;member&gt;Specified as the presence switch for
        ''' that member. When reading, it sets this to True if a Blocked element arrived. XmlIgnore
        ''' keeps the switch itself from being written as an element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property BlockedSpecified() As Boolean
            Get
                Return Me.blockedFieldSpecified
            End Get
            Set
                Me.blockedFieldSpecified = value
            End Set
        End Property
        
        Public Property Map_to_IC_Dimension_Code() As String
            Get
                Return Me.map_to_IC_Dimension_CodeField
            End Get
            Set
                Me.map_to_IC_Dimension_CodeField = value
            End Set
        End Property
        
        Public Property Consolidation_Code() As String
            Get
                Return Me.consolidation_CodeField
            End Get
            Set
                Me.consolidation_CodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A single filter condition, built from one column choice and one criteria text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensions")>  _
    Public Class Dimensions_Filter
        
        ''' <summary>
        ''' Dimensions_Fields values are written as their member names. For example, Field =
        ''' Description serializes as the text "Description".
        ''' </summary>
        Private fieldField As Dimensions_Fields
        
        Private criteriaField As String
        
        Public Property Field() As Dimensions_Fields
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Criteria is passed through as a plain string. No parsing or validation of its syntax
        ''' happens in this type.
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
    ''' The Friend constructor means only code in this assembly can create these arguments.
    ''' Consumers receive them through a completion event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2556.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array holds the operation's return values in order. Only index 0 is ever read here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing exception and cancelled to the base class is what makes
            ' RaiseExceptionIfNecessary below able to report a failed or cancelled call.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Dimensions
            Get
                ' This check must come before the index read. If the call failed,
                ' AsyncCompletedEventArgs throws with the stored error as the inner exception; if
                ' it was cancelled, it throws InvalidOperationException. Without the check, a
                ' caller could read an empty or partial result as if it were valid.
                Me.RaiseExceptionIfNecessary
                ' CType performs no copy. The caller gets the same Dimensions instance the array
                ' holds, or Nothing if element 0 is Nothing.
                Return CType(Me.results(0),Dimensions)
            End Get
        End Property
    End Class
    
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
        
        Public ReadOnly Property Result() As Dimensions
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads and casts exactly like the read-by-key result above, returning the single
                ' record found.
                Return CType(Me.results(0),Dimensions)
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' The result is an array of records rather than one record, so the cast at index 0 is to
        ''' Dimensions().
        ''' </summary>
        Public ReadOnly Property Result() As Dimensions()
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty or Nothing array is passed through unchanged. Callers must handle both
                ' cases before iterating.
                Return CType(Me.results(0),Dimensions())
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' If element 0 is Nothing, CType to Boolean yields False rather than throwing.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The boxed value is converted back to Boolean here, after the failure check has
                ' already passed.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' Returns the string the service produced for the given key. A Nothing element comes back
        ''' as Nothing, not an empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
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
        ''' The returned record is exposed under the name Dimensions instead of Result. Code
        ''' switching between operation types must use the matching property name.
        ''' </summary>
        Public ReadOnly Property Dimensions() As Dimensions
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Dimensions)
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' Create-many results are read through Dimensions_List, which casts element 0 to an array
        ''' of records.
        ''' </summary>
        Public ReadOnly Property Dimensions_List() As Dimensions()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Dimensions())
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' Update results use the same Dimensions property name as create results, and the same
        ''' failure check and cast.
        ''' </summary>
        Public ReadOnly Property Dimensions() As Dimensions
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Dimensions)
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' Returns the array of records from an update-many call. The same empty and Nothing cases
        ''' as the other list results apply.
        ''' </summary>
        Public ReadOnly Property Dimensions_List() As Dimensions()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Dimensions())
            End Get
        End Property
    End Class
    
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
        
        ''' <summary>
        ''' Delete reports its outcome only as a Boolean. As with IsUpdated, a Nothing element reads
        ''' as False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The conversion happens only after RaiseExceptionIfNecessary returns, so a failed
                ' delete surfaces as an exception rather than as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:microsoft-dynamics-schemas/page/dimensions")>  _
    Public Enum Dimensions_Fields
        
        '''<remarks/>
        Code
        
        '''<remarks/>
        Name
        
        '''<remarks/>
        Code_Caption
        
        '''<remarks/>
        Filter_Caption
        
        '''<remarks/>
        Description
        
        '''<remarks/>
        Blocked
        
        '''<remarks/>
        Map_to_IC_Dimension_Code
        
        '''<remarks/>
        Consolidation_Code
    End Enum
    
End Namespace
