Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.5.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://devbox.example:7047/DynamicsNAV/WS/CRONUS_International_Ltd/Page/GeneralJournal")>  _
        Public ReadOnly Property GeneralLedger_WebService_GeneralJournal_Service() As String
            Get
                Return CType(Me("GeneralLedger_WebService_GeneralJournal_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://devbox.example:7047/DynamicsNAV/WS/CRONUS_International_Ltd/Page/ChartofAccounts")>  _
        Public ReadOnly Property GeneralLedger_COAService_ChartOfAccounts_Service() As String
            Get
                Return CType(Me("GeneralLedger_COAService_ChartOfAccounts_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/EmployeeCard")>  _
        Public ReadOnly Property EldaTro_EmployeeCard_EmployeeCard_Service() As String
            Get
                Return CType(Me("EldaTro_EmployeeCard_EmployeeCard_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/SkillCodes")>  _
        Public ReadOnly Property EldaTro_SkillCodesService_SkillCodes_Service() As String
            Get
                Return CType(Me("EldaTro_SkillCodesService_SkillCodes_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/SystemServ"& _ 
            "ice")>  _
        Public ReadOnly Property EldaTro_NAVServices_SystemService() As String
            Get
                Return CType(Me("EldaTro_NAVServices_SystemService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Cha"& _ 
            "rtofAccounts")>  _
        Public ReadOnly Property EldaTro_NAVServices_ChartofAccounts_Service() As String
            Get
                Return CType(Me("EldaTro_NAVServices_ChartofAccounts_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Gen"& _ 
            "eralJournalTemplateList")>  _
        Public ReadOnly Property EldaTro_NAVServices_GeneralJournalTemplateList_Service() As String
            Get
                Return CType(Me("EldaTro_NAVServices_GeneralJournalTemplateList_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Gen"& _ 
            "eralJournalTemplates")>  _
        Public ReadOnly Property EldaTro_NAVServices_GeneralJournalTemplates_Service() As String
            Get
                Return CType(Me("EldaTro_NAVServices_GeneralJournalTemplates_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Gen"& _ 
            "eralJournal")>  _
        Public ReadOnly Property EldaTro_NAVServices_GeneralJournal_Service() As String
            Get
                Return CType(Me("EldaTro_NAVServices_GeneralJournal_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Gen"& _ 
            "eralJournalBatches")>  _
        Public ReadOnly Property EldaTro_NAVServices_GeneralJournalBatches_Service() As String
            Get
                Return CType(Me("EldaTro_NAVServices_GeneralJournalBatches_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Res"& _ 
            "ourceCard")>  _
        Public ReadOnly Property EldaTro_ResourceCardService_ResourceCard_Service() As String
            Get
                Return CType(Me("EldaTro_ResourceCardService_ResourceCard_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Res"& _ 
            "ourceSkills")>  _
        Public ReadOnly Property EldaTro_ResourceSkillsService_ResourceSkills_Service() As String
            Get
                Return CType(Me("EldaTro_ResourceSkillsService_ResourceSkills_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/GLR"& _ 
            "egisters")>  _
        Public ReadOnly Property EldaTro_GLRegistersService_GLRegisters_Service() As String
            Get
                Return CType(Me("EldaTro_GLRegistersService_GLRegisters_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Emp"& _ 
            "loyeeQualifications")>  _
        Public ReadOnly Property EldaTro_EmployeeQualificationsService_EmployeeQualifications_Service() As String
            Get
                Return CType(Me("EldaTro_EmployeeQualificationsService_EmployeeQualifications_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Dim"& _ 
            "ensions")>  _
        Public ReadOnly Property EldaTro_Dimensions_Dimensions_Service() As String
            Get
                Return CType(Me("EldaTro_Dimensions_Dimensions_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Dim"& _ 
            "ensions9083")>  _
        Public ReadOnly Property EldaTro_Dimensions9083Service_Dimensions9083_Service() As String
            Get
                Return CType(Me("EldaTro_Dimensions9083Service_Dimensions9083_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Def"& _ 
            "aultDimensions")>  _
        Public ReadOnly Property EldaTro_DefaultDimensions_DefaultDimensions_Service() As String
            Get
                Return CType(Me("EldaTro_DefaultDimensions_DefaultDimensions_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Qua"& _ 
            "lifiedEmployees")>  _
        Public ReadOnly Property EldaTro_QualifiedEmployees_QualifiedEmployees_Service() As String
            Get
                Return CType(Me("EldaTro_QualifiedEmployees_QualifiedEmployees_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Gen"& _ 
            "eralLedgerSetup")>  _
        Public ReadOnly Property EldaTro_GeneralLedgerSetup_GeneralLedgerSetup_Service() As String
            Get
                Return CType(Me("EldaTro_GeneralLedgerSetup_GeneralLedgerSetup_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Dim"& _ 
            "ensionSetEntries")>  _
        Public ReadOnly Property EldaTro_DimensionSetEntriesService_DimensionSetEntries_Service() As String
            Get
                Return CType(Me("EldaTro_DimensionSetEntriesService_DimensionSetEntries_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navserver.example:7047/DynamicsNAV71/WS/CRONUS%20International%20Ltd/Page/Qua"& _ 
            "lifications")>  _
        Public ReadOnly Property EldaTro_Qualifications_Qualifications_Service() As String
            Get
                Return CType(Me("EldaTro_Qualifications_Qualifications_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navtraining.example:7047/DynamicsNAV71/WS/ReplaceWithAPercentEncodedCompanyName/Codeunit"& _ 
            "/DrarovikSystems")>  _
        Public ReadOnly Property EldaTro_ZALTEMEX_DrarovikSystems() As String
            Get
                Return CType(Me("EldaTro_ZALTEMEX_DrarovikSystems"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://navtraining.example:7047/DynamicsNAV71/WS/ReplaceWithAPercentEncodedCompanyName/Codeunit"& _ 
            "/DrarovikSystems")>  _
        Public ReadOnly Property EldaTro_ZALTEMEXWebService_DrarovikSystems() As String
            Get
                Return CType(Me("EldaTro_ZALTEMEXWebService_DrarovikSystems"),String)
            End Get
        End Property
    End Class
End Namespace
