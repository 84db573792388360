' Loads the centre's settings row from the database when the form opens, spreads its columns
' across the form's tabs, and then shows, hides or locks controls according to who is logged in.
' OnLoad creates the mail-default holders, then runs Init, which queries the row, fills the tabs
' and sets up suburb autocomplete. After that, OnLoad reads the kiosk and logging flags from
' application settings. SetFormData uses only the first row and passes it to one SetTab method per
' tab, removing the CCMS and ISS tabs when their flags are off. The training-mode and verbose-log
' checkboxes write straight back to application settings, and a confirmed training-mode change
' ends the application.
Imports System.Net.Http
Imports KindyManager.Services
Imports System.IO
Imports System.Drawing.Imaging
Imports System.IO.Compression
Imports CCSServiceProxy
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Service
Imports VALLANOR.CCS.Service.ApiClient
Imports System.Net.Http.Formatting

Partial Public Class frmCentreDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the query, fills the controls and loads suburb autocomplete, in that order. Any
    ''' exception in these steps is shown to the user and stops the remaining steps.
    ''' </summary>
    Private Sub Init()
        Try
            LoadDataFromDatabase()
            SetFormData()
            FillSuburbs()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
        ' Set after the Try block, so LoadComplete becomes True even when loading failed.
        LoadComplete = True
    End Sub

    ''' <summary>
    ''' Builds the form in a fixed order: the base load, then the mail-default holders, then Init,
    ''' and finally the settings-driven flags and access rules.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' These holders must exist before Init runs. SetTabEmailSettings, reached through Init,
        ' reads MyUserEmailSettingsCentre, and without it the read would throw and be reported by
        ' Init's error handler.
        MyUserEmailSettingsMailJet = New clsUserDefaults("UseMailJet")


        MyUserEmailSettingsCentre = New clsUserDefaults("MailService:Smtp")
        MyUserEmailSettingsSendGrid = New clsUserDefaults("MailService:SendGridApi")
        Init()


        btnCheckCCMSv2Status.Visible = True

        LoadCCSDeviceRegistration()
        trainingModeActivated = My.Settings.KM_KioskTrainingModeActivated
        chkTrainingMode.Checked = trainingModeActivated

        chkCCSTestEnvironment.Checked = My.Settings.KM_CCS_IsTestEnvironment

        chkEnableVerboseLog.Checked = My.Settings.KM_EnableVerboseLog


        ' Colours the whole form as a visible warning whenever the kiosk training-mode setting is
        ' on.
        If trainingModeActivated = True Then
            Me.BackColor = Color.OrangeRed
        End If

        ' Each flag here is tied to the login. The upper-cased login password must equal a fixed
        ' value to show the training-mode and test-environment checkboxes, and IsIxririoPassword
        ' controls verbose logging and the support-expiry field.
        chkEnableVerboseLog.Visible = clsCentreDetails.IsIxririoPassword
        chkTrainingMode.Visible = UCase(clsCentreDetails.KMLoginPassword) = "<SUPPORT_PASSWORD>"
        chkCCSTestEnvironment.Visible = UCase(clsCentreDetails.KMLoginPassword) = "<SUPPORT_PASSWORD>"
        ' The Kindy Funding tab is always removed, so SetTabKindyFunding has no visible target.
        TabControl1.TabPages.Remove(tpKindyFunding)
        txtSupportExpiryDate.Enabled = clsCentreDetails.IsIxririoPassword

        butClear.Visible = False
        ' Only user ID "1001" sees the proxy and email passwords as plain text and gets the clear,
        ' new-GUID, clear-online-data and copy-GUID buttons.
        If clsCentreDetails.KMLoginUserID = "1001" Then
            txtProxyPassword.UseSystemPasswordChar = False
            txtEmailPassword.UseSystemPasswordChar = False

            butClear.Visible = True
            butCreateNewGuid.Visible = True
            btnClearOnlineData.Visible = True
            butCopyGuid.Visible = True
        End If

        ' The Tag strings give each payment radio button a key. LoadPaymentTypes then receives the
        ' stored gateway type.
        rbtnPayTypeEziDebit.Tag = "ezidebit"
        rbtnPayTypeEzyPay.Tag = "ezypay"
        rbtnPayTypeChildcareEasyPay.Tag = "childcare-easypay"
        LoadPaymentTypes(clsCentreDetails.PaymentGatewayType)

        ' These mail keys repeat the key strings used for the clsUserDefaults holders created
        ' above.
        rbtnMailTypeSendGrid.Tag = "MailService:SendGridApi"
        rbtnMailTypeSmtp.Tag = "MailService:Smtp"
        rbtnMailTypeKmMail.Tag = "MailServices:KmSendGridApi"

    End Sub

    ''' <summary>
    ''' Handles Click rather than CheckedChanged. By the time this runs, Checked already holds the
    ''' new state, and setting Checked in code does not raise Click, so the revert below does not
    ''' call this handler again.
    ''' </summary>
    Private Sub chkTrainingMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkTrainingMode.Click
        Dim response As DialogResult

        If chkTrainingMode.Checked Then
            response = MessageBox.Show($"The kiosk options will be changed to TRAINING mode.{Environment.NewLine}Do you wish to continue?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            response = MessageBox.Show($"The kiosk options will be changed to LIVE mode.{Environment.NewLine}Do you wish to continue?", "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If

        ' On Yes, the new state is saved to settings, Utils.Restart is called and the application
        ' exits. On any other answer, the tick is flipped back so the box matches the saved
        ' setting.
        If response = DialogResult.Yes Then
            My.Settings.KM_KioskTrainingModeActivated = chkTrainingMode.Checked
            My.Settings.Save()

            MessageBox.Show("The Kindy Manager will be restarted to apply the changes.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Utils.Restart()
            Application.Exit()
        Else
            chkTrainingMode.Checked = Not chkTrainingMode.Checked
        End If
    End Sub

    ''' <summary>
    ''' Saves the new state at once. Unlike training mode, there is no confirmation and no restart.
    ''' </summary>
    Private Sub chkEnableVerboseLog_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableVerboseLog.Click
        My.Settings.KM_EnableVerboseLog = chkEnableVerboseLog.Checked
        My.Settings.Save()
    End Sub

    Private Sub LoadDataFromDatabase()
        Try
            ' The left join keeps the centre row even when its suburb GUID matches no
            ' classification; Suburb, Text1 and Text2 are then null. The GUID is trimmed before it
            ' is compared. Text1 and Text2 later fill the state and postcode boxes.
            dt = gblDBConnector.GetDataTable("select CentreDetails.*,Classifications.Name as Suburb,Classifications.Text1,Classifications.Text2 from CentreDetails left join Classifications on trim(CentreDetails.SuburbGuid) = Classifications.ClassificationsGuid")
            dt.TableName = "CentreDetails"
            ds.Tables.Add(dt)
        Catch ex As Exception
            ' On failure, only a message is shown. Init still goes on to SetFormData, which then
            ' works with whatever dt holds.
            MessageBox.Show("Cant find suburb. " & ex.Message)
        End Try
    End Sub

    Private Sub FillSuburbs()
        Me.txtSuburb.AutoCompleteCustomSource = GetSuburbList()
    End Sub

    Private Sub SetFormData()
        ' If the table has no rows, every tab is left blank and no SetTab method runs. When there
        ' are several rows, only the first is used and it is kept in curr_row.
        If Me.dt.Rows.Count > 0 Then
            Dim row As DataRow = Me.dt.Rows(0)

            curr_row = row

            SetTabGeneral(row)

            ' The CCMS tab is filled only when the row's ShowCCMSToolbar flag is true. Otherwise
            ' the tab is removed, if it is still present.
            If BoolCheck(row("ShowCCMSToolbar")) Then
                SetTabCCMS(row)
            Else
                If (TabControl1.TabPages.Contains(tpCCMS)) Then
                    Me.TabControl1.TabPages.Remove(tpCCMS)
                End If

            End If

            If clsCentreDetails.EnableInclusionSupport Then
                SetTabISS(row)
            Else
                Me.TabControl1.TabPages.Remove(tpISS) 'ISS tab
            End If


            ' SetTabCCS runs after SetTabGeneral and writes txtServiceType again from the same
            ' column.
            SetTypeOfCare(row)

            SetTabCCS(row)

            Call SetTabEmailSettings(row)
            Call SetTabImages(row)

            SetTabKindyFunding(row)
            SetTabIntegration(row)
            SetTabEziDebit(row)
            SetCentreSettings()

        End If

    End Sub

    Private Sub SetTabGeneral(ByVal row As DataRow)
        Me.txtCentreName.Text = row("Name").ToString
        Me.txtAddress1.Text = row("Street").ToString
        Me.txtSuburb.Text = row("Suburb").ToString
        Me.txtMobile.Text = row("Mobile").ToString
        Me.txtPhone.Text = row("Phone").ToString
        Me.txtPostCode.Text = row("Text2").ToString
        Me.txtState.Text = row("Text1").ToString

        ' A known state comes from the suburb join. When it is present, the state box, and through
        ' the same test the postcode box, become read-only.
        If txtState.Text <> "" Then
            Me.txtState.ReadOnly = True
        End If

        If txtState.Text <> "" Then
            Me.txtPostCode.ReadOnly = True
        End If

        Me.txtABN.Text = row("ABN").ToString
        Me.txtCurrentWeek.Text = row("YearWeek").ToString
        Me.txtServiceType.Text = $"{row("ServiceType")}"
        ' The ratio comes from clsCentreDetails, not the row. A zero result, for example a stored
        ' 0 giving "0" and DecCheck returning 0, is replaced by 1.
        Me.txtGridColumnRatio.Text = CStr(DecCheck(clsCentreDetails.GridColumnRatio))

        If DecCheck(txtGridColumnRatio.Text) = 0 Then
            txtGridColumnRatio.Text = 1
        End If

        Me.chkDisplayCCMSToolBar.Checked = BoolCheck(row("ShowCCMSToolBar"))
        Me.chkDisplayCCSToolBar.Checked = BoolCheck(row("ShowCCSToolBar"))
        Me.chkEstimateCCS.Checked = BoolCheck(row("EstimateCCS"))
        Me.chkEnableInclusionSupport.Checked = BoolCheck(row("EnableInclusionSupport"))
        Me.chkUseTransport.Checked = BoolCheck(row("UseTransportOption"))
        Me.chkUseBirthdayReminders.Checked = BoolCheck(row("UseBirthdayReminders"))
        Me.chkUseImmunisationReminders.Checked = BoolCheck(row("UseImmunisationReminders"))
        Me.chkUseFamilyReminders.Checked = BoolCheck(row("UseFamilyReminders"))
        'Display the database version
        Me.lblDatabaseVersion.Text = "Database Version: " & row("DatabaseVersion").ToString()
        Me.lblDatabaseVersion.Cursor.Tag = lblDatabaseVersion

        ' The null-conditional operator leaves the box empty when CentreGUID is Nothing instead of
        ' throwing.
        Me.txtCentreGuid.Text = clsCentreDetails.CentreGUID?.ToString()

        Me.txtEmailForAccountsDept.Text = dbNullCheck(row("EmailForAccountsDept"))
    End Sub

#Region "set tab"
    Private Sub SetTabISS(ByVal row As DataRow)
        Me.txtCCMSPassword.Text = row("CCMSPassword").ToString
        Me.txtCCMSUserName.Text = row("CCMSLogonID").ToString

    End Sub

    ''' <summary>
    ''' Fills CCMS approval data for each care type. For logins other than the fixed support
    ''' password, it locks every care type whose approval ID is exactly nine characters long.
    ''' </summary>
    Private Sub SetTabCCMS(ByVal row As DataRow)
        Dim bolDisableCCMSData As Boolean = False
        Try
            Me.txtCCMSPassword.Text = row("CCMSPassword").ToString
            Me.txtCCMSUserName.Text = row("CCMSLogonID").ToString
            ' Control and column names are built from the care code. For example, "LDC" reads
            ' CCBApprovalIDLDC into txtLDCApprID, and does the same for ApprDate, RegoNum and
            ' ExpDate. If a control or column name does not exist, the error goes to the Catch
            ' below.
            For Each care In {"LDC", "BSC", "ASC", "VAC", "FDC", "OCC", "PS"}
                FlowLayoutPanel2.Controls("txt" & care & "ApprID").Text = row("CCBApprovalID" & care).ToString
                FlowLayoutPanel2.Controls("txt" & care & "ApprDate").Text = DateCheckToStr(row("CCBApprovalDate" & care))
                FlowLayoutPanel2.Controls("txt" & care & "RegoNum").Text = row("KM_RegoNo" & care).ToString
                FlowLayoutPanel2.Controls("txt" & care & "ExpDate").Text = DateCheckToStr(row("KM_ExpiryDate" & care))
            Next
            txtNANRegoNum.Text = row("KM_RegoNoNAN").ToString
            txtOrganizationID.Text = row("CCMSOrganisationID").ToString
            txtCCMSStartingWeek.Text = row("KM_StartWeek").ToString
            txtPayeeID.Text = row("CCMSPayeeID").ToString
            txtPayeeName.Text = row("CCMSPayeeUsername").ToString
            txtPayeePassword.Text = row("CCMSPayeePassword").ToString

            If (UCase(clsCentreDetails.KMLoginPassword) <> "<SUPPORT_PASSWORD>") Then

                ' Example: txtASCApprID holding nine characters disables all four ASC fields and
                ' marks the tab as locked. An ID of eight or ten characters leaves them editable.
                If txtASCApprID.TextLength = 9 Then
                    txtASCApprID.Enabled = False
                    txtASCApprDate.Enabled = False
                    txtASCRegoNum.Enabled = False
                    txtASCExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtBSCApprID.TextLength = 9 Then
                    txtBSCApprID.Enabled = False
                    txtBSCApprDate.Enabled = False
                    txtBSCRegoNum.Enabled = False
                    txtBSCExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtVACApprID.TextLength = 9 Then
                    txtVACApprID.Enabled = False
                    txtVACApprDate.Enabled = False
                    txtVACRegoNum.Enabled = False
                    txtVACExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtPSApprID.TextLength = 9 Then
                    txtPSApprID.Enabled = False
                    txtPSApprDate.Enabled = False
                    txtPSRegoNum.Enabled = False
                    txtPSExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtFDCApprID.TextLength = 9 Then
                    txtFDCApprID.Enabled = False
                    txtFDCApprDate.Enabled = False
                    txtFDCRegoNum.Enabled = False
                    txtFDCExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtOCCApprID.TextLength = 9 Then
                    txtOCCApprID.Enabled = False
                    txtOCCApprDate.Enabled = False
                    txtOCCRegoNum.Enabled = False
                    txtOCCExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtLDCApprID.TextLength = 9 Then
                    txtLDCApprID.Enabled = False
                    txtLDCApprDate.Enabled = False
                    txtLDCRegoNum.Enabled = False
                    txtLDCExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                If txtNANApprID.TextLength = 9 Then
                    txtNANApprID.Enabled = False
                    txtNANApprDate.Enabled = False
                    txtNANRegoNum.Enabled = False
                    txtNANExpDate.Enabled = False
                    bolDisableCCMSData = True
                End If

                ' When any care type was locked, the CCMS login, starting week, organisation ID
                ' and centre type are disabled as well.
                If bolDisableCCMSData = True Then
                    txtCCMSPassword.Enabled = False
                    txtCCMSStartingWeek.Enabled = False
                    txtCCMSUserName.Enabled = False
                    txtOrganizationID.Enabled = False
                    cmbCentreType.Enabled = False
                End If
                lblDisplayCCMSToolBar.Enabled = True
                chkDisplayCCMSToolBar.Enabled = True

            End If


        Catch ex As Exception
            ' Any failure while filling this tab turns off the centre's CCMS toolbar flag and
            ' leaves the fields already filled as they are.
            clsCentreDetails.ShowCCMSToolbar = False
            Exit Sub
        End Try

    End Sub

    Private Sub SetTabCCS(ByVal row As DataRow)

        Me.txtServiceType.Text = $"{row("ServiceType")}"
        Me.txtServiceID.Text = $"{row("ServiceID")}"
        Me.txtCCSProviderId.Text = $"{row("CCSProviderId")}"

        ' Interpolation with a format gives an empty string for a null column. A zero date value
        ' formats as the day-zero date that the next two lines test for and blank out.
        Me.txtSupportExpiryDate.Text = $"{row("SupportExpiryDate"):dd/MM/yyyy}"
        Me.txtKioskExpiryDate.Text = $"{row("KioskExpiryDate"):dd/MM/yyyy}"

        If Me.txtSupportExpiryDate.Text = "30/12/1899" Then Me.txtSupportExpiryDate.Text = ""
        If Me.txtKioskExpiryDate.Text = "30/12/1899" Then Me.txtKioskExpiryDate.Text = ""

        Me.txtOpeningTime.Text = $"{row("OpeningTime")}"
        Me.txtClosingTime.Text = $"{row("ClosingTime")}"
        Me.txtMaxNumberOfChildren.Text = $"{row("MaxNumberOfChildren")}"

    End Sub

    Private Sub SetTabEmailSettings(ByVal row As DataRow)

        ' A null EmailDefaultSettings column reaches LoadMailType as an empty string.
        LoadMailType($"{row("EmailDefaultSettings")}")

        Me.txtProxyUserName.Text = row("ProxyUserName").ToString
        Me.txtProxyPassword.Text = row("ProxyUserPassword").ToString
        Me.txtEmailAddress.Text = row("EmailAddress").ToString
        Me.txtEmailAddressName.Text = row("EmailAddressName").ToString()
        chkUseKMAddress.Checked = BoolCheck(row("UseKindyManagerFromAddress"))
        Me.txtSMTPPort.Text = row("EmailPort").ToString
        Me.txtSMTPServer.Text = row("EmailOutgoing").ToString
        Me.chkSSL.Checked = DBToBool(row("EmailSSL"))
        Me.txtEmailUserName.Text = row("EmailUserName").ToString
        Me.txtEmailPassword.Text = row("EmailPassword").ToString

        'Set the email defaults
        If MyUserEmailSettingsCentre.propUserOption1 = "" Then
            MyUserEmailSettingsCentre.propUserOption1 = txtSMTPServer.Text
            MyUserEmailSettingsCentre.propUserOption2 = txtSMTPPort.Text
            MyUserEmailSettingsCentre.propUserOption3 = IIf(chkSSL.Checked = True, "True", "False")
            MyUserEmailSettingsCentre.propUserOption4 = txtEmailUserName.Text
            MyUserEmailSettingsCentre.propUserOption5 = txtEmailPassword.Text
            MyUserEmailSettingsCentre.UpdateDefault()
        End If


    End Sub

    Private Sub SetTabIntegration(ByVal row As DataRow)
        Me.txtEziDebitKey.Text = row("EziDebitDigitalKey").ToString

        Dim kType As String = row("KioskType")?.ToString

        ' This only applies to logins other than the support password. The Oasis key shows only
        ' when the kiosk type starts with lower-case "oasis", because the check is case-sensitive.
        ' The KindyManager key shows only when the type equals "kindymanager" in any case, and it
        ' is read-only. A null type matches neither.
        If UCase(clsCentreDetails.KMLoginPassword) <> "<SUPPORT_PASSWORD>" Then
            Me.lblOasisDigitalKey.Visible = $"{kType}".StartsWith("oasis")
            Me.txtOasisDigitalKey.Visible = $"{kType}".StartsWith("oasis")
            Me.lblKMKioskDigitalKey.Visible = String.Compare(kType, "kindymanager", True) = 0
            Me.txtKMKioskDigitalKey.Visible = String.Compare(kType, "kindymanager", True) = 0
            Me.txtKMKioskDigitalKey.Enabled = False
        End If

        Me.txtOasisDigitalKey.Text = row("OasisDigitalKey").ToString
        Me.txtKMKioskDigitalKey.Text = row("KMKioskDigitalKey").ToString
        Me.txtBPayCode.Text = row("BPayBillerCode").ToString
        Me.txtBPayCustPrefix.Text = row("BPayCustomerPrefix").ToString

    End Sub

    Private Sub SetTabEziDebit(ByVal row As DataRow)
        Me.txtEziCustomerId.Text = $"{row("EziDebitCustomerId")}"
        Me.txtEziReference.Text = $"{row("EziDebitCustomerReference")}"
    End Sub

    ''' <summary>
    ''' Each image is loaded only when its path column is non-blank and the file exists. A missing
    ''' file leaves the picture box unchanged, with no error.
    ''' </summary>
    Private Sub SetTabImages(ByVal row As DataRow)
        Me.txtSignatoryName.Text = row("SignatoryName").ToString
        Me.txtSignatoryPosition.Text = row("SignatoryPosition").ToString
        Me.chkIncludeSignatureOnReports.Checked = BoolCheck(row("IncludeSignatureOnReports"))

        If Not $"{row("LogonImagePath")}".Trim() = "" Then
            If System.IO.File.Exists(row("LogonImagePath")) Then
                pbLoginScreen.Load(row("LogonImagePath"))
                pbLoginScreen.SizeMode = PictureBoxSizeMode.StretchImage
            End If
        End If

        If Not $"{row("SigPath")}".Trim() = "" Then
            If System.IO.File.Exists(row("SigPath")) Then
                pbSignature.Load(row("SigPath"))
                pbSignature.SizeMode = PictureBoxSizeMode.StretchImage
            End If
        End If

        'family statement logo 
        If Not $"{row("StatementLogoPath")}".Trim() = "" Then
            If System.IO.File.Exists(row("StatementLogoPath")) Then
                pbFamilyStatement.Load(row("StatementLogoPath"))
                pbFamilyStatement.SizeMode = PictureBoxSizeMode.StretchImage
            End If
        End If
    End Sub


    ''' <summary>
    ''' Has no body. The Kindy Funding tab it would fill is removed in OnLoad.
    ''' </summary>
    Private Sub SetTabKindyFunding(ByVal row As DataRow)

    End Sub

#End Region

End Class
