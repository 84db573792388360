' Manages the payment, mail and device parts of the centre details form: logo and signature
' clearing, a funding calculator, the payment gateway choice with its stored credentials,
' uploading bank or card details, the mail service choice, centre-wide flags and the device
' registration display. The value read from the checked radio button in pnPaymentTypes or
' pnMailTypes picks a branch in LoadPaymentTypes or LoadMailType. That branch shows one group box
' and fills it from the PaymentGatewaySettings table or from the user email settings objects. The
' save methods write those values back, then call Bootstrap to re-register payment gateways or
' email services. Upload status text goes through dispUI, which the load handler captures, so the
' load handler must run before any status update.
Imports System.Windows.Threading
Imports VALLANOR.CCS
Imports KindyManager.Modules.CentreDetails
Imports EVNEFEN.CCMSServiceReference
Imports EVNEFEN.EziPaymentsV3_5Demo
Imports Autofac

Partial Public Class frmCentreDetails
    Inherits System.Windows.Forms.Form

    Private Sub btnClearLogoLogin_Click(sender As Object, e As EventArgs) Handles btnClearLogoLogin.Click
        ' The picture is cleared first, so the row receives Nothing rather than the old path.
        Me.pbLoginScreen.ImageLocation = Nothing
        ' With no current row, only the picture box is cleared locally, though the online logo is
        ' still cleared below.
        If Not curr_row Is Nothing Then
            curr_row("LogonImagePath") = Me.pbLoginScreen.ImageLocation

        End If
        ' A failure on the online server only shows a message. The local picture and row value
        ' stay cleared, so the two can disagree until the logo is cleared again.
        Try
            bookManager.ClearCentreLogo()

        Catch ex As Exception

            MsgBox("Error clearing logo on online server", MsgBoxStyle.OkOnly, "Error")
        End Try


    End Sub

    Private Sub btnClearLogoSignature_Click(sender As Object, e As EventArgs) Handles btnClearLogoSignature.Click
        Me.pbSignature.ImageLocation = Nothing
        ' The signature is cleared only locally. Unlike the login logo, no online call is made
        ' here.
        If Not curr_row Is Nothing Then curr_row("SigPath") = Me.pbSignature.ImageLocation

    End Sub

    Private Sub butCalculator_Click(sender As Object, e As EventArgs) Handles butCalculator.Click
        Try
            ' Per session is half the weekly figure. Example: yearly 5200 over 52 weeks gives 100
            ' per week and 50 per session. Any exception, such as one from the division or the
            ' conversions, falls to the numeric-entry message below.
            Me.txtKFundingAmountAllocatedPerSession.Text = DecCheck(Me.txtKFundingYearlyAmount.Text) / NumCheck(Me.txtKFundingWeeksPerYear.Text) / 2
            Me.txtKFundingAmountAllocatedPerWeek.Text = DecCheck(Me.txtKFundingYearlyAmount.Text) / NumCheck(Me.txtKFundingWeeksPerYear.Text)
            Return
        Catch ex As Exception
            MsgBox("All Entries Have To be Numeric", MsgBoxStyle.OkOnly, "Invalid Entry - Gus")
            Return
        End Try
    End Sub


    Private Sub frmCentreDetails_Load(sender As Object, e As EventArgs)
        ' Captured on the thread running the load handler, so later status updates from
        ' UpdateEziDebitStatusMessage are marshalled back to it.
        dispUI = Dispatcher.CurrentDispatcher
        bookManager = New KmApi.OnlineBookingsManager(Nothing)
        ' For a support (super user) login the fields below stay editable even after transactions.
        If Not clsCentreDetails.IsSuperUser Then


            'if ccms transactions have accurred keys cant be reassigned
            If clsCentreDetails.CCMSTransactionsHaveAccurred Then
                ' Once transactions exist, the approval IDs, dates, credentials and centre type
                ' are locked for normal users. Nothing in this handler re-enables them.
                txtLDCApprID.Enabled = False
                txtASCApprID.Enabled = False
                txtBSCApprID.Enabled = False
                txtVACApprID.Enabled = False
                txtCCMSUserName.Enabled = False
                txtCCMSPassword.Enabled = False
                cmbCentreType.Enabled = False

                txtLDCApprDate.Enabled = False
                txtASCApprDate.Enabled = False
                txtBSCApprDate.Enabled = False
                txtVACApprDate.Enabled = False
            End If

        End If
    End Sub

    Private Sub rbBankAccount_Click(sender As Object, e As EventArgs) Handles rbBankAccount.Click
        ' Bank and card group boxes are kept mutually exclusive. Checking one hides the other.
        gbCCDetails.Visible = Not rbBankAccount.Checked
        gbBankDetails.Visible = rbBankAccount.Checked
    End Sub

    Private Sub rbCreditCard_Click(sender As Object, e As EventArgs) Handles rbCreditCard.Click
        gbBankDetails.Visible = Not rbCreditCard.Checked
        gbCCDetails.Visible = rbCreditCard.Checked
    End Sub

    Private Function UpdateEziDebitBankDetails() As Boolean
        UpdateEziDebitStatusMessage("Uploading the payment details...")
        ' The service address comes from application settings, so the endpoint changes without
        ' code changes.
        Dim client = New EziPaymentsV3_5Demo.PCIService(My.Settings.KM5_EziPayPaymentsV3_5_PCIService)

        ' Only the checked method is uploaded. If neither radio button is checked, nothing is sent
        ' and the status stays at the uploading message.
        If rbBankAccount.Checked Then
            Try
                ' The customer is identified by clsCentreDetails.EziDebitCustomerId, and the
                ' logged-in user's full name is passed as the last argument.
                Dim Response = client.EditCustomerBankAccount("YOUR_EZIDEBIT_DIGITAL_KEY", clsCentreDetails.EziDebitCustomerId, Nothing, txtBankAccName.Text, txtBSB.Text, txtBankAccNo.Text, "YES", $"{clsCentreDetails.KMLoginFirstName} {clsCentreDetails.KMLoginLastName}")
                ' An Error value of 0 is treated as success. Any other value shows the service's
                ' own ErrorMessage in red.
                If Response.Error = 0 Then
                    UpdateEziDebitStatusMessage("Bank details updated", Color.DarkGreen)
                Else
                    UpdateEziDebitStatusMessage(Response.ErrorMessage, Color.DarkRed)
                End If
            Catch ex As Exception
                UpdateEziDebitStatusMessage(ex.Message, Color.DarkRed)
            End Try
        ElseIf rbCreditCard.Checked Then
            Try
                ' Spaces are stripped from the card number before sending, matching the length
                ' check in ValidadeCustomerPaymentDetails. CInt on non-numeric expiry text throws
                ' and is reported through the catch block.
                Dim Response = client.EditCustomerCreditCard("YOUR_EZIDEBIT_DIGITAL_KEY", clsCentreDetails.EziDebitCustomerId, Nothing, txtCCName.Text, txtCCNo.Text.Replace(" ", ""), CInt(txtCCExpiryYear.Text), CInt(txtCCExpiryMonth.Text), "YES", $"{clsCentreDetails.KMLoginFirstName} {clsCentreDetails.KMLoginLastName}")
                If Response.Error = 0 Then
                    UpdateEziDebitStatusMessage("Credit card details updated", Color.DarkGreen)
                Else
                    UpdateEziDebitStatusMessage(Response.ErrorMessage, Color.DarkRed)
                End If
            Catch ex As Exception
                UpdateEziDebitStatusMessage(ex.Message, Color.DarkRed)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Collects every problem instead of stopping at the first, then shows them together in one
    ''' dialog. Example: an empty card name and a two-digit year such as 25 give two lines, and the
    ''' result is False.
    ''' </summary>
    Private Function ValidadeCustomerPaymentDetails() As Boolean
        Dim messages = New List(Of String)

        If rbBankAccount.Checked Then
            If String.IsNullOrEmpty(txtBankAccName.Text) Then messages.Add(" - Bank account name is required.")
            If String.IsNullOrEmpty(txtBSB.Text) Then messages.Add(" - Bank account BSB is required.")
            If String.IsNullOrEmpty(txtBankAccNo.Text) Then messages.Add(" - Bank account number is required.")
        ElseIf rbCreditCard.Checked Then
            If String.IsNullOrEmpty(txtCCName.Text) Then messages.Add(" - Card name is required.")
            If String.IsNullOrEmpty(txtCCNo.Text) Then
                messages.Add(" - Card number is required.")
            Else
                ' Only the length is checked after removing spaces. For example, four groups of
                ' four digits separated by spaces pass with length 16.
                If txtCCNo.Text.Replace(" ", "").Length <> 16 Then
                    messages.Add(" - Card number invalid.")
                End If
            End If

            If String.IsNullOrEmpty(txtCCExpiryMonth.Text) Then messages.Add(" - Card expiry month is required.")

            If String.IsNullOrEmpty(txtCCExpiryYear.Text) Then
                messages.Add(" - Card expiry year is required.")
            Else
                ' Requires four characters, so a two-digit year is rejected even though it is
                ' non-empty.
                If txtCCExpiryYear.Text.Replace(" ", "").Length <> 4 Then
                    messages.Add(" - Card expiry year invalid.")
                End If
            End If
        Else
            ' Reached when neither bank nor card is selected, which always fails validation.
            messages.Add(" - Selected the payment method.")
        End If

        If messages.Count > 0 Then
            MessageBox.Show($"Please check the messages below:{Environment.NewLine}{String.Join(Environment.NewLine, messages)}")
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub UpdateEziDebitStatusMessage(ByVal text As String)
        ' Convenience overload that uses black, for in-progress messages.
        UpdateEziDebitStatusMessage(text, Color.Black)
    End Sub

    Private Sub UpdateEziDebitStatusMessage(ByVal text As String, ByVal color As Color)
        ' Make sure that the Label is updated on the UI thread.
        dispUI.Invoke(Sub()
                          lblEziDebitStatus.ForeColor = color
                          lblEziDebitStatus.Text = text
                      End Sub)
    End Sub

    Private Sub chkCCSTestEnvironment_Click(sender As Object, e As EventArgs) Handles chkCCSTestEnvironment.Click
        ' By the time Click fires the checkbox has already toggled, so Checked holds the state the
        ' user asked for.
        If Me.ShowConfirm($"Do you like to {If(chkCCSTestEnvironment.Checked, "switch off", "switch on")} the CCS Test Environment?", "Confirmation") = DialogResult.Yes Then
            ' The new state is saved before the restart so the next start reads it.
            My.Settings.KM_CCS_IsTestEnvironment = chkCCSTestEnvironment.Checked
            My.Settings.Save()
            MessageBox.Show("Kindy Manager needs to be restarted.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Utils.Restart()
        Else
            ' On refusal the checkbox is set back from the stored setting, undoing the toggle.
            chkCCSTestEnvironment.Checked = My.Settings.KM_CCS_IsTestEnvironment
        End If
    End Sub

    Private Sub chkDisplayCCMSToolBar_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisplayCCMSToolBar.CheckedChanged
        ' Visibility follows clsCentreDetails.ShowCCMSToolbar rather than the checkbox's own
        ' Checked value, so the three items change only as far as that property has already been
        ' updated.
        frmMDIParent.tlsCCMS.Visible = clsCentreDetails.ShowCCMSToolbar
        frmMDIParent.FamilyStatementsToolStripMenuItem.Visible = clsCentreDetails.ShowCCMSToolbar
        frmMDIParent.EOWReportToolStripMenuItem.Visible = clsCentreDetails.ShowCCMSToolbar
    End Sub


    Private Sub rbEmailOptionUseCentre_Click(sender As Object, e As EventArgs)
        Me.txtSMTPServer.Text = MyUserEmailSettingsCentre.propUserOption1
        Me.txtSMTPPort.Text = MyUserEmailSettingsCentre.propUserOption2
        ' SSL is stored as text. Any value not equal to "True" leaves the box unchecked.
        Me.chkSSL.Checked = IIf(MyUserEmailSettingsCentre.propUserOption3 = "True", True, False)
        Me.txtEmailUserName.Text = MyUserEmailSettingsCentre.propUserOption4
        Me.txtEmailPassword.Text = MyUserEmailSettingsCentre.propUserOption5
    End Sub

    Private Sub rbEmailOptionUseMailJet_Click(sender As Object, e As EventArgs)
        Me.txtSMTPServer.Text = MyUserEmailSettingsMailJet.propUserOption1
        Me.txtSMTPPort.Text = MyUserEmailSettingsMailJet.propUserOption2
        Me.chkSSL.Checked = IIf(MyUserEmailSettingsMailJet.propUserOption3 = "True", True, False)
        Me.txtEmailUserName.Text = MyUserEmailSettingsMailJet.propUserOption4
        Me.txtEmailPassword.Text = MyUserEmailSettingsMailJet.propUserOption5
        ' The defaults button is revealed only when IsIxririoPassword is set. Nothing here hides it
        ' again.
        If clsCentreDetails.IsIxririoPassword Then Me.butEmailDefaults.Visible = True
    End Sub

    Private Sub rbEmailOptionUseSendGrid_Click(sender As Object, e As EventArgs)
        Me.txtSMTPServer.Text = MyUserEmailSettingsSendGrid.propUserOption1
        Me.txtSMTPPort.Text = MyUserEmailSettingsSendGrid.propUserOption2
        Me.chkSSL.Checked = IIf(MyUserEmailSettingsSendGrid.propUserOption3 = "True", True, False)
        Me.txtEmailUserName.Text = MyUserEmailSettingsSendGrid.propUserOption4
        Me.txtEmailPassword.Text = MyUserEmailSettingsSendGrid.propUserOption5
        If clsCentreDetails.IsIxririoPassword Then Me.butEmailDefaults.Visible = True
    End Sub


    Private Sub butEmailDefaults_Click(sender As Object, e As EventArgs) Handles butEmailDefaults.Click

    End Sub

    Private Sub btnSendTestEmail_Click(sender As Object, e As EventArgs) Handles btnSendTestEmail.Click
        Try
            Call Save()
            Dim f = New frmTestMail
            f.ShowDialog()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try

    End Sub

    ''' <summary>
    ''' All three gateway group boxes are hidden first, so at most one is visible after the Select.
    ''' An unknown or Nothing type checks the disabled option and leaves every box hidden.
    ''' </summary>
    Private Sub LoadPaymentTypes(ByVal paymentType As String)
        gboxEziDebit.Visible = False
        gboxEzyPay.Visible = False
        gboxChildcareEasyPay.Visible = False

        Select Case paymentType
            Case "ezidebit"
                rbtnPayTypeEziDebit.Checked = True
                gboxEziDebit.Visible = True
                LoadEziDebitSettings()
            Case "ezypay"
                rbtnPayTypeEzyPay.Checked = True
                gboxEzyPay.Visible = True
                LoadEzyPaySettings()
            Case "childcare-easypay"
                rbtnPayTypeChildcareEasyPay.Checked = True
                gboxChildcareEasyPay.Visible = True
                LoadChildcareEasyPaySettings()
            Case Else
                rbtnPayTypeDisabled.Checked = True
        End Select
    End Sub

    Private Sub LoadEziDebitSettings()
        Dim query = String.Format("Select * From PaymentGatewaySettings Where GatewayType = '{0}'", "ezidebit")
        Dim data = gblDBConnector.GetDataTable(query)
        ' When no digitalkey row exists, the null-conditional gives Nothing and String.Format
        ' turns it into an empty string. A DBNull value also formats as empty.
        Dim digitalKey = String.Format("{0}", data.Select(String.Format("SettingKey = '{0}'", "digitalkey")).FirstOrDefault()?("SettingValue"))

        txtEziDebitKey.Text = digitalKey
    End Sub

    Private Sub LoadChildcareEasyPaySettings()
        Dim query = String.Format("Select * From PaymentGatewaySettings Where GatewayType = '{0}'", "childcare-easypay")
        Dim data = gblDBConnector.GetDataTable(query)

        ' Fields are cleared first so values from an earlier load do not remain when a key has no
        ' row.
        txtChildcareEzyPayUsername.Text = ""
        txtChildcareEzyPayPassword.Text = ""
        txtChildcareEzyPayApikey.Text = ""

        ' Rows with unrecognised keys are ignored. If a key appears twice, the later row wins.
        For Each row In data.Rows
            Dim key = String.Format("{0}", row("SettingKey"))
            Dim value = row("SettingValue")

            Select Case key
                Case "username"
                    txtChildcareEzyPayUsername.Text = value
                Case "password"
                    txtChildcareEzyPayPassword.Text = value
                Case "api-key"
                    txtChildcareEzyPayApikey.Text = value
            End Select
        Next
    End Sub

    Private Sub LoadEzyPaySettings()
        Dim query = String.Format("Select * From PaymentGatewaySettings Where GatewayType = '{0}'", "ezypay")
        Dim data = gblDBConnector.GetDataTable(query)

        ' Cleared for the same reason as the other gateway loader, so missing keys show as blank.
        txtEzyPayClientId.Text = ""
        txtEzyPayClientSecret.Text = ""
        txtEzyPayMerchantId.Text = ""
        txtEzyPayUsername.Text = ""
        txtEzyPayPassword.Text = ""

        For Each row In data.Rows
            Dim key = String.Format("{0}", row("SettingKey"))
            Dim value = row("SettingValue")

            Select Case key
                Case "client-id"
                    txtEzyPayClientId.Text = value
                Case "client-secret"
                    txtEzyPayClientSecret.Text = value
                Case "merchant-id"
                    txtEzyPayMerchantId.Text = value
                Case "username"
                    txtEzyPayUsername.Text = value
                Case "password"
                    txtEzyPayPassword.Text = value
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Upserts settings by key for one gateway type. Existing rows are updated, and missing keys
    ''' get new rows tagged with the gateway type. All changes are written in one UpdateTableData
    ''' call.
    ''' </summary>
    Private Sub SavePaymentGatewaySettings(ByVal paymentType As String, ByVal settings As IDictionary(Of String, String))
        Dim query = String.Format("Select * From PaymentGatewaySettings Where GatewayType = '{0}'", paymentType)
        Dim data = gblDBConnector.GetDataTable(query)

        For Each setting In settings
            ' Matching is by SettingKey within the rows already filtered to this gateway type, so
            ' identical keys such as username do not clash across gateways.
            Dim row = data.Select(String.Format("SettingKey = '{0}'", setting.Key)).FirstOrDefault()

            If row Is Nothing Then
                row = data.NewRow()
                row("GatewayType") = paymentType
                row("SettingKey") = setting.Key
                data.Rows.Add(row)
            End If

            row("SettingValue") = setting.Value
        Next

        DatabaseUtils.UpdateTableData(data, "PaymentGatewaySettings", Nothing)
        ' Runs only after the table write, so gateways are re-registered from the newly stored
        ' values.
        Bootstrap.RegisterPaymentGateways()
    End Sub

    Private Sub SavePaymentGatewaySettings()
        Dim paymentType = FormUtils.GetCheckedRadioButtonTagValue(Of String)(pnPaymentTypes, Nothing)

        ' The chosen type is written to CentreDetails and the in-memory copy before any settings
        ' are saved. An empty selection therefore clears the gateway type while keeping the stored
        ' credentials.
        gblDBConnector.ExecuteNonQuery($"Update CentreDetails Set PaymentGatewayType = '{paymentType}'")
        clsCentreDetails.PaymentGatewayType = $"{paymentType}"

        If Not String.IsNullOrEmpty(paymentType) Then
            Dim settings As IDictionary(Of String, String)

            ' Each case builds the same keys that the matching loader reads back, with values
            ' trimmed of surrounding spaces.
            Select Case paymentType
                Case "ezidebit"
                    settings = New Dictionary(Of String, String) From {
                        {"digitalkey", txtEziDebitKey.Text.Trim()}
                    }
                Case "ezypay"
                    settings = New Dictionary(Of String, String) From {
                        {"client-id", txtEzyPayClientId.Text.Trim()},
                        {"client-secret", txtEzyPayClientSecret.Text.Trim()},
                        {"merchant-id", txtEzyPayMerchantId.Text.Trim()},
                        {"password", txtEzyPayPassword.Text.Trim()},
                        {"username", txtEzyPayUsername.Text.Trim()}
                    }
                Case "childcare-easypay"
                    settings = New Dictionary(Of String, String) From {
                        {"username", txtChildcareEzyPayUsername.Text.Trim()},
                        {"password", txtChildcareEzyPayPassword.Text.Trim()},
                        {"api-key", txtChildcareEzyPayApikey.Text.Trim()}
                    }
                Case Else
                    ' An unrecognised type is still stored as PaymentGatewayType above, but no
                    ' settings are written and gateways are not re-registered.
                    Return
            End Select

            SavePaymentGatewaySettings(paymentType, settings)
        End If
    End Sub

    Private Sub OnPaymentTypeChanged(sender As Object, e As EventArgs) Handles rbtnPayTypeDisabled.Click, rbtnPayTypeEziDebit.Click, rbtnPayTypeEzyPay.Click, rbtnPayTypeChildcareEasyPay.Click
        ' Reloads the form from the database for the newly checked type, so unsaved edits in the
        ' previous gateway's fields are replaced the next time that type is shown.
        Dim paymentType = FormUtils.GetCheckedRadioButtonTagValue(Of String)(pnPaymentTypes, Nothing)
        LoadPaymentTypes(paymentType)
    End Sub

    Private Sub LoadMailType(ByVal mailType As String)
        ' Both group boxes are hidden and all three radio buttons unchecked before one case sets
        ' them again. An unmatched value leaves nothing checked.
        gbMailTypeSmtpServer.Visible = False
        gbMailTypeSendGrid.Visible = False

        rbtnMailTypeSendGrid.Checked = False
        rbtnMailTypeSmtp.Checked = False
        rbtnMailTypeKmMail.Checked = False

        Select Case mailType
            Case "MailService:SendGridApi"
                rbtnMailTypeSendGrid.Checked = True
                gbMailTypeSendGrid.Visible = True
                LoadMailSendGrid()
            Case "MailService:Smtp"
                rbtnMailTypeSmtp.Checked = True
                gbMailTypeSmtpServer.Visible = True
                LoadMailSmtpServer()
            ' This option checks its radio button only. It has no group box or fields to load.
            Case "MailServices:KmSendGridApi"
                rbtnMailTypeKmMail.Checked = True
            Case Else
        End Select
    End Sub

    Private Sub LoadMailSendGrid()
        txtSendGridApiKey.Text = MyUserEmailSettingsSendGrid.propUserOption7
    End Sub

    ''' <summary>
    ''' SSL comes from the stored text through BoolCheck, while SaveMailSettings writes it back as
    ''' "True" or "False".
    ''' </summary>
    Private Sub LoadMailSmtpServer()
        txtSMTPServer.Text = MyUserEmailSettingsCentre.propUserOption1
        txtSMTPPort.Text = MyUserEmailSettingsCentre.propUserOption2
        chkSSL.Checked = BoolCheck(MyUserEmailSettingsCentre.propUserOption3)
        txtEmailUserName.Text = MyUserEmailSettingsCentre.propUserOption4
        txtEmailPassword.Text = MyUserEmailSettingsCentre.propUserOption5
    End Sub

    Private Sub SaveMailSettings()
        Dim isSendGrid = rbtnMailTypeSendGrid.Checked
        Dim isSmtp = rbtnMailTypeSmtp.Checked

        ' Only the checked option's values are written. With the third option checked, nothing is
        ' stored but email services are still re-registered.
        If isSendGrid Then
            MyUserEmailSettingsSendGrid.propUserOption7 = txtSendGridApiKey.Text.Trim()
            MyUserEmailSettingsSendGrid.UpdateDefault()
        ElseIf isSmtp Then
            MyUserEmailSettingsCentre.propUserOption1 = txtSMTPServer.Text
            MyUserEmailSettingsCentre.propUserOption2 = txtSMTPPort.Text
            MyUserEmailSettingsCentre.propUserOption3 = IIf(chkSSL.Checked, "True", "False")
            MyUserEmailSettingsCentre.propUserOption4 = txtEmailUserName.Text
            MyUserEmailSettingsCentre.propUserOption5 = txtEmailPassword.Text
            MyUserEmailSettingsCentre.UpdateDefault()
        End If

        ' Re-registration follows the writes, so the services pick up what was just saved.
        Bootstrap.RegisterEmailServices()
    End Sub

    Private Sub OnMailTypeChanged(sender As Object, e As EventArgs) Handles rbtnMailTypeSmtp.Click, rbtnMailTypeSendGrid.Click, rbtnMailTypeKmMail.Click
        Dim mailType = FormUtils.GetCheckedRadioButtonTagValue(Of String)(pnMailTypes, Nothing)
        LoadMailType(mailType)
    End Sub

    Private Sub SetCentreSettings()
        ' Fallbacks passed here apply when a key has no stored value: BCP payments off, one week
        ' for each upload, and the KindyHub checkbox on.
        Dim settings = CentreSettingsManager.GetAll(False)
        chkBCPSupport.Checked = settings.GetOrDefault("BCPPaymentsEnabled", False)
        txtWeeksUploadedKindyHub.Text = settings.GetOrDefault("WeeksToUploadKindyHub", 1)
        txtWeeksUploadedOnlineBookings.Text = settings.GetOrDefault("WeeksToUploadOnlineBookings", 1)
        chkKindyHub.Checked = settings.GetOrDefault("KindyHubEnabled", True)
    End Sub

    Private Sub SaveCentreSettings()
        CentreSettingsManager.SaveValue("BCPPaymentsEnabled", chkBCPSupport.Checked)
        ' The week counts pass through NumCheck before saving.
        CentreSettingsManager.SaveValue("WeeksToUploadKindyHub", NumCheck(txtWeeksUploadedKindyHub.Text))
        CentreSettingsManager.SaveValue("WeeksToUploadOnlineBookings", NumCheck(txtWeeksUploadedOnlineBookings.Text))
        CentreSettingsManager.SaveValue("KindyHubEnabled", chkKindyHub.Checked)
    End Sub


    Private Sub butCopyGuid_Click(sender As Object, e As EventArgs) Handles butCopyGuid.Click
        Clipboard.SetText(Me.txtCentreGuid.Text)
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first empty field, showing one message at a
    ''' time.
    ''' </summary>
    Protected Function CanRegisterCCSDevice() As Boolean
        If String.IsNullOrEmpty(txtCCSDeviceName.Text) Then
            MessageBox.Show("Please type the Device Name.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If String.IsNullOrEmpty(txtCCSDeviceActivationCode.Text) Then
            MessageBox.Show("Please type the Device Activation Code.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If String.IsNullOrEmpty(txtCCSDeviceOrgId.Text) Then
            MessageBox.Show("Please type the PRODA Org ID.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' AndAlso means the confirmation is asked only when a device is already Activated.
        ' Answering No cancels the re-registration.
        If "Activated".Equals(clsCentreDetails.CCSDeviceRegistrationStatus) AndAlso
           MessageBox.Show("Are you sure?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Return False
        End If

        Return True
    End Function


    Protected Function CanRefreshDeviceKeys() As Boolean
        ' String.Equals is ordinal and case-sensitive, so only the exact status "Activated" allows
        ' a refresh.
        If Not "Activated".Equals(clsCentreDetails.CCSDeviceRegistrationStatus) Then
            MessageBox.Show("There is not device registration to be refreshed. Please register the device first.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function


    Protected Sub LoadCCSDeviceRegistration()
        ' An empty or Nothing status is shown as Unregistered.
        lblCCSDeviceRegStatus.Text = IIf(String.IsNullOrEmpty(clsCentreDetails.CCSDeviceRegistrationStatus), "Unregistered", clsCentreDetails.CCSDeviceRegistrationStatus)

        lblCCSDeviceKeyExpiry.Text = $"{clsCentreDetails.CCSDeviceKeyExpiryOn:dd/MM/yyyy HH:mm}"
        lblCCSDeviceExpiryOn.Text = $"{clsCentreDetails.CCSDeviceExpiryOn:dd/MM/yyyy HH:mm}"
        lblCCSDeviceName.Text = clsCentreDetails.CCSDeviceName
        lblCCSDeviceOrgId.Text = clsCentreDetails.CCSPRODAOrgId
        lblCCSPRODADeviceLastestUpdate.Text = $"{clsCentreDetails.CCSPRODADeviceUpdatedOn:dd/MM/yyyy HH:mm}"
        txtCCSDeviceName.Text = clsCentreDetails.CCSDeviceName
        txtCCSDeviceOrgId.Text = clsCentreDetails.CCSPRODAOrgId
        ' Refresh is enabled under the same exact-match rule as CanRefreshDeviceKeys.
        btnCCSRefreshDevice.Enabled = "Activated".Equals(clsCentreDetails.CCSDeviceRegistrationStatus)
    End Sub
End Class
