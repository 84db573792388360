Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.4.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source=")>  _
        Public ReadOnly Property ProviderString() As String
            Get
                Return CType(Me("ProviderString"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://www.helpdesk.example/service.asmx")>  _
        Public ReadOnly Property KM5_com_kindymanagerhelp_www_Service() As String
            Get
                Return CType(Me("KM5_com_kindymanagerhelp_www_Service"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""C:\KMData\Jalbetro St.accdb"";Persist " &  _
            "Security Info=False")>  _
        Public ReadOnly Property KMConnection() As String
            Get
                Return CType(Me("KMConnection"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.paymentxchange.com.au/PaymentExchange.asmx")>  _
        Public ReadOnly Property KM5_EziPayments_PaymentExchange() As String
            Get
                Return CType(Me("KM5_EziPayments_PaymentExchange"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSCPOFRInterface_FaCSIAEntlAdjustCPOFR() As String
            Get
                Return CType(Me("KM5_CCMSCPOFRInterface_FaCSIAEntlAdjustCPOFR"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/upload/api")>  _
        Public Property KM5_CCCA_UploadServive() As String
            Get
                Return CType(Me("KM5_CCCA_UploadServive"),String)
            End Get
            Set
                Me("KM5_CCCA_UploadServive") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api.ezidebit.com.au/v3-5/pci")>  _
        Public ReadOnly Property KM5_EziPayPaymentsV3_5_PCIService() As String
            Get
                Return CType(Me("KM5_EziPayPaymentsV3_5_PCIService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api.ezidebit.com.au/v3-5/nonpci")>  _
        Public ReadOnly Property KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService() As String
            Get
                Return CType(Me("KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://203.0.113.10/upload/api")>  _
        Public ReadOnly Property KM5_CCCA_UploadService() As String
            Get
                Return CType(Me("KM5_CCCA_UploadService"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCBApprovalInterface_FaCSIACCBApprovalInterface() As String
            Get
                Return CType(Me("KM5_CCBApprovalInterface_FaCSIACCBApprovalInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSAttendanceInterface_FaCSIAAttendanceInterface() As String
            Get
                Return CType(Me("KM5_CCMSAttendanceInterface_FaCSIAAttendanceInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSDiagnosticInterface_FaCSIADiagnosticInterface() As String
            Get
                Return CType(Me("KM5_CCMSDiagnosticInterface_FaCSIADiagnosticInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSEnrolmentInterface_FaCSIAEnrolmentInterface() As String
            Get
                Return CType(Me("KM5_CCMSEnrolmentInterface_FaCSIAEnrolmentInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSISSCaseClaimInterface_FaCSIACaseClaimInterface() As String
            Get
                Return CType(Me("KM5_CCMSISSCaseClaimInterface_FaCSIACaseClaimInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSISSCaseInterface_FaCSIAISSCaseInterface() As String
            Get
                Return CType(Me("KM5_CCMSISSCaseInterface_FaCSIAISSCaseInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSMessageInterface_FaCSIAMessageInterface() As String
            Get
                Return CType(Me("KM5_CCMSMessageInterface_FaCSIAMessageInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSRemittanceInterface_FaCSIARemittanceInterface() As String
            Get
                Return CType(Me("KM5_CCMSRemittanceInterface_FaCSIARemittanceInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://ToBeDetermined")>  _
        Public ReadOnly Property KM5_CCMSVacanciesInterface_FaCSIACareProvidedVacanciesInterface() As String
            Get
                Return CType(Me("KM5_CCMSVacanciesInterface_FaCSIACareProvidedVacanciesInterface"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property KM_KioskTrainingModeActivated() As Boolean
            Get
                Return CType(Me("KM_KioskTrainingModeActivated"),Boolean)
            End Get
            Set
                Me("KM_KioskTrainingModeActivated") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property KM_CCS_IsTestEnvironment() As Boolean
            Get
                Return CType(Me("KM_CCS_IsTestEnvironment"),Boolean)
            End Get
            Set
                Me("KM_CCS_IsTestEnvironment") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6")>  _
        Public Property KM_CCS_DeviceRefreshPeriodInDays() As Integer
            Get
                Return CType(Me("KM_CCS_DeviceRefreshPeriodInDays"),Integer)
            End Get
            Set
                Me("KM_CCS_DeviceRefreshPeriodInDays") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=|DataDirectory|\Development.ACCDB")>  _
        Public ReadOnly Property DevelopmentConnectionString() As String
            Get
                Return CType(Me("DevelopmentConnectionString"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property KM_KioskExpiry_LastReminderDate() As Date
            Get
                Return CType(Me("KM_KioskExpiry_LastReminderDate"),Date)
            End Get
            Set
                Me("KM_KioskExpiry_LastReminderDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""|DataDirectory|\Jalbetro St.accdb"""& _ 
            "")>  _
        Public ReadOnly Property Jalbetro_StConnectionString() As String
            Get
                Return CType(Me("Jalbetro_StConnectionString"),String)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property KM_EnableVerboseLog() As Boolean
            Get
                Return CType(Me("KM_EnableVerboseLog"),Boolean)
            End Get
            Set
                Me("KM_EnableVerboseLog") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api.sendgrid.com")>  _
        Public ReadOnly Property KM_SendGridUrl() As String
            Get
                Return CType(Me("KM_SendGridUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.example")>  _
        Public ReadOnly Property KM_AdminUrl() As String
            Get
                Return CType(Me("KM_AdminUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.example")>  _
        Public ReadOnly Property KM_AdminTestingUrl() As String
            Get
                Return CType(Me("KM_AdminTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.centreportal.example")>  _
        Public ReadOnly Property KM_AdminCentrePortalUrl() As String
            Get
                Return CType(Me("KM_AdminCentrePortalUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.centreportal.example")>  _
        Public ReadOnly Property KM_AdminCentrePortalTestingUrl() As String
            Get
                Return CType(Me("KM_AdminCentrePortalTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.service.example")>  _
        Public ReadOnly Property KM_AdminServiceUrl() As String
            Get
                Return CType(Me("KM_AdminServiceUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.service.example")>  _
        Public ReadOnly Property KM_AdminServiceTestingUrl() As String
            Get
                Return CType(Me("KM_AdminServiceTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.kiosk.example")>  _
        Public ReadOnly Property KM_AdminKioskUrl() As String
            Get
                Return CType(Me("KM_AdminKioskUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.kiosk.example")>  _
        Public ReadOnly Property KM_AdminKioskTestingUrl() As String
            Get
                Return CType(Me("KM_AdminKioskTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.kiosk-admin.example")>  _
        Public ReadOnly Property KM_AdminKioskAdminUrl() As String
            Get
                Return CType(Me("KM_AdminKioskAdminUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.kiosk-admin.example")>  _
        Public ReadOnly Property KM_AdminKioskAdminTestingUrl() As String
            Get
                Return CType(Me("KM_AdminKioskAdminTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin.childcare.example")>  _
        Public ReadOnly Property KM_AdminChildcareUrl() As String
            Get
                Return CType(Me("KM_AdminChildcareUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://admin-testing.childcare.example")>  _
        Public ReadOnly Property KM_AdminChildcareTestingUrl() As String
            Get
                Return CType(Me("KM_AdminChildcareTestingUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api-global.ezypay.com")>  _
        Public ReadOnly Property KM_EzyPayApiUrl() As String
            Get
                Return CType(Me("KM_EzyPayApiUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api-sandbox.ezypay.com")>  _
        Public ReadOnly Property KM_EzyPaySandboxApiUrl() As String
            Get
                Return CType(Me("KM_EzyPaySandboxApiUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://identity.ezypay.com")>  _
        Public ReadOnly Property KM_EzyPayIdentityUrl() As String
            Get
                Return CType(Me("KM_EzyPayIdentityUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://identity-sandbox.ezypay.com")>  _
        Public ReadOnly Property KM_EzyPaySandboxIdentityUrl() As String
            Get
                Return CType(Me("KM_EzyPaySandboxIdentityUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://api.childcareeasypay.com.au")>  _
        Public ReadOnly Property KM_ChildcareEasyPayApiUrl() As String
            Get
                Return CType(Me("KM_ChildcareEasyPayApiUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://sandbox-api.childcareeasypay.com.au")>  _
        Public ReadOnly Property KM_ChildcareEasyPaySandboxApiUrl() As String
            Get
                Return CType(Me("KM_ChildcareEasyPaySandboxApiUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://proda.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_AccessTokenEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_AccessTokenEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://5.rsp.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_DeviceRegistrationEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_DeviceRegistrationEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://gws.dss.gov.au")>  _
        Public ReadOnly Property KM_CCS_CCMSRestEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_CCMSRestEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://2.rsp.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_RestEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_RestEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://vnd.proda.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_TestAccessTokenEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_TestAccessTokenEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.5.rsp.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_TestDeviceRegistrationEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_TestDeviceRegistrationEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://nst35-gws.dss.gov.au")>  _
        Public ReadOnly Property KM_CCS_TestCCMSRestEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_TestCCMSRestEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://test.1.rsp.humanservices.gov.au")>  _
        Public ReadOnly Property KM_CCS_TestRestEndpointUrl() As String
            Get
                Return CType(Me("KM_CCS_TestRestEndpointUrl"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://ccms.dss.gov.au/SPInterface/provider.interface")>  _
        Public ReadOnly Property KM_FaCSIA_URL() As String
            Get
                Return CType(Me("KM_FaCSIA_URL"),String)
            End Get
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.onlineattendance.com.au/api/v2/")>  _
        Public ReadOnly Property KM_OasisApiUrl() As String
            Get
                Return CType(Me("KM_OasisApiUrl"),String)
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
        Friend ReadOnly Property Settings() As Global.EVNEFEN.My.MySettings
            Get
                Return Global.EVNEFEN.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
