' Startup wiring for the application: Start runs the centre settings load, fills the payment
' gateway and email service dictionaries, builds the Autofac container for the CCS client, and
' then runs the CCS device key checks. The CCS configuration is built from shared centre detail
' values and application settings, and the test settings replace the endpoints and credentials
' when the test flag is on. Code elsewhere picks services by key through GetCurrentPaymentGateway
' and GetEmailService, so the Register methods must run before either is called. The device key
' refresh resolves from Container, so it depends on RegisterDependencyInjection having run first.
Imports System.Net.Http
Imports Autofac
Imports Autofac.Core
Imports KindyManager.Services.Interfaces
Imports KindyManager.Services.Models.Mail
Imports KindyManager.Services.PaymentGateways
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DeviceRegistration
Imports EVNEFEN.clsCentreDetails


Public Class Bootstrap
    ''' <summary>
    ''' The private constructor stops instances from being created, so everything here is used
    ''' through shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The Autofac module calls this when it needs the configuration, so the result holds whatever
    ''' the shared centre detail values are at that moment.
    ''' </summary>
    Private Shared Function LoadConfiguration() As CCSServiceConfiguration

        Dim config = New CCSServiceConfiguration() With {
            .RSAPrivateKeyXml = CCSRSAPrivateKeyXML,
            .ProviderId = CCSProviderId,
            .DeviceName = CCSDeviceName,
            .ProdaOrgId = CCSPRODAOrgId,
            .ServiceId = CCSServiceID,
            .PersonnelId = CCSLoginPersonnelId,
            .CCMS_UserName = CCMSLoginID,
            .CCMS_Password = CCMSPassword
            }
        ' The live endpoint URLs are set first, and the test branch below overwrites them, so only
        ' one set is ever in effect.
        config.UrlCatalog.AccessTokenEndpointUrl = New Uri(My.Settings.KM_CCS_AccessTokenEndpointUrl)
        config.UrlCatalog.DeviceRegistrationEndpointUrl = New Uri(My.Settings.KM_CCS_DeviceRegistrationEndpointUrl)
        config.UrlCatalog.CCMSRestEndpointUrl = New Uri(My.Settings.KM_CCS_CCMSRestEndpointUrl)
        config.UrlCatalog.RestEndpointUrl = New Uri(My.Settings.KM_CCS_RestEndpointUrl)

        'Flag for using the test environment, set up in the settings
        If My.Settings.KM_CCS_IsTestEnvironment Then
            config.UrlCatalog.SOAPEndpointUrl = New Uri("https://test.2.wsp.humanservices.gov.au")
            config.UrlCatalog.AccessTokenEndpointUrl = New Uri(My.Settings.KM_CCS_TestAccessTokenEndpointUrl)
            config.UrlCatalog.DeviceRegistrationEndpointUrl = New Uri(My.Settings.KM_CCS_TestDeviceRegistrationEndpointUrl)
            config.UrlCatalog.CCMSRestEndpointUrl = New Uri(My.Settings.KM_CCS_TestCCMSRestEndpointUrl)
            config.UrlCatalog.RestEndpointUrl = New Uri(My.Settings.KM_CCS_TestRestEndpointUrl)

            config.ProcessMode = "R" 'This needs to be R
            config.ClientId = "sample_vendor_app" 'This needs to be the software manufacturer software product
            config.CCMS_UserName = "CCMS_TESTUSER" 'This needs to be the software manufacturer software product
            config.CCMS_Password = "<CCMS_PASSWORD>" 'This needs to be the software manufacturer software product
            config.CCMS_SourceSystemCode = "<CCMS_SOURCE_SYSTEM_CODE>" 'This needs to be the SourceSystemCode
        End If

        Return config
    End Function

    ''' <summary>
    ''' This stays Nothing until RegisterDependencyInjection has run.
    ''' </summary>
    Public Shared Container As IContainer

    Public Shared CCSConfiguration As CCSServiceConfiguration

    ''' <summary>
    ''' Register dependency injection
    ''' </summary>
    Public Shared Sub RegisterDependencyInjection()
        Dim builder = New ContainerBuilder()
        ' The lambda runs on each resolve, so Autofac's default per-dependency lifetime gives each
        ' consumer a new HttpClient.
        builder.Register(Function(c As IComponentContext) HttpClientFactory.Create()).[As](Of HttpClient)()
        builder.RegisterModule(New CCSRestClientModule() With {
            .ConfigurationCreator = AddressOf LoadConfiguration
            })
        builder.RegisterModule(New SerilogLogModule())
        Container = builder.Build()

        ' The proxy gets the configuration instance resolved from the container, and
        ' RefreshCCSDeviceKey later reads its ServiceSettings back from the proxy.
        CCSServiceProxy.ServiceProvider.RegisterSettings(Container.Resolve(Of CCSServiceConfiguration))
    End Sub


    'warning the user device key will expire soon
    Private Shared Sub WarnForDeviceExpiryDateIfToBeExpired()
        ' Date.MinValue means no expiry date has been stored, and in that case no warning is
        ' shown.
        If CCSDeviceKeyExpiryOn <> Date.MinValue Then
            ' A key that expires in 10 days gives today plus 12, which is 2 days past expiry, so
            ' the warning is shown. A key that expires in 20 days shows nothing.
            Dim warningDay = Date.Today.AddDays(12)
            If warningDay >= CCSDeviceExpiryOn Then
                Const format = "Hi, your CCS device key will expiry soon on {0:dd/MM/yyyy}.{1}{2}" &
                      "You will need to generate a new Device Activation Code (DAC) on PRODA and type " &
                      "in those details on Kindy Manager.{3}{4}Need help? Check the manual on our " &
                      "website or call us, we will be happy to help you."
                ' The four NewLine arguments fill placeholders {1} to {4}, which puts a blank line
                ' between each paragraph of the message.
                MessageBox.Show(My.Forms.frmParent, String.Format(format, CCSDeviceKeyExpiryOn, Environment.NewLine, Environment.NewLine, Environment.NewLine, Environment.NewLine),
                                "CCS Device Registration Expiry Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    'Refresh the device key if it is about to expire in next 7 days.
    Private Shared Function ShouldRefreshCCSExpiryKey() As Boolean
        If CCSDeviceKeyExpiryOn <> Date.MinValue Then
            ' The window is 7 days. For a key that expires in 5 days, today plus 7 is at or after
            ' the expiry date, so this returns True.
            Return Date.Today.AddDays(7) >= CCSDeviceKeyExpiryOn
        Else
            ' we don't have any expiry date set...weird
            Return False
        End If
    End Function

    ''' <summary>
    ''' Keys are lowercase gateway names, and they must match the values of
    ''' clsCentreDetails.PaymentGatewayType for the current gateway to be found.
    ''' </summary>
    Private Shared PaymentGatewaysInstances As New Dictionary(Of String, IPaymentGatewayService)

    Public Shared Sub RegisterPaymentGateways()
        ' Assigning through the indexer replaces an existing entry, so calling this again rebuilds
        ' the gateways without a duplicate key error.
        PaymentGatewaysInstances("ezidebit") = New EziDebitPaymentGateway()
        PaymentGatewaysInstances("ezypay") = New EzyPayPaymentGatewayService(HttpClientFactory.Create(), PaymentSettingsLoader.Load("ezypay"))
        PaymentGatewaysInstances("childcare-easypay") = New ChildcareEasyPayPaymentGateway(HttpClientFactory.Create(), PaymentSettingsLoader.Load("childcare-easypay"))

        ' The sandbox flag follows the kiosk training mode setting and is applied globally.
        PaymentConstants.Flags.UseSandbox = My.Settings.KM_KioskTrainingModeActivated

        ' Update menu options
        frmMDIParent.RefreshMenuOptions()
    End Sub

    ''' <summary>
    ''' An unknown key returns Nothing, the default of T, rather than throwing. Callers must check
    ''' for Nothing.
    ''' </summary>
    Public Shared Function GetServiceByKeyName(Of T)(keyName As String) As T
        Dim found As T
        If PaymentGatewaysInstances.ContainsKey(keyName) Then
            found = PaymentGatewaysInstances(keyName)
        Else
            found = Nothing
        End If
        Return found
    End Function

    ''' <summary>
    ''' Get current payment gateway based onc centre details default setting
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetCurrentPaymentGateway() As IPaymentGatewayService
        Return GetServiceByKeyName(Of IPaymentGatewayService)(clsCentreDetails.PaymentGatewayType)
    End Function

    Private Shared EmailServiceInstances As New Dictionary(Of String, IEmailService)

    Public Shared Sub RegisterEmailServices()
        'reload all email service.
        EmailServiceInstances.Clear()
        ' Each clsUserDefaults record is looked up by its key name, and its numbered options hold
        ' the settings by position.
        Dim smtpClient As New clsUserDefaults("MailService:Smtp")
        Dim sendGrid As New clsUserDefaults("MailService:SendGridApi")

        ' SMTP is only registered when option 1, the host, is filled in. Port and SSL are
        ' converted from the stored text by NumCheck and BoolCheck.
        If Not String.IsNullOrEmpty(smtpClient.propUserOption1) Then
            Dim smtpSettings = New SmtpSettings With {
                .Host = smtpClient.propUserOption1,
                .Port = NumCheck(smtpClient.propUserOption2),
                .UseSSL = BoolCheck(smtpClient.propUserOption3),
                .UserName = smtpClient.propUserOption4,
                .Password = smtpClient.propUserOption5
            }

            EmailServiceInstances("MailService:Smtp") = New KindyManager.Services.EmailServices.GenericSmtpMailService(smtpSettings)
        End If

        ' Option 7 holds the API key, and this service is only registered when that key is
        ' present.
        If Not String.IsNullOrEmpty(sendGrid.propUserOption7) Then
            Dim secret = New Dictionary(Of String, String) From {
                {"SendGrid:Url", My.Settings.KM_SendGridUrl},
                {"SendGrid:ApiKey", sendGrid.propUserOption7}
            }
            EmailServiceInstances("MailService:SendGridApi") = New KindyManager.Services.EmailServices.SendGridMailService(secret, HttpClientFactory.Create())
        End If

        'HACK: some reason, instead of attempt to force it to set value in centredetails, we 
        'force it here, maybe M$ messes my default values in UserDefaults.
        Dim kmSendGridApi = New Dictionary(Of String, String) From {
                 {"SendGrid:Url", My.Settings.KM_SendGridUrl},
                 {"SendGrid:ApiKey", "<SENDGRID_API_KEY>"}
             }
        ' This entry is registered on every call, whatever the user settings hold, so its key can
        ' always be resolved.
        EmailServiceInstances("MailServices:KmSendGridApi") = New KindyManager.Services.EmailServices.SendGridMailService(kmSendGridApi, HttpClientFactory.Create())

    End Sub

    ''' <summary>
    ''' Get current Email Settings configured in the centre details
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetEmailService() As IEmailService
        ' The centre's default email setting is used directly as the key. If it names a service
        ' that was skipped above, such as SMTP with an empty host, this throws.
        If EmailServiceInstances.ContainsKey(clsCentreDetails.EmailDefaultSettings) Then

            Return EmailServiceInstances(clsCentreDetails.EmailDefaultSettings)
        Else
            Throw New NotImplementedException($"Email settings {clsCentreDetails.EmailDefaultSettings} not found.")
        End If
    End Function

    ''' <summary>
    ''' The order matters: the centre settings come first, and the container must exist before the
    ''' startup processes run, because the device refresh resolves from it.
    ''' </summary>
    Public Shared Async Function Start() As Task

        'Init all the new dependency injections
        CentreSettingsManager.Initialise()

        'List of payment gateways for registration
        RegisterPaymentGateways()

        'Email services
        RegisterEmailServices()

        'register dependency injection
        RegisterDependencyInjection()

        'Execute startup processes
        Await ExecuteStartupProcesses()

    End Function

    ''' <summary>
    ''' Execute startup processes
    ''' </summary>
    Public Shared Async Function ExecuteStartupProcesses() As Task

        ' Active user should be presence to perform these actions
        If Not String.IsNullOrWhiteSpace(KMLoginFullName) Then

            ' These checks only run when a user is logged in. The refresh runs before the warning,
            ' so a key that was refreshed successfully can carry a new expiry date.
            If ShouldRefreshCCSExpiryKey() Then
                Await RefreshCCSDeviceKey()
            End If

            WarnForDeviceExpiryDateIfToBeExpired()

        End If

        ' Perform any other post processes
        Await Task.CompletedTask

    End Function

    ''' <summary>
    ''' Any exception is caught and shown only as a status bar message, so a failed refresh never
    ''' stops startup.
    ''' </summary>
    Private Shared Async Function RefreshCCSDeviceKey() As Task
        Try

            Dim ccsDeviceManager = New CCSDeviceManager()

            Dim serviceSettings = CCSServiceProxy.ServiceProvider.ServiceSettings.Clone()

            If String.IsNullOrEmpty(serviceSettings.PersonnelId) Then
                serviceSettings.PersonnelId = CCSDatabaseHelpers.GetFirstCCSPersonnelIdAsManagementAndControl()
            End If

            Dim registrationResult = Await Container.Resolve(Of IDeviceServices).RefreshDeviceAccessAsync()

            ' The registration is only saved to the database and to the centre details when the
            ' service reports the device as activated.
            If registrationResult.IsDeviceActivated Then
                ccsDeviceManager.SaveDeviceRegistration(registrationResult)
                ccsDeviceManager.UpdateCentreDetailsProperties(registrationResult)

                frmMDIParent.ShowStatusMessage("CCS Device Key refreshed...")
            End If

        Catch ex As Exception
            frmMDIParent.ShowStatusMessage("Fail to refresh ccs device. check the log.")
        End Try
    End Function

End Class
