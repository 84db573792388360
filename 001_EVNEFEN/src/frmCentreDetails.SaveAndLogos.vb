' Copies the centre details form's tabs into the single CentreDetails row, validates times and
' capacity, and writes the dataset back through the shared database connector. The order matters.
' Save runs ValidateFormData first, then SaveFormData, which copies the General tab before
' anything reads the toolbar flag from the row. It then calls SaveToDB and the further settings
' savers. SetTypeOfCare does the reverse for display: it turns the stored centre type into a combo
' selection and a set of visible approval fields. The logo, signature and colour buttons act at
' once: they write image paths into curr_row, or write the colour straight to the table without
' waiting for Save.
Imports EVNEFEN.modPublicVars
Imports EVNEFEN.modLibrary
Imports System.Security.Cryptography
Imports System.Net.Http
Imports KindyManager.Services
Imports KindyManager.Services.Interfaces
Imports EVNEFEN.clsCentreDetails

Partial Public Class frmCentreDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the General tab's text boxes and check boxes into the row. It runs first in
    ''' SaveFormData because that method reads ShowCCMSToolBar back from this row to decide whether
    ''' the CCMS tab is copied.
    ''' </summary>
    Private Sub CopyTabGeneral(row As DataRow)
        row("Street") = txtAddress1.Text
        row("Name") = txtCentreName.Text
        row("YearWeek") = txtCurrentWeek.Text
        row("Mobile") = txtMobile.Text
        row("Phone") = txtPhone.Text
        row("ABN") = txtABN.Text
        ' A blank suburb leaves the row's existing SuburbGuid untouched rather than clearing it.
        ' The lookup uses the trimmed suburb, state and postcode, which UpdateStatePostCode may
        ' have filled in.
        If Trim(txtSuburb.Text) <> "" Then
            row("SuburbGuid") = GetSuburbGuid(Trim(txtSuburb.Text), Trim(txtState.Text), Trim(txtPostCode.Text))
        End If
        row("UseTransportOption") = chkUseTransport.Checked
        row("ShowCCMSToolbar") = chkDisplayCCMSToolBar.Checked
        row("ShowCCSToolbar") = chkDisplayCCSToolBar.Checked
        row("EstimateCCS") = chkEstimateCCS.Checked
        row("UseBirthdayReminders") = chkUseBirthdayReminders.Checked
        row("UseImmunisationReminders") = chkUseImmunisationReminders.Checked
        row("UseFamilyReminders") = chkUseFamilyReminders.Checked
        row("GridColumnRatio") = DecCheck(txtGridColumnRatio.Text)

        row("EnableInclusionSupport") = chkEnableInclusionSupport.Checked
        row("ServiceType") = cmbCentreType.Text

        ' The match ignores case because of UCase, so "oshc" maps the same as "OSHC". Combo text
        ' matching none of these four cases leaves TypeOfCentre at whatever value the row already
        ' held.
        Select Case UCase(cmbCentreType.Text)
            Case "CENTRE BASED CARE"
                row("TypeOfCentre") = TypeOfCentre.LongDayCare
            Case "OSHC"
                row("TypeOfCentre") = TypeOfCentre.OSHC
            Case "OCCASIONAL"
                row("TypeOfCentre") = TypeOfCentre.Occasional
            Case "PRESCHOOL"
                row("TypeOfCentre") = TypeOfCentre.PreSchool
        End Select

        row("EmailForAccountsDept") = txtEmailForAccountsDept.Text
    End Sub
    ''' <summary>
    ''' Copies the CCS tab. Expiry dates and the child limit go through DateCheck and NumCheck
    ''' rather than being stored as raw text.
    ''' </summary>
    Private Sub CopyTabCCS(row As DataRow)
        row("ServiceID") = txtServiceID.Text
        row("CCSProviderId") = txtCCSProviderId.Text
        row("SupportExpiryDate") = DateCheck(txtSupportExpiryDate.Text)
        row("KioskExpiryDate") = DateCheck(txtKioskExpiryDate.Text)
        row("MaxNumberOfChildren") = NumCheck(txtMaxNumberOfChildren.Text)
        ' A time that IsDate rejects, for example an empty box, is skipped, so the row keeps its
        ' previous opening or closing time.
        If IsDate(txtOpeningTime.Text) Then row("OpeningTime") = txtOpeningTime.Text
        If IsDate(txtClosingTime.Text) Then row("ClosingTime") = txtClosingTime.Text


    End Sub
    ''' <summary>
    ''' Called only when inclusion support is enabled and the ISS tab is still present. It stores
    ''' the CCMS logon details shown on that tab.
    ''' </summary>
    Private Sub CopyTabISS(row As DataRow)
        row("CCMSPassword") = txtCCMSPassword.Text
        row("CCMSLogonID") = txtCCMSUserName.Text
    End Sub
    ''' <summary>
    ''' Copies the CCMS tab. Any failure while copying turns off the shared CCMS toolbar flag
    ''' instead of aborting the save.
    ''' </summary>
    Private Sub CopyTabCCMS(row As DataRow)
        ' The registration numbers and expiry dates come from the maker's server and are not stored here.
        Try
            row("DeactivateCCMS") = clsCentreDetails.DeactivateCCMS
            ' Each care code builds both the column names and the control names. For "LDC" it
            ' reads FlowLayoutPanel2's "txtLDCApprID" and "txtLDCApprDate" into CCBApprovalIDLDC
            ' and CCBApprovalDateLDC. A control name missing from the panel makes Controls(...)
            ' return Nothing, and the .Text access then throws.
            For Each care In {"LDC", "BSC", "ASC", "VAC", "FDC", "OCC", "PS"}
                row("CCBApprovalID" & care) = FlowLayoutPanel2.Controls("txt" & care & "ApprID").Text
                row("CCBApprovalDate" & care) = DateCheck(FlowLayoutPanel2.Controls("txt" & care & "ApprDate").Text)
            Next
            row("CCMSOrganisationID") = txtOrganizationID.Text
            row("KM_StartWeek") = txtCCMSStartingWeek.Text
            row("CCMSPayeeID") = txtPayeeID.Text
            row("CCMSPayeeUsername") = txtPayeeName.Text
            row("CCMSPayeePassword") = txtPayeePassword.Text
        Catch e As Exception
            ' Fields after the failing step are not copied, and the row's own ShowCCMSToolbar
            ' column keeps the checkbox value written earlier.
            clsCentreDetails.ShowCCMSToolbar = False
        End Try
    End Sub
    ''' <summary>
    ''' Copies the proxy, SMTP, BPay and mail-provider choices. It then saves mail settings while
    ''' the row is still unsaved, before SaveToDB runs.
    ''' </summary>
    Private Sub CopyTabEmailSettings(row As DataRow)
        row("ProxyUserName") = txtProxyUserName.Text
        row("ProxyUserPassword") = txtProxyPassword.Text

        row("EmailAddress") = txtEmailAddress.Text
        row("EmailAddressName") = txtEmailAddressName.Text
        row("UseKindyManagerFromAddress") = chkUseKMAddress.Checked
        row("EmailOutgoing") = txtSMTPServer.Text
        ' A blank port is stored as DBNull rather than an empty string. Any other text is stored
        ' as typed, without numeric checking.
        row("EmailPort") = IIf(txtSMTPPort.Text = "", DBNull.Value, txtSMTPPort.Text)
        row("EmailSSL") = chkSSL.Checked
        row("EmailUserName") = txtEmailUserName.Text
        row("EmailPassword") = txtEmailPassword.Text
        row("BPayBillerCode") = txtBPayCode.Text
        row("BPayCustomerPrefix") = txtBPayCustPrefix.Text

        ' Exactly one radio button is expected to be checked. If none is, EmailDefaultSettings is
        ' written as an empty string.
        Dim prefix As String = ""
        Select Case True
            Case rbtnMailTypeSendGrid.Checked
                prefix = "MailService:SendGridApi"
            Case rbtnMailTypeSmtp.Checked
                prefix = "MailService:Smtp"
            Case rbtnMailTypeKmMail.Checked
                prefix = "MailServices:KmSendGridApi"
        End Select

        row("EmailDefaultSettings") = prefix


        ' Runs inside the row copy, so an exception here propagates to SaveFormData's handler and
        ' the database update in SaveToDB never happens.
        SaveMailSettings()

    End Sub
    Private Sub CopyTabImages(row As DataRow)
        row("SignatoryName") = txtSignatoryName.Text
        row("SignatoryPosition") = txtSignatoryPosition.Text
        row("IncludeSignatureOnReports") = chkIncludeSignatureOnReports.Checked
    End Sub

    ''' <summary>
    ''' Copies the kindy funding fields. The weekly and per-session amounts are stored as entered,
    ''' not derived here from the yearly amount.
    ''' </summary>
    Private Sub CopyKindyFunding(row As DataRow)
        ' The flag is stored as a TriState value rather than a Boolean, so readers of
        ' KFundingScheme must compare against TriState.True.
        row("KFundingScheme") = IIf(chkKFundingScheme.Checked, TriState.True, TriState.False)
        row("KFundingYearlyAmount") = DecCheck(txtKFundingYearlyAmount.Text)
        row("KFundingWeeksPerYear") = NumCheck(txtKFundingWeeksPerYear.Text)
        row("KFundingDaysPerWeek") = NumCheck(txtKFundingDaysPerWeek.Text)
        row("KFundingAmountAllocatedPerWeek") = DecCheck(txtKFundingAmountAllocatedPerWeek.Text)
        row("KFundingAmountAllocatedPerSession") = DecCheck(txtKFundingAmountAllocatedPerSession.Text)
    End Sub

    Private Sub CopyTabIntegration(row As DataRow)
        row("OasisDigitalKey") = txtOasisDigitalKey.Text
        row("EziDebitDigitalKey") = txtEziDebitKey.Text
        row("KMKioskDigitalKey") = txtKMKioskDigitalKey.Text
    End Sub
    ''' <summary>
    ''' Returns False after showing a message for the first hard failure. The checks run in order:
    ''' opening time, closing time, their order, then the child limit. The phone check only warns
    ''' and never returns False.
    ''' </summary>
    Private Function ValidateFormData() As Boolean
        Dim opentime As New TimeSpan
        Dim closetime As New TimeSpan
        ' TryParseExact with the "g" format leaves the TimeSpan at zero when the text does not
        ' parse. The NumberFormat of the current UI culture is passed as the format provider.
        TimeSpan.TryParseExact(txtOpeningTime.Text, "g", Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat, opentime)
        TimeSpan.TryParseExact(txtClosingTime.Text, "g", Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat, closetime)
        ' The window is 4.5 × 60 = 270 minutes (04:30) to 22.5 × 60 = 1350 minutes (22:30). An
        ' unparsable opening time becomes 0 minutes, and since 0 < 270 it is reported as invalid.
        If opentime.TotalMinutes < 4.5 * 60 Then
            MsgBox("Invalid Opening Time", , "CCS Tab")
            Return False
        End If
        If closetime.TotalMinutes > 22.5 * 60 Then
            MsgBox("Invalid Closing Time", , "CCS Tab")
            Return False
        End If
        ' An unparsable closing time reads as 0 and passes the 22:30 test. It is caught here
        ' instead, because for example an opening of 420 minutes is greater than 0.
        If opentime.TotalMinutes > closetime.TotalMinutes Then
            MsgBox("Invalid Opening / Closing Times", , "CCS Tab")
            Return False
        End If
        If NumCheck(txtMaxNumberOfChildren.Text) = 0 Then
            MsgBox("Maximum Number Of Children?", , "CCS Tab")
            Return False
        End If
        ' Applies only when the phone box is non-empty. A number shorter than 14 characters
        ' produces a message, but validation still returns True.
        If dbNullCheck(txtPhone.Text) > "" Then

            If txtPhone.Text.Length < 14 Then
                MsgBox("Centre Phone Number - Missing Numbers", , "Phone Number")

            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Copies every tab into one CentreDetails row and persists it. It returns False and shows the
    ''' exception text on any failure, which keeps the form open because btnSave_Click closes only
    ''' on True.
    ''' </summary>
    Private Function SaveFormData() As Boolean
        Try
            Dim row As DataRow


            ' The table is kept to one settings row. An existing first row is reused, and only the
            ' second row, if present, is marked for deletion. An empty table gets a fresh row
            ' added.
            If dt.Rows.Count > 0 Then
                row = dt.Rows(0)
                If dt.Rows.Count > 1 Then
                    dt.Rows(1).Delete()
                End If
            Else
                row = dt.NewRow()
                dt.Rows.Add(row)
            End If

            ' Must precede the ShowCCMSToolBar check below, since that check reads the value this
            ' call has just written.
            CopyTabGeneral(row)

            If BoolCheck(row("ShowCCMSToolBar")) = True Then
                If TabControl1.TabPages.Contains(tpCCMS) Then
                    CopyTabCCMS(row)
                End If

            Else
                ' With the toolbar turned off, the CCMS tab is removed and its fields are not
                ' copied. The row keeps its previous CCMS values.
                If TabControl1.TabPages.Contains(tpCCMS) Then TabControl1.TabPages.Remove(tpCCMS)
            End If

            ' This reads the shared clsCentreDetails setting, not the checkbox value just copied
            ' into the row.
            If clsCentreDetails.EnableInclusionSupport Then
                If TabControl1.TabPages.Contains(tpISS) Then
                    CopyTabISS(row)
                End If
            End If

            CopyTabCCS(row)
            CopyTabEmailSettings(row)
            CopyTabImages(row)
            CopyTabIntegration(row)
            ' The row is written to the database before the payment gateway and centre settings
            ' are saved. An exception in either later call still returns False even though the row
            ' is already stored.
            SaveToDB()
            SavePaymentGatewaySettings()
            SaveCentreSettings()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Builds an adapter over "Select * from CentreDetails" and pushes the pending changes in ds,
    ''' including the inserted, edited or deleted rows. It then asks clsCentreDetails to reload its
    ''' shared values.
    ''' </summary>
    Private Sub SaveToDB()
        Dim cn = gblDBConnector.GetDbConnection()
        Dim da = gblDBConnector.BuildDataAdapter(cn, "Select * from CentreDetails", "CentreDetails")
        da.Update(ds)
        clsCentreDetails.RefreshCentreDetails()
    End Sub


    ''' <summary>
    ''' Shows the stored centre type. It selects the matching combo entry (indexes 0 to 5) and hides
    ''' the other care types' approval, expiry and registration fields and labels in
    ''' FlowLayoutPanel2.
    ''' </summary>
    Private Sub SetTypeOfCare(dr As DataRow)
        Dim l_TypeOfCentre As TypeOfCentre = modPublicVars.TypeOfCentre.LongDayCare
        ' A DBNull type falls back to long day care, so a new row displays as index 0.
        If Not IsDBNull(dr("TypeOfCentre")) Then
            l_TypeOfCentre = CType(dr("TypeOfCentre"), modPublicVars.TypeOfCentre)
        End If
        ' Each branch sets only the controls it names. Controls a branch leaves out keep their
        ' current Visible value; for example, the OSHC branch does not touch the ASC, BSC or VAC
        ' boxes or labels.
        Select Case l_TypeOfCentre
            Case modPublicVars.TypeOfCentre.LongDayCare
                cmbCentreType.SelectedIndex = 0
                txtASCApprDate.Visible = False
                txtASCApprID.Visible = False
                txtASCExpDate.Visible = False
                txtASCRegoNum.Visible = False
                txtBSCApprDate.Visible = False
                txtBSCApprID.Visible = False
                txtBSCExpDate.Visible = False
                txtBSCRegoNum.Visible = False
                txtVACApprDate.Visible = False
                txtVACApprID.Visible = False
                txtVACExpDate.Visible = False
                txtVACRegoNum.Visible = False
                txtOCCApprDate.Visible = False
                txtOCCApprID.Visible = False
                txtOCCExpDate.Visible = False
                txtOCCRegoNum.Visible = False
                txtFDCApprDate.Visible = False
                txtFDCApprID.Visible = False
                txtFDCExpDate.Visible = False
                txtFDCRegoNum.Visible = False
                txtPSApprDate.Visible = False
                txtPSApprID.Visible = False
                txtPSExpDate.Visible = False
                txtPSRegoNum.Visible = False
                txtNANApprDate.Visible = False
                txtNANApprID.Visible = False
                txtNANExpDate.Visible = False
                txtNANRegoNum.Visible = False
                lblLDC.Visible = True
                lblASC.Visible = False
                lblBSC.Visible = False
                lblVAC.Visible = False
                lblOCC.Visible = False
                lblFDC.Visible = False
                lblPSC.Visible = False
                lblNan.Visible = False
                ' A flow break after each control in the visible group makes FlowLayoutPanel2
                ' start a new line after it, so the shown group stacks instead of wrapping beside
                ' hidden space.
                FlowLayoutPanel2.SetFlowBreak(txtLDCApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtLDCApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtLDCExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtLDCRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblLDC, True)
            ' OSHC hides the long day care, occasional, family day care, preschool and nanny
            ' controls. It places breaks after the VAC controls, leaving the school-age groups on
            ' screen.
            Case modPublicVars.TypeOfCentre.OSHC
                cmbCentreType.SelectedIndex = 1
                txtOCCApprDate.Visible = False
                txtOCCApprID.Visible = False
                txtOCCExpDate.Visible = False
                txtOCCRegoNum.Visible = False
                txtLDCApprDate.Visible = False
                txtLDCApprID.Visible = False
                txtLDCExpDate.Visible = False
                txtLDCRegoNum.Visible = False
                txtFDCApprDate.Visible = False
                txtFDCApprID.Visible = False
                txtFDCExpDate.Visible = False
                txtFDCRegoNum.Visible = False
                txtPSApprDate.Visible = False
                txtPSApprID.Visible = False
                txtPSExpDate.Visible = False
                txtPSRegoNum.Visible = False
                lblLDC.Visible = False
                lblOCC.Visible = False
                lblFDC.Visible = False
                lblPSC.Visible = False
                lblNan.Visible = False
                txtNANApprDate.Visible = False
                txtNANApprID.Visible = False
                txtNANExpDate.Visible = False
                txtNANRegoNum.Visible = False
                FlowLayoutPanel2.SetFlowBreak(txtVACApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtVACApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtVACExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtVACRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblVAC, True)
            Case modPublicVars.TypeOfCentre.Occasional
                cmbCentreType.SelectedIndex = 2
                txtLDCApprDate.Visible = False
                txtLDCApprID.Visible = False
                txtLDCExpDate.Visible = False
                txtLDCRegoNum.Visible = False
                txtASCApprDate.Visible = False
                txtASCApprID.Visible = False
                txtASCExpDate.Visible = False
                txtASCRegoNum.Visible = False
                txtBSCApprDate.Visible = False
                txtBSCApprID.Visible = False
                txtBSCExpDate.Visible = False
                txtBSCRegoNum.Visible = False
                txtVACApprDate.Visible = False
                txtVACApprID.Visible = False
                txtVACExpDate.Visible = False
                txtVACRegoNum.Visible = False
                txtFDCApprDate.Visible = False
                txtFDCApprID.Visible = False
                txtFDCExpDate.Visible = False
                txtFDCRegoNum.Visible = False
                txtPSApprDate.Visible = False
                txtPSApprID.Visible = False
                txtPSExpDate.Visible = False
                txtPSRegoNum.Visible = False
                txtNANApprDate.Visible = False
                txtNANApprID.Visible = False
                txtNANExpDate.Visible = False
                txtNANRegoNum.Visible = False
                lblASC.Visible = False
                lblBSC.Visible = False
                lblVAC.Visible = False
                lblOCC.Visible = True
                lblLDC.Visible = False
                lblFDC.Visible = False
                lblPSC.Visible = False
                lblNan.Visible = False
                FlowLayoutPanel2.SetFlowBreak(txtOCCApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtOCCApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtOCCExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtOCCRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblOCC, True)
            Case modPublicVars.TypeOfCentre.PreSchool

                cmbCentreType.SelectedIndex = 3
                txtLDCApprDate.Visible = False
                txtLDCApprID.Visible = False
                txtLDCExpDate.Visible = False
                txtLDCRegoNum.Visible = False
                txtASCApprDate.Visible = False
                txtASCApprID.Visible = False
                txtASCExpDate.Visible = False
                txtASCRegoNum.Visible = False
                txtBSCApprDate.Visible = False
                txtBSCApprID.Visible = False
                txtBSCExpDate.Visible = False
                txtBSCRegoNum.Visible = False
                txtVACApprDate.Visible = False
                txtVACApprID.Visible = False
                txtVACExpDate.Visible = False
                txtVACRegoNum.Visible = False
                txtOCCApprDate.Visible = False
                txtOCCApprID.Visible = False
                txtOCCExpDate.Visible = False
                txtOCCRegoNum.Visible = False
                txtFDCApprDate.Visible = False
                txtFDCApprID.Visible = False
                txtFDCExpDate.Visible = False
                txtFDCRegoNum.Visible = False
                txtPSApprDate.Visible = True
                txtPSApprID.Visible = True
                txtPSExpDate.Visible = True
                txtPSRegoNum.Visible = True
                txtNANApprDate.Visible = False
                txtNANApprID.Visible = False
                txtNANExpDate.Visible = False
                txtNANRegoNum.Visible = False
                lblASC.Visible = False
                lblBSC.Visible = False
                lblVAC.Visible = False
                lblLDC.Visible = False
                lblOCC.Visible = False
                lblFDC.Visible = False
                lblPSC.Visible = True
                lblNan.Visible = False
                FlowLayoutPanel2.SetFlowBreak(txtPSApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtPSApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtPSExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtPSRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblPSC, True)
            Case modPublicVars.TypeOfCentre.FamilyDayCare
                cmbCentreType.SelectedIndex = 4
                txtLDCApprDate.Visible = False
                txtLDCApprID.Visible = False
                txtLDCExpDate.Visible = False
                txtLDCRegoNum.Visible = False
                txtASCApprDate.Visible = False
                txtASCApprID.Visible = False
                txtASCExpDate.Visible = False
                txtASCRegoNum.Visible = False
                txtBSCApprDate.Visible = False
                txtBSCApprID.Visible = False
                txtBSCExpDate.Visible = False
                txtBSCRegoNum.Visible = False
                txtVACApprDate.Visible = False
                txtVACApprID.Visible = False
                txtVACExpDate.Visible = False
                txtVACRegoNum.Visible = False
                txtOCCApprDate.Visible = False
                txtOCCApprID.Visible = False
                txtOCCExpDate.Visible = False
                txtOCCRegoNum.Visible = False
                txtFDCApprDate.Visible = True
                txtFDCApprID.Visible = True
                txtFDCExpDate.Visible = True
                txtFDCRegoNum.Visible = True
                txtPSApprDate.Visible = False
                txtPSApprID.Visible = False
                txtPSExpDate.Visible = False
                txtPSRegoNum.Visible = False
                txtNANApprDate.Visible = False
                txtNANApprID.Visible = False
                txtNANExpDate.Visible = False
                txtNANRegoNum.Visible = False
                lblASC.Visible = False
                lblBSC.Visible = False
                lblVAC.Visible = False
                lblLDC.Visible = False
                lblOCC.Visible = False
                lblFDC.Visible = True
                lblPSC.Visible = False
                lblNan.Visible = False
                FlowLayoutPanel2.SetFlowBreak(txtFDCApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtFDCApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtFDCExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtFDCRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblFDC, True)
            Case modPublicVars.TypeOfCentre.Nanny
                cmbCentreType.SelectedIndex = 5
                txtLDCApprDate.Visible = False
                txtLDCApprID.Visible = False
                txtLDCExpDate.Visible = False
                txtLDCRegoNum.Visible = False
                txtASCApprDate.Visible = False
                txtASCApprID.Visible = False
                txtASCExpDate.Visible = False
                txtASCRegoNum.Visible = False
                txtBSCApprDate.Visible = False
                txtBSCApprID.Visible = False
                txtBSCExpDate.Visible = False
                txtBSCRegoNum.Visible = False
                txtVACApprDate.Visible = False
                txtVACApprID.Visible = False
                txtVACExpDate.Visible = False
                txtVACRegoNum.Visible = False
                txtOCCApprDate.Visible = False
                txtOCCApprID.Visible = False
                txtOCCExpDate.Visible = False
                txtOCCRegoNum.Visible = False
                txtFDCApprDate.Visible = False
                txtFDCApprID.Visible = False
                txtFDCExpDate.Visible = False
                txtFDCRegoNum.Visible = False
                txtPSApprDate.Visible = False
                txtPSApprID.Visible = False
                txtPSExpDate.Visible = False
                txtPSRegoNum.Visible = False
                txtNANApprDate.Visible = True
                txtNANApprID.Visible = True
                txtNANExpDate.Visible = True
                txtNANRegoNum.Visible = True
                lblASC.Visible = False
                lblBSC.Visible = False
                lblVAC.Visible = False
                lblLDC.Visible = False
                lblOCC.Visible = False
                lblFDC.Visible = False
                lblPSC.Visible = False
                lblNan.Visible = True
                FlowLayoutPanel2.SetFlowBreak(txtNANApprDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtNANApprID, True)
                FlowLayoutPanel2.SetFlowBreak(txtNANExpDate, True)
                FlowLayoutPanel2.SetFlowBreak(txtNANRegoNum, True)
                FlowLayoutPanel2.SetFlowBreak(lblNan, True)
        End Select
    End Sub

    ''' <summary>
    ''' Validation must pass before any copying happens, so a rejected time or child limit leaves
    ''' the DataRow unchanged.
    ''' </summary>
    Private Function Save() As Boolean
        If ValidateFormData() = False Then Return False

        If SaveFormData() Then
            Return True
        End If

        Return False

    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes only after a successful validate-and-save. btnClose_Click closes without saving,
    ''' discarding edits not yet written.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Save() Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the suburb box, so the state and postcode are in place before
    ''' CopyTabGeneral looks up the SuburbGuid.
    ''' </summary>
    Private Sub txtSuburb_Leave(sender As Object, e As EventArgs) Handles txtSuburb.Leave
        UpdateStatePostCode()
    End Sub

    ''' <summary>
    ''' A suburb found by its trimmed, upper-cased name fills the state from Text1 and the postcode
    ''' from Text2, then locks both boxes. An unknown suburb unlocks them for manual entry.
    ''' </summary>
    Private Sub UpdateStatePostCode()
        Dim dr = GetSuburbRowByName(UCase(Trim(txtSuburb.Text)))
        If dr IsNot Nothing Then
            txtState.Text = dr("Text1").ToString
            txtPostCode.Text = dr("Text2").ToString
            txtState.ReadOnly = True
            txtPostCode.ReadOnly = True
        Else
            txtState.ReadOnly = False
            txtPostCode.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an image, shows it stretched, and records only its file path in curr_row;
    ''' the image data itself is not stored. Load errors are swallowed, leaving the previous path in
    ''' place, and nothing is recorded when curr_row is Nothing.
    ''' </summary>
    Private Sub btnLogoFamilyStatement_Click(sender As Object, e As EventArgs) Handles btnLogoFamilyStatement.Click
        Dim dlgOpenLogoFile As New OpenFileDialog
        dlgOpenLogoFile.Filter = "Image Files|*.gif;*.jpg;*.png"
        dlgOpenLogoFile.FilterIndex = 0
        dlgOpenLogoFile.CheckFileExists = True
        If dlgOpenLogoFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' PictureBox.Load with a path also sets ImageLocation to that path, which is the
                ' value copied into the row below.
                pbFamilyStatement.Load(dlgOpenLogoFile.FileName)
                pbFamilyStatement.SizeMode = PictureBoxSizeMode.StretchImage
                If curr_row IsNot Nothing Then
                    curr_row("StatementLogoPath") = pbFamilyStatement.ImageLocation
                End If
            Catch ex As Exception
            End Try
        End If
        dlgOpenLogoFile.Dispose()
    End Sub

    Private Sub btnLogoLogin_Click(sender As Object, e As EventArgs) Handles btnLogoLogin.Click
        Dim dlgOpenLogoFile As New OpenFileDialog
        dlgOpenLogoFile.CheckFileExists = True
        dlgOpenLogoFile.Filter = "Image Files|*.gif;*.jpg;*.png"
        dlgOpenLogoFile.FilterIndex = 0

        If dlgOpenLogoFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                pbLoginScreen.Load(dlgOpenLogoFile.FileName)
                pbLoginScreen.SizeMode = PictureBoxSizeMode.StretchImage
                If curr_row IsNot Nothing Then
                    curr_row("LogonImagePath") = pbLoginScreen.ImageLocation
                End If

                ' Runs after the path is recorded. If this call throws, the path change stays in
                ' curr_row and the error is silently swallowed.
                bookManager.UpdateCentreLogo(pbLoginScreen.Image)
            Catch ex As Exception
            End Try

        End If

        dlgOpenLogoFile.Dispose()
    End Sub

    Private Sub btnLogoSignature_Click(sender As Object, e As EventArgs) Handles btnLogoSignature.Click
        Dim dlgOpenLogoFile As New OpenFileDialog
        dlgOpenLogoFile.CheckFileExists = True
        dlgOpenLogoFile.Filter = "Image Files|*.gif;*.jpg;*.png"
        dlgOpenLogoFile.FilterIndex = 0

        If dlgOpenLogoFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                pbSignature.Load(dlgOpenLogoFile.FileName)
                pbSignature.SizeMode = PictureBoxSizeMode.StretchImage
                If curr_row IsNot Nothing Then
                    curr_row("SigPath") = pbSignature.ImageLocation
                End If
            Catch ex As Exception
            End Try
        End If
        dlgOpenLogoFile.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the chosen colour at once, outside the Save flow. The colour is written as its signed
    ''' ARGB integer; opaque red, for example, is -65536. The value then goes to the shared details
    ''' and the MDI parent's background.
    ''' </summary>
    Private Sub btnBackgroundColor_Click(sender As Object, e As EventArgs) Handles btnBackgroundColor.Click
        Dim dlgBackgroundColour As New ColorDialog
        If dlgBackgroundColour.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim l_color As Color = dlgBackgroundColour.Color
            Dim l_BackGroundColour As Integer
            Dim cn As New OleDb.OleDbConnection(gblConnectionString)
            Try
                l_BackGroundColour = l_color.ToArgb()
                ' The UPDATE has no WHERE clause, so it sets BackGroundColourCode on every row of
                ' CentreDetails.
                Dim l_SQL = "update CentreDetails Set BackGroundColourCode = " & l_BackGroundColour
                Dim l_cmd As New OleDb.OleDbCommand(l_SQL, cn)
                cn.Open()
                l_cmd.ExecuteNonQuery()
                cn.Close()
                ' Clearing the reference after a normal close makes the Finally block skip its
                ' close. If an earlier step throws, cn is still set and Finally closes it.
                cn = Nothing
                clsCentreDetails.BackGroundColour = l_BackGroundColour
                My.Forms.frmMDIParent.SetBackColor()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                If cn IsNot Nothing Then cn.Close()
            End Try

        End If
        dlgBackgroundColour.Dispose()
    End Sub


    ''' <summary>
    ''' Clears the displayed statement logo and copies the now-empty ImageLocation into curr_row, so
    ''' the saved row no longer points at a file.
    ''' </summary>
    Private Sub btnClearLogoFamilyStatement_Click(sender As Object, e As EventArgs) Handles btnClearLogoFamilyStatement.Click
        pbFamilyStatement.ImageLocation = Nothing
        If curr_row IsNot Nothing Then
            curr_row("StatementLogoPath") = pbFamilyStatement.ImageLocation
        End If
    End Sub

End Class
