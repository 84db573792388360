' Walks the user through a wizard that registers this device with the CCS service, loads the
' personnel record, the provider's services and the local supervisor users, and then writes the
' chosen values into the local database. Every value gathered along the way lives in one shared
' payload object, and RefreshComponents rebuilds the service clients from it, so the clients must
' be rebuilt after registration supplies the private key. Network and database work runs on a
' background task, while panel and label changes are marshalled through the dispatcher captured at
' load. The step field moves forward one stage per action and unlocks the next panel. Confirming
' writes the user record first, then the centre record, and then restarts the application.
Imports System.Net.Http
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.DeviceRegistration
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Provider
Imports Microsoft.Extensions.Logging
Imports Newtonsoft.Json

Public Class frmKindyManagerCCSActivation
    ''' <summary>
    ''' Captured on Load from the UI thread. Helpers that may run on the background task send their
    ''' control changes through it, so it must be set before UpdateSummary is first called.
    ''' </summary>
    Private uiDispatcher As System.Windows.Threading.Dispatcher
    Private deviceServices As IDeviceServices
    ''' <summary>
    ''' Shared state for the whole wizard. The register click, the network lookups and the radio
    ''' selections fill it, and GetServiceSettings, the summary labels and the final database
    ''' updates read it.
    ''' </summary>
    Private transitionPayload As KindyManagerTransitionPayload = New KindyManagerTransitionPayload()
    ''' <summary>
    ''' ShowNextStep moves this forward one stage at a time and ResetForms sets it back to Step1.
    ''' </summary>
    Private currentStep As KindyManagerTransitionSteps = KindyManagerTransitionSteps.Step1

    Private authClient As IAuthClient
    Private accountManagementClient As AccountManagementClient

    ''' <summary>
    ''' Calling UpdateSummary here writes the empty payload into the summary labels. The three link
    ''' buttons share one handler that opens the string stored in each button's Tag.
    ''' </summary>
    Private Sub frmCCSKindyManagerActivationWizard_Load(sender As Object, e As EventArgs) Handles Me.Load
        pnTransparentPanel.BringToFront()
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher

        UpdateSummary()

        AddHandler btnProdaLogin.Click, AddressOf LinksAccess_Click
        AddHandler btnProviderEntryPointLogin.Click, AddressOf LinksAccess_Click
        AddHandler btnKindyManagerSite.Click, AddressOf LinksAccess_Click
    End Sub

    ''' <summary>
    ''' Rebuilds all three clients from the current payload, each with its own HttpClient. It runs
    ''' once before registration, when there is no key yet, and again afterwards, so the later calls
    ''' carry the private key from the registration result.
    ''' </summary>
    Private Sub RefreshComponents()
        Dim config As CCSServiceConfiguration = GetServiceSettings()

        Me.authClient = New AuthClient(config, HttpClientFactory.Create())
        deviceServices = New DeviceServices(config, HttpClientFactory.Create(), Me.authClient)
        accountManagementClient = New AccountManagementClient(HttpClientFactory.Create(), config, authClient, Bootstrap.Container.Resolve(Of ILoggerFactory)())
    End Sub

    ''' <summary>
    ''' Attached to each service radio button's CheckedChanged. The Tag holds the ServiceDetail set
    ''' in LoadProviderServices, and its id and name are copied into the payload after the wizard
    ''' advances.
    ''' </summary>
    Private Sub ServiceSelected(sender As Object, e As EventArgs)
        ShowNextStep()

        Dim serviceDetail As ServiceDetail = DirectCast(DirectCast(sender, RadioButton).Tag, ServiceDetail)
        transitionPayload.ServiceId = serviceDetail.ServiceId
        transitionPayload.ServiceName = serviceDetail.Name

        UpdateSummary()
    End Sub

    ''' <summary>
    ''' Same pattern as ServiceSelected. Here the Tag holds the (id, display name) tuple built by
    ''' GetKindyManagerUsers.
    ''' </summary>
    Private Sub UserSelected(sender As Object, e As EventArgs)
        ShowNextStep()

        Dim kindyManagerUser As Tuple(Of String, String) = DirectCast(DirectCast(sender, RadioButton).Tag, Tuple(Of String, String))
        transitionPayload.KindyManagerUserId = kindyManagerUser.Item1
        transitionPayload.KindyManagerUserName = kindyManagerUser.Item2

        UpdateSummary()
    End Sub

    ''' <summary>
    ''' Checks the five required boxes in turn, trimming each filled value in place and colouring
    ''' each empty box MistyRose. Every problem is collected first, so one message lists them all.
    ''' For example, an empty provider ID and an empty device name give a two-line message and a
    ''' result of False.
    ''' </summary>
    Private Function ValidadeInputs() As Boolean
        Dim issues As New List(Of String)

        If String.IsNullOrEmpty(txtProviderId.Text) Then
            issues.Add(" - Provider ID is required.")
            txtProviderId.BackColor = Color.MistyRose
        Else
            txtProviderId.Text = txtProviderId.Text.Trim()
            txtProviderId.BackColor = Color.White
        End If

        If String.IsNullOrEmpty(txtPersonnelId.Text) Then
            issues.Add(" - Personnel ID is required.")
            txtPersonnelId.BackColor = Color.MistyRose
        Else
            txtPersonnelId.Text = txtPersonnelId.Text.Trim()
            txtPersonnelId.BackColor = Color.White
        End If

        If String.IsNullOrEmpty(txtDeviceName.Text) Then
            issues.Add(" - Device name is required.")
            txtDeviceName.BackColor = Color.MistyRose
        Else
            txtDeviceName.Text = txtDeviceName.Text.Trim()
            txtDeviceName.BackColor = Color.White
        End If

        If String.IsNullOrEmpty(txtProdaOrgId.Text) Then
            issues.Add(" - PRODA Org Id is required.")
            txtProdaOrgId.BackColor = Color.MistyRose
        Else
            txtProdaOrgId.Text = txtProdaOrgId.Text.Trim()
            txtProdaOrgId.BackColor = Color.White
        End If

        If String.IsNullOrEmpty(txtActivationCode.Text) Then
            issues.Add(" - The device activation code is required.")
            txtActivationCode.BackColor = Color.MistyRose
        Else
            txtActivationCode.Text = txtActivationCode.Text.Trim()
            txtActivationCode.BackColor = Color.White
        End If

        If issues.Count > 0 Then
            MessageBox.Show(String.Join(Environment.NewLine, issues), "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the overlay that Load brought to the front and clears its status text. Invoke lets
    ''' both the UI thread and the background task call this.
    ''' </summary>
    Private Sub ShowProgressPanel()
        uiDispatcher.Invoke(Sub()
                                pnTransparentPanel.Visible = True
                                lblProgressingStatus.Text = String.Empty
                            End Sub)
    End Sub

    Private Sub HideProgressPanel()
        uiDispatcher.Invoke(Sub()
                                pnTransparentPanel.Visible = False
                                lblProgressingStatus.Text = String.Empty
                            End Sub)
    End Sub

    ''' <summary>
    ''' Invoke blocks the calling task until the label has been updated, so status messages appear
    ''' in the order the steps run.
    ''' </summary>
    Private Sub UpdateProgressStatusMessage(message As String)
        uiDispatcher.Invoke(Sub()
                                lblProgressingStatus.Text = message
                            End Sub)
    End Sub


    ''' <summary>
    ''' Copies every payload field into the summary labels. Composite labels join id and name with "
    ''' - ", so service 123 named "Main" shows "123 - Main", and an empty payload shows just " - ".
    ''' </summary>
    Private Sub UpdateSummary()
        uiDispatcher.Invoke(Sub()
                                lblSummaryActivationCode.Text = transitionPayload.ActivationCode
                                lblSummaryDeviceName.Text = transitionPayload.DeviceName
                                lblSummaryPersonnelId.Text = String.Format("{0} - {1} {2}", transitionPayload.PersonnelId,
                                                                           transitionPayload.PersonnelFirstName, transitionPayload.PersonnelLastName)
                                lblSummaryProviderId.Text = transitionPayload.ProviderId
                                lblSummaryService.Text = String.Format("{0} - {1}", transitionPayload.ServiceId, transitionPayload.ServiceName)
                                lblSummaryKMUser.Text = String.Format("{0} - {1}", transitionPayload.KindyManagerUserId, transitionPayload.KindyManagerUserName)
                                lblSummaryProdaOrgId.Text = transitionPayload.ProdaOrgId
                            End Sub)
    End Sub

    ''' <summary>
    ''' Advances one stage and unlocks the controls for the stage it enters. Step1 to Step2 locks
    ''' the first panel and shows the second, Step2 to Step3 shows the third, and Step3 to
    ''' Confirmation enables the confirm button.
    ''' </summary>
    Private Sub ShowNextStep()
        Dim nextStep As KindyManagerTransitionSteps

        Select Case currentStep
            Case KindyManagerTransitionSteps.Step1
                nextStep = KindyManagerTransitionSteps.Step2
                pnStep1.Enabled = False
                pnStep2.Visible = True
                pnStep2.Enabled = True
            Case KindyManagerTransitionSteps.Step2
                nextStep = KindyManagerTransitionSteps.Step3
                pnStep3.Enabled = True
                pnStep3.Visible = True
            Case KindyManagerTransitionSteps.Step3
                nextStep = KindyManagerTransitionSteps.Confirmation
                btnConfirm.Enabled = True
        End Select

        currentStep = nextStep
    End Sub

    ''' <summary>
    ''' Clears the inputs, the payload and the summary, and returns the panels and the step field to
    ''' their starting state. The radio buttons already built stay inside their panels, which are
    ''' only hidden.
    ''' </summary>
    Private Sub ResetForms()
        txtPersonnelId.Text = String.Empty
        txtProdaOrgId.Text = String.Empty
        txtProviderId.Text = String.Empty
        txtActivationCode.Text = String.Empty
        txtDeviceName.Text = String.Empty

        transitionPayload.Reset()
        UpdateSummary()

        pnStep1.Enabled = True
        pnStep2.Visible = False
        pnStep3.Visible = False
        btnConfirm.Enabled = False

        currentStep = KindyManagerTransitionSteps.Step1
    End Sub

    ''' <summary>
    ''' Asks first only when a device registration is held, because restarting throws it away and a
    ''' new activation code would then be needed.
    ''' </summary>
    Private Sub btnRestart_Click(sender As Object, e As EventArgs) Handles btnRestart.Click
        If transitionPayload.DeviceRegistration IsNot Nothing Then
            If Me.ShowConfirm(String.Format("You will need to generate a new Device Activation Code at PRODA Web Site.{0}Do you with to continue?", Environment.NewLine), "Confirmation") = DialogResult.Yes Then
                ResetForms()
            End If
        Else
            ResetForms()
        End If
    End Sub

    ''' <summary>
    ''' Builds the client configuration from the payload. The private key stays Nothing until
    ''' registration succeeds, and the endpoint addresses come from the application settings.
    ''' </summary>
    Private Function GetServiceSettings() As CCSServiceConfiguration
        Dim service As New CCSServiceConfiguration() With {
            .DeviceName = transitionPayload.DeviceName,
            .PersonnelId = transitionPayload.PersonnelId,
            .ProdaOrgId = transitionPayload.ProdaOrgId,
            .ProviderId = transitionPayload.ProviderId,
            .RSAPrivateKeyXml = If(transitionPayload.DeviceRegistration?.PrivateRSAKeysXml, Nothing)
        }
        service.UrlCatalog.AccessTokenEndpointUrl = New Uri(My.Settings.KM_CCS_AccessTokenEndpointUrl)
        service.UrlCatalog.DeviceRegistrationEndpointUrl = New Uri(My.Settings.KM_CCS_DeviceRegistrationEndpointUrl)
        service.UrlCatalog.RestEndpointUrl = New Uri(My.Settings.KM_CCS_RestEndpointUrl)

        ' The test flag overrides every endpoint, the process mode and the client id. Otherwise
        ' the catalog keeps the addresses from the settings.
        If My.Settings.KM_CCS_IsTestEnvironment Then
            service.UrlCatalog.SOAPEndpointUrl = New Uri("https://test.2.wsp.humanservices.gov.au")
            service.UrlCatalog.AccessTokenEndpointUrl = New Uri(My.Settings.KM_CCS_TestAccessTokenEndpointUrl)
            service.UrlCatalog.DeviceRegistrationEndpointUrl = New Uri(My.Settings.KM_CCS_TestDeviceRegistrationEndpointUrl)
            service.UrlCatalog.RestEndpointUrl = New Uri(My.Settings.KM_CCS_TestRestEndpointUrl)

            service.ProcessMode = "R"
            service.ClientId = "YOUR_CLIENT_ID"
        End If

        Return service
    End Function

    ''' <summary>
    ''' Starts a process for the string held in the clicked button's Tag.
    ''' </summary>
    Private Sub LinksAccess_Click(sender As Object, e As EventArgs)
        Process.Start(New ProcessStartInfo(CStr(DirectCast(sender, Button).Tag)))
    End Sub


    ''' <summary>
    ''' ShowNextStep relies on this order to move from one stage to the next.
    ''' </summary>
    Private Enum KindyManagerTransitionSteps
        Step1
        Step2
        Step3
        Confirmation
    End Enum

    ''' <summary>
    ''' Holds everything gathered during one run of the wizard. Reset sets the strings to
    ''' String.Empty rather than Nothing, so the summary labels show blank text, and clears the
    ''' registration and birth date to Nothing.
    ''' </summary>
    Private Class KindyManagerTransitionPayload
        Public Property ProviderId As String
        Public Property ServiceId As String
        Public Property ProdaOrgId As String
        Public Property PersonnelId As String

        Public Property PersonnelFirstName As String
        Public Property PersonnelLastName As String
        Public Property PersonnelDateOfBirth As DateTime?
        Public Property PersonnelRoles As String

        Public Property DeviceName As String
        Public Property DeviceRegistration As RegistrationDeviceResult
        Public Property KindyManagerUserId As String
        Public Property KindyManagerUserName As String
        Public Property ActivationCode As String
        Public Property ServiceName As String

        Public Sub Reset()
            ProviderId = String.Empty
            ServiceId = String.Empty
            ProdaOrgId = String.Empty
            PersonnelId = String.Empty
            DeviceName = String.Empty

            DeviceRegistration = Nothing
            ActivationCode = String.Empty
            KindyManagerUserId = String.Empty
            ServiceName = String.Empty
            KindyManagerUserName = String.Empty

            PersonnelDateOfBirth = Nothing
            PersonnelFirstName = String.Empty
            PersonnelLastName = String.Empty
            PersonnelRoles = String.Empty
        End Sub
    End Class

    ''' <summary>
    ''' Validates the inputs, loads them into a fresh payload, rebuilds the clients and runs
    ''' ProcessStepOne on the thread pool. Any exception from the lookups ends up in the red status
    ''' label. The Finally hides the overlay and re-enables the button whether or not the run
    ''' succeeded.
    ''' </summary>
    Private Async Sub btnRegisterDevice_Click(sender As Object, e As EventArgs) Handles btnRegisterDevice.Click
        lblStep1Status.Text = String.Empty
        lblStep1Status.ForeColor = Color.Black

        If Not ValidadeInputs() Then
            Exit Sub
        End If

        btnRegisterDevice.Enabled = False
        ' Lets the disabled button repaint before the work starts.
        Application.DoEvents()

        Try
            ' Resetting first keeps values from an earlier attempt, including a previous
            ' registration, out of this run.
            transitionPayload.Reset()
            transitionPayload.PersonnelId = txtPersonnelId.Text
            transitionPayload.ProdaOrgId = txtProdaOrgId.Text
            transitionPayload.ProviderId = txtProviderId.Text
            transitionPayload.ActivationCode = txtActivationCode.Text
            transitionPayload.DeviceName = txtDeviceName.Text

            RefreshComponents()
            UpdateSummary()

            ShowProgressPanel()
            Await Task.Run(AddressOf ProcessStepOne)
        Catch ex As Exception
            lblStep1Status.ForeColor = Color.Red
            lblStep1Status.Text = ex.Message
        Finally
            HideProgressPanel()
            btnRegisterDevice.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Each stage depends on the one before it. Registration yields the private key, and
    ''' RefreshComponents puts that key into the clients before the personnel and provider calls. A
    ''' throw at any stage stops the sequence and reaches btnRegisterDevice_Click.
    ''' </summary>
    Private Async Function ProcessStepOne() As Task
        UpdateProgressStatusMessage("Registering the device.")
        Await RegisterDevice()

        RefreshComponents()
        UpdateProgressStatusMessage("Loading personnel details.")
        Await LoadPersonnelDetails()

        UpdateProgressStatusMessage("Loading provider's services.")
        Await LoadProviderServices()

        UpdateProgressStatusMessage("Loading Kindy Manager users.")
        Await LoadKindyManagerUsers()

        ' Goes through the dispatcher because ShowNextStep changes panel state. Here it moves the
        ' wizard from Step1 to Step2.
        uiDispatcher.Invoke(AddressOf ShowNextStep)
        UpdateSummary()
    End Function

    ''' <summary>
    ''' Sends the activation code, device name and org id to the registration service. The result is
    ''' stored only when the device reports activated; otherwise an exception is thrown instead.
    ''' </summary>
    Private Async Function RegisterDevice() As Task
        Dim payload As New RegistrationDevicePayload With {
            .ActivationCode = txtActivationCode.Text,
            .DeviceName = txtDeviceName.Text,
            .PRODAOrgId = txtProdaOrgId.Text
        }

        Dim response As RegistrationDeviceResult = Await deviceServices.RegisterDeviceAsync(payload)
        If Not response.IsDeviceActivated Then
            ' Builds one line per returned error, using the mapped text when the key is known and
            ' the server's text otherwise. For example, an unmapped key K with message M gives the
            ' line "K - M".
            Throw New Exception(String.Join(Environment.NewLine, response.ErrorMessage?.Select(Function(er) String.Format("{0} - {1}", er.Key, CCSConstants.PRODAErrorCodesMapping.GetOrDefault(er.Key, er.Value)))))
        End If

        transitionPayload.DeviceRegistration = response
    End Function

    ''' <summary>
    ''' Throws when the provider has no services, so the user never reaches step two with an empty
    ''' list. The radio buttons are created through the dispatcher because they are controls, and
    ''' any earlier list is replaced.
    ''' </summary>
    Private Async Function LoadProviderServices() As Task
        Dim serviceDetails As IEnumerable(Of ServiceDetail) = Await GetProviderServices()

        If serviceDetails Is Nothing OrElse serviceDetails.Count = 0 Then
            Throw New Exception("We could not find any service under this provider. Please check the provider ID and try again.")
        End If

        uiDispatcher.Invoke(Sub()
                                pnServiceOptions.Controls.Clear()

                                For Each service As ServiceDetail In serviceDetails
                                    Dim ServiceRadioButton As New RadioButton()
                                    ServiceRadioButton.Text = service.Name
                                    ServiceRadioButton.Tag = service
                                    ServiceRadioButton.AutoSize = False
                                    ServiceRadioButton.Width = 250

                                    AddHandler ServiceRadioButton.CheckedChanged, AddressOf ServiceSelected

                                    pnServiceOptions.Controls.Add(ServiceRadioButton)
                                Next
                            End Sub)
    End Function

    ''' <summary>
    ''' Same pattern as LoadProviderServices, for local supervisor users. It is also called from the
    ''' reload link on the UI thread.
    ''' </summary>
    Private Async Function LoadKindyManagerUsers() As Task
        Dim users As List(Of Tuple(Of String, String)) = Await GetKindyManagerUsers()

        ' GetKindyManagerUsers always returns a list, so a count check is enough here.
        If users.Count = 0 Then
            Throw New Exception("We do not found any Kindy Manager with supervisor access to be linked. Please add a new user and try again.")
        End If

        uiDispatcher.Invoke(Sub()
                                pnUserOptions.Controls.Clear()

                                For Each user As Tuple(Of String, String) In users
                                    Dim btn As New RadioButton()
                                    btn.Text = user.Item2
                                    btn.Tag = user
                                    btn.AutoSize = False
                                    btn.Width = 200

                                    AddHandler btn.CheckedChanged, AddressOf UserSelected

                                    pnUserOptions.Controls.Add(btn)
                                Next
                            End Sub)
    End Function

    ''' <summary>
    ''' Roles are stored as a comma-joined list of their types; two roles of type A and B become
    ''' "A,B".
    ''' </summary>
    Private Async Function LoadPersonnelDetails() As Task
        Dim personnel As CCSPersonnel = Await GetPersonnelDetails()

        transitionPayload.PersonnelFirstName = personnel.FirstName
        transitionPayload.PersonnelLastName = personnel.LastName
        transitionPayload.PersonnelRoles = String.Join(",", personnel.Roles.Select(Function(role) role.Type))
    End Function


    ''' <summary>
    ''' Reads only supervisor users from the local database. The ID passes through String.Format, so
    ''' a numeric key becomes text, while the combined name is read with GetString.
    ''' </summary>
    Private Async Function GetKindyManagerUsers() As Task(Of List(Of Tuple(Of String, String)))
        Const sql As String = "Select ID, FirstName + ' ' + Surname as Name From UserDetails Where Supervisor = True"
        Dim result As New List(Of Tuple(Of String, String))()
        Using connection As New System.Data.OleDb.OleDbConnection(modPublicVars.gblConnectionString)
            Using comm As OleDb.OleDbCommand = connection.CreateCommand()
                comm.CommandText = sql

                Await connection.OpenAsync()

                Using reader As Common.DbDataReader = Await comm.ExecuteReaderAsync()
                    While Await reader.ReadAsync()
                        result.Add(New Tuple(Of String, String)(String.Format("{0}", reader(0)), reader.GetString(1)))
                    End While
                End Using
            End Using
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Requests the provider with its services expanded. A Nothing result means no provider was
    ''' found, which is reported together with the id that was used.
    ''' </summary>
    Private Async Function GetProviderServices() As Task(Of IEnumerable(Of ServiceDetail))
        Dim provider As CCSProvider = Await accountManagementClient.GetProviderAsync(transitionPayload.ProviderId, FluentExpandOptions.Create().[To]("Service"))
        If provider Is Nothing Then
            Throw New Exception(String.Format("Invalid CCS Provider ID {0}. Not Found", transitionPayload.ProviderId))
        End If

        Return provider.Services
    End Function

    ''' <summary>
    ''' Filters by both provider id and person id and takes the first match. An empty result raises
    ''' an exception that the register click shows in its status label.
    ''' </summary>
    Private Async Function GetPersonnelDetails() As Task(Of CCSPersonnel)
        Dim filters As PersonnelDataFilter = DataFilter.Create(Of PersonnelDataFilter)().WithProviderId(transitionPayload.ProviderId).WithPersonId(transitionPayload.PersonnelId)
        Dim personnels As IEnumerable(Of CCSPersonnel) = Await accountManagementClient.GetPersonnelsAsync(filters, Nothing)

        If personnels.Any() Then
            Return personnels.FirstOrDefault
        Else
            Throw New Exception(String.Format("Personnel ID {0} is invalid or is not a CCS User with Management and Control access. Please check again. You might need to generate the Activation Code again.", transitionPayload.PersonnelId))
        End If
    End Function

    ''' <summary>
    ''' Disables the whole split container while the user record, and then the centre record, are
    ''' written on a background task. Only after both succeed does it show the success message and
    ''' call Utils.Restart. Any error appears in a message box, and the controls are re-enabled.
    ''' </summary>
    Private Async Sub btnConfirm_Click(sender As Object, e As EventArgs) Handles btnConfirm.Click
        SplitContainer1.Enabled = False
        Me.UseWaitCursor = True
        Application.DoEvents()

        Try
            Await Task.Run(Async Function()
                               Await UpdateUserDetails()
                               Await UpdateCentreDetails()
                           End Function)

            MessageBox.Show(String.Format("Well done !!! Now Kindy Manager can talk with CCS System.{0}Just one more step, Kindy Manager needs to restart to apply the settings.", Environment.NewLine), "Awesome news for you", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Utils.Restart()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            SplitContainer1.Enabled = True
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Has no Where clause, so the values apply to every row of CentreDetails, and zero affected
    ''' rows is treated as failure.
    ''' </summary>
    Private Async Function UpdateCentreDetails() As Task
        Const sql As String = "Update CentreDetails Set
                                 CCSProviderId = @ProviderId
                                ,CCSDeviceName = @DeviceName
                                ,CCSDeviceRegistrationStatus = @RegistrationStatus
                                ,CCSDeviceExpiryOn = @DeviceExpiryOn
                                ,CCSDeviceKeyExpiryOn = @DeviceKeyExpiryOn
                                ,CCSRSAPrivateKeyXML = @PrivateKey
                                ,CCSPRODAOrgId = @ProdaId
                                ,ServiceId = @ServiceId"

        Using connection As New System.Data.OleDb.OleDbConnection(modPublicVars.gblConnectionString)
            Using comm As OleDb.OleDbCommand = connection.CreateCommand()
                ' OLE DB binds parameters by position rather than by name, so the order of these
                ' AddWithValue calls must match the placeholder order in the SQL.
                comm.Parameters.AddWithValue("@ProviderId", transitionPayload.ProviderId)
                comm.Parameters.AddWithValue("@DeviceName", transitionPayload.DeviceRegistration.DeviceName)
                comm.Parameters.AddWithValue("@RegistrationStatus", "Activated")
                comm.Parameters.AddWithValue("@DeviceExpiryOn", transitionPayload.DeviceRegistration.DeviceExpiryOn)
                comm.Parameters.AddWithValue("@DeviceKeyExpiryOn", transitionPayload.DeviceRegistration.KeyExpiryOn)
                comm.Parameters.AddWithValue("@PrivateKey", transitionPayload.DeviceRegistration.PrivateRSAKeysXml)
                comm.Parameters.AddWithValue("@ProdaId", transitionPayload.ProdaOrgId)
                comm.Parameters.AddWithValue("@ServiceId", transitionPayload.ServiceId)


                comm.CommandText = sql

                Await connection.OpenAsync()

                ' Runs synchronously on the already opened connection. A result of zero means no
                ' row was written.
                If comm.ExecuteNonQuery = 0 Then
                    Throw New System.InvalidOperationException("We could not update the centre details, please try again or contact the support.")
                End If
            End Using
        End Using
    End Function

    Private Async Function UpdateUserDetails() As Task
        Const sql As String = "Update UserDetails Set CCSPersonnelId = @PersonnelId
                                ,CCSFirstname = @Firstname
                                ,CCSLastname = @Lastname
                                ,CCSRoles = @Roles 
                            Where Id = @UserId"

        Using connection As New System.Data.OleDb.OleDbConnection(modPublicVars.gblConnectionString)
            Using comm As OleDb.OleDbCommand = connection.CreateCommand()
                comm.Parameters.AddWithValue("@PersonnelId", transitionPayload.PersonnelId)
                comm.Parameters.AddWithValue("@Firstname", transitionPayload.PersonnelFirstName)
                comm.Parameters.AddWithValue("@Lastname", transitionPayload.PersonnelLastName)
                comm.Parameters.AddWithValue("@Roles", transitionPayload.PersonnelRoles)
                comm.Parameters.AddWithValue("@UserId", transitionPayload.KindyManagerUserId)

                comm.CommandText = sql

                Await connection.OpenAsync()

                ' Zero rows means no local user has that id, so the centre update that follows
                ' does not run.
                If comm.ExecuteNonQuery = 0 Then
                    Throw New System.InvalidOperationException("We could not update the user details, please try again or contact the support.")
                End If
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Rebuilds the user radio buttons from the database, for example after a supervisor has been
    ''' added.
    ''' </summary>
    Private Async Sub lkReloadKMUsers_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkReloadKMUsers.LinkClicked
        Await LoadKindyManagerUsers()
    End Sub
End Class
