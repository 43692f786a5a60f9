Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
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
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://finance.customer.example/QueryEngine/QueryEngineService200606DotNet.asmx")>  _
        Public Property GarraRia_uk_co_agresso_eproc_QueryEngineService() As String
            Get
                Return CType(Me("GarraRia_uk_co_agresso_eproc_QueryEngineService"),String)
            End Get
            Set
                Me("GarraRia_uk_co_agresso_eproc_QueryEngineService") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://eproc.agresso.co.uk/QueryEngine/QueryEngineService200606DotNet.asmx")>  _
        Public Property GarraRia_uk_co_agresso_eproc_QueryEngineService200606DotNet() As String
            Get
                Return CType(Me("GarraRia_uk_co_agresso_eproc_QueryEngineService200606DotNet"),String)
            End Get
            Set
                Me("GarraRia_uk_co_agresso_eproc_QueryEngineService200606DotNet") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://reportserver.example:80/ReportServer/ReportService2005.asmx")>  _
        Public ReadOnly Property GarraRia_SSRSWebService_ReportingService2005() As String
            Get
                Return CType(Me("GarraRia_SSRSWebService_ReportingService2005"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://intranet.example/_vti_bin/ReportServer/ReportService2010.asmx")>  _
        Public ReadOnly Property GarraRia_SSReportService2010_ReportingService2010() As String
            Get
                Return CType(Me("GarraRia_SSReportService2010_ReportingService2010"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://intranet-dev.example:8899/HRWebService/callcomobject.asmx")>  _
        Public ReadOnly Property QLHRWebParts_vostro_CallComObject() As String
            Get
                Return CType(Me("QLHRWebParts_vostro_CallComObject"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8080/HRSOAPWebService/callcomobject.asmx")>  _
        Public ReadOnly Property GarraRia_QKxHRHost_CallComObject() As String
            Get
                Return CType(Me("GarraRia_QKxHRHost_CallComObject"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://eteachapi.eteach.com/api/jobs/manage.asmx")>  _
        Public ReadOnly Property GarraRia_com_eteach_eteachapi_Api_Jobs_Manage() As String
            Get
                Return CType(Me("GarraRia_com_eteach_eteachapi_Api_Jobs_Manage"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://beta-eteachapi.eteach.com/api/jobs/manage.asmx")>  _
        Public ReadOnly Property GarraRia_com_eteach_betaeteachapi_Api_Jobs_Manage() As String
            Get
                Return CType(Me("GarraRia_com_eteach_betaeteachapi_Api_Jobs_Manage"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("YOUR_VALIDATION_KEY")>  _
        Public ReadOnly Property GarraRia_FeatureToggle_Validation_Key() As String
            Get
                Return CType(Me("GarraRia_FeatureToggle_Validation_Key"),String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.GarraRia.My.MySettings
            Get
                Return Global.GarraRia.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
