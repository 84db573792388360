' Builds the main window's kiosk menu and opens the program's other windows from its menu and
' toolbar items. RefreshFormOptions reads clsCentreDetails.KioskType to set which kiosk items are
' shown, enabled and labelled. The upload, download and settings handlers branch on the same
' KioskType values, so the menu state and the dispatch must be changed together. Most other
' handlers show a form's Visual Basic default instance as an MDI child of this window, and a few
' choose between an older form and a CCS form using centre flags or CentreGUID. The status bar
' section shows a message and clears it after a delay, using a shared version counter so that only
' the newest message is cleared.
Imports KinderManager.BLL.Kiosk
Imports KinderManager.BLL.Kiosk.BookingResults

Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

#Region "Form Specific Declarations"

#End Region

#Region "Private & Non-bound Routines"

    ''' <summary>
    ''' Brings the kiosk menu into line with clsCentreDetails.KioskType: each known type sets its
    ''' own item visibility, button label and click behaviour. The kiosk upload, download and
    ''' settings handlers switch on the same strings, so a new type needs a case there as well as
    ''' here.
    ''' </summary>
    Private Sub RefreshFormOptions()
        ' Both Oasis v2 items depend on the same test, so they are hidden for oasis_v1,
        ' kindymanager and any other value.
        ImportFromOasisToolStripMenuItem.Visible = (clsCentreDetails.KioskType = "oasis_v2")
        ListBookingsToolStripMenuItem1.Visible = (clsCentreDetails.KioskType = "oasis_v2")

        Select Case clsCentreDetails.KioskType
            Case "oasis_v1"
                ' oasis_v1 offers upload only, and its Tags are set to Nothing so that no provider
                ' from an earlier call stays attached.
                tsmiKioskDownload.Tag = Nothing
                tsmiKioskListBookings.Tag = Nothing
                tsmiKioskUpload.Visible = True
                tsmiKioskDownload.Visible = False
                tsmiKioskListBookings.Visible = False
                tsmiKioskReports.Visible = False
                tsmiKioskSettings.Visible = False
                tsbKiosk.Text = "Kiosk (Oasis)"
                ' Only the Case Else branch attaches tsbKiosk_Click. Removing it here detaches it
                ' if an earlier call had added it, and removing a handler that is not attached has
                ' no effect.
                RemoveHandler tsbKiosk.Click, AddressOf tsbKiosk_Click
            Case "oasis_v2"
                ' A new provider object is created on every call and stored in the list-bookings
                ' item's Tag. oasis_v2 gets the Oasis provider and kindymanager gets the kiosk
                ' provider.
                tsmiKioskListBookings.Tag = New OasisBookingListProvider
                tsmiKioskUpload.Visible = True
                tsmiKioskDownload.Visible = True
                tsmiKioskListBookings.Visible = True
                tsmiKioskReports.Visible = False
                tsmiKioskSettings.Visible = True
                tsbKiosk.Text = "Kiosk (Oasis)"
                RemoveHandler tsbKiosk.Click, AddressOf tsbKiosk_Click

            Case "kindymanager"
                tsmiKioskListBookings.Tag = New KioskBookingListProvider
                tsmiKioskUpload.Visible = True
                tsmiKioskDownload.Visible = True
                tsmiKioskListBookings.Visible = True
                ' kindymanager is the only type that shows the reports item.
                tsmiKioskReports.Visible = True
                tsmiKioskSettings.Visible = True
                ' Example: with training mode on, the label reads "Kiosk (KM - Training)"; with it
                ' off, the label reads "Kiosk (KM)".
                tsbKiosk.Text = $"Kiosk (KM{If(My.Settings.KM_KioskTrainingModeActivated, " - Training", "")})"
                ' Only this branch can make single update visible. It compares the uppercased
                ' stored password with the literal, so the case of the stored value does not
                ' matter. The Else branch hides the item, and the Oasis branches leave it as it
                ' was.
                miKioskSingleUpdate.Visible = UCase(clsCentreDetails.KMLoginPassword) = "SUPPORT_PASSWORD_PLACEHOLDER"
                RemoveHandler tsbKiosk.Click, AddressOf tsbKiosk_Click
            ' Any other KioskType value disables the kiosk items instead of hiding them, and turns
            ' the toolbar button into a prompt that shows a contact message.
            Case Else 'Kiosk no sync
                tsmiKioskUpload.Enabled = False
                tsmiKioskDownload.Enabled = False
                tsmiKioskListBookings.Enabled = False
                tsmiKioskReports.Enabled = False
                tsmiKioskSettings.Enabled = False
                miKioskSingleUpdate.Visible = False
                tsbKiosk.Text = "Kiosk"
                AddHandler tsbKiosk.Click, AddressOf tsbKiosk_Click
        End Select




    End Sub

    ''' <summary>
    ''' This runs only while attached by the Case Else branch of RefreshFormOptions, and all it does
    ''' is show a message box.
    ''' </summary>
    Private Sub tsbKiosk_Click(sender As Object, e As EventArgs)
        MessageBox.Show($"Contact Us on 07 55550100 {vbCrLf} to have the Kiosk option activated.")
    End Sub

    ''' <summary>
    ''' A new window is built on every click, unlike the default-instance forms elsewhere, so
    ''' several Oasis booking lists can be open at once. The provider passed to the constructor
    ''' supplies the bookings.
    ''' </summary>
    Private Sub ListBookingsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ListBookingsToolStripMenuItem1.Click
        Dim form As New frmWeekAttendanceFromServer(New OasisBookingListProvider)
        form.Text = "Booking List from Oasis Server"
        form.MdiParent = Me
        form.Show()
    End Sub

    ''' <summary>
    ''' The handler launches Update.exe and returns without waiting for it. If the file is absent,
    ''' the click does nothing and shows no message.
    ''' </summary>
    Private Sub CheckVersionUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckVersionUpdateToolStripMenuItem.Click
        ' Application.StartupPath is the folder that holds the executable, whatever the process
        ' working directory is.
        Dim UpdateFile As String = $"{System.Windows.Forms.Application.StartupPath}{System.IO.Path.DirectorySeparatorChar}Update.exe"
        If System.IO.File.Exists(UpdateFile) Then
            Diagnostics.Process.Start(UpdateFile)
        End If
    End Sub

    ''' <summary>
    ''' Like most handlers here, this uses the form's default instance. Repeated clicks reuse one
    ''' window while it is open, and a new instance is created after it has been closed.
    ''' </summary>
    Private Sub miDatabaseRestore_Click(sender As Object, e As EventArgs) Handles miDatabaseRestore.Click
        frmRestoreDatabase.MdiParent = Me
        frmRestoreDatabase.Show()
    End Sub

    ''' <summary>
    ''' Opens the upload form that matches KioskType. For any type not listed, nothing happens, and
    ''' RefreshFormOptions disables this item for those types. BringToFront raises an already open
    ''' window above the other MDI children.
    ''' </summary>
    Private Sub tsmiKioskUpload_Click(sender As Object, e As EventArgs) Handles tsmiKioskUpload.Click

        Select Case clsCentreDetails.KioskType
            Case "oasis_v1"
                frmOasis.MdiParent = Me
                frmOasis.Show()
                frmOasis.BringToFront()
            Case "oasis_v2"
                frmOasisV2.MdiParent = Me
                frmOasisV2.Show()
                frmOasisV2.BringToFront()
            Case "kindymanager"
                frmKioskUpload.MdiParent = Me
                frmKioskUpload.Show()
                frmKioskUpload.BringToFront()
        End Select
    End Sub

    ''' <summary>
    ''' Download has cases only for oasis_v2 and kindymanager. RefreshFormOptions hides this item
    ''' for oasis_v1, so that type needs no case here.
    ''' </summary>
    Private Sub tsmiKioskDownload_Click(sender As Object, e As EventArgs) Handles tsmiKioskDownload.Click

        Select Case clsCentreDetails.KioskType

            Case "oasis_v2"
                frmOasisDownload.MdiParent = Me
                frmOasisDownload.Show()
                frmOasisDownload.BringToFront()
            Case "kindymanager"
                frmKioskDownload.MdiParent = Me
                frmKioskDownload.Show()
                frmKioskDownload.BringToFront()
        End Select
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only if attached at runtime. It passes straight to
    ''' ImportSampleDataForCCS.
    ''' </summary>
    Private Sub ImportCCMSSampleDataToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ImportSampleDataForCCS()
    End Sub

    Private Sub ProviderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProviderToolStripMenuItem.Click
        frmCCSProviderDetails.MdiParent = Me
        frmCCSProviderDetails.Show()
    End Sub

    Private Sub ServiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServiceToolStripMenuItem.Click
        frmCCSServiceDetails.MdiParent = Me
        frmCCSServiceDetails.Show()
    End Sub

    Private Sub BondReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BondReportToolStripMenuItem.Click
        frmBondReport.MdiParent = Me
        frmBondReport.Show()
    End Sub

    Private Sub PersonnelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PersonnelToolStripMenuItem.Click
        frmUsersDetail.MdiParent = Me
        frmUsersDetail.Show()
    End Sub

    Private Sub AttendanceReportToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AttendanceReportToolStripMenuItem1.Click
        frmKioskAttendanceReport.MdiParent = Me
        frmKioskAttendanceReport.Show()
    End Sub

    ''' <summary>
    ''' This is the same frmDataEntry default instance that tsbDataEntry_Click opens when the CCMS
    ''' toolbar is on, so both routes reach one window.
    ''' </summary>
    Private Sub CCMSAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCMSAccountsToolStripMenuItem.Click
        frmDataEntry.MdiParent = Me
        frmDataEntry.Show()
    End Sub

    ''' <summary>
    ''' This shares the frmAccountEntry default instance with the non-CCMS path of
    ''' tsbDataEntry_Click.
    ''' </summary>
    Private Sub CCSAccountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCSAccountsToolStripMenuItem.Click
        frmAccountEntry.MdiParent = Me
        frmAccountEntry.Show()
    End Sub

    ''' <summary>
    ''' The method name does not decide the trigger: the Handles clause wires this to
    ''' tsmiKioskSettings. Settings follows the same KioskType split as download, and oasis_v1 hides
    ''' the item.
    ''' </summary>
    Private Sub KioskSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiKioskSettings.Click


        Select Case clsCentreDetails.KioskType

            Case "oasis_v2"
                frmOasisSettings.MdiParent = Me
                frmOasisSettings.Show()
                frmOasisSettings.BringToFront()

            Case "kindymanager"
                frmKioskSettings.MdiParent = Me
                frmKioskSettings.Show()
                frmKioskSettings.BringToFront()
        End Select
    End Sub


    ''' <summary>
    ''' No MdiParent is set, so the dashboard opens as a separate top-level window instead of inside
    ''' this parent.
    ''' </summary>
    Private Sub DashboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DashboardToolStripMenuItem.Click
        frmKioskDashboard.Show()
    End Sub

    Private Sub CCMSBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCMSBookingsToolStripMenuItem.Click
        frmBooking.MdiParent = Me
        frmBooking.Show()
    End Sub

    Private Sub CCSBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCSBookingsToolStripMenuItem.Click
        frmCCSBooking.MdiParent = Me
        frmCCSBooking.Show()
    End Sub

    Private Sub miKioskSingleUpdate_Click(sender As Object, e As EventArgs) Handles miKioskSingleUpdate.Click
        frmKioskSingleUpdate.MdiParent = Me
        frmKioskSingleUpdate.Show()
    End Sub

    Private Sub FileCleanupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileCleanupToolStripMenuItem.Click
        frmFileCleanup.MdiParent = Me
        frmFileCleanup.Show()
    End Sub

    Private Sub UpdateDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateDatabaseToolStripMenuItem.Click
        frmUpdateDataStructure.MdiParent = Me
        frmUpdateDataStructure.Show()
    End Sub

    Private Sub tbsCCSEnrolmentsNew_Click(sender As Object, e As EventArgs) Handles tbsCCSEnrolmentsNew.Click
        frmCCSEnrolments.MdiParent = Me
        frmCCSEnrolments.Show()
    End Sub

    Private Sub ThirdPartyDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ThirdPartyDetailsToolStripMenuItem.Click
        frmThirdPartyDetails.MdiParent = Me
        frmThirdPartyDetails.Show()
    End Sub

    ''' <summary>
    ''' Setting MdiParent before Show places the session report list inside this window on its first
    ''' display.
    ''' </summary>
    Private Sub tbsCCSQueryAttendances_Click(sender As Object, e As EventArgs) Handles tbsCCSQueryAttendances.Click
        frmCCSListSessionReports.MdiParent = Me

        frmCCSListSessionReports.Show()
    End Sub

    Private Sub GlobalMarkAbsencesCCSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalMarkAbsencesCCSToolStripMenuItem.Click
        frmGlobalMarkAbsencesCCS.MdiParent = Me
        frmGlobalMarkAbsencesCCS.Show()
    End Sub

    Private Sub ExcursionsCCSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcursionsCCSToolStripMenuItem.Click
        frmExcursionsByChildCCS.MdiParent = Me
        frmExcursionsByChildCCS.Show()
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        frmGlobalSurchargesCCS.MdiParent = Me
        frmGlobalSurchargesCCS.Show()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        frmGlobalSurchargesRemoveCCS.MdiParent = Me
        frmGlobalSurchargesRemoveCCS.Show()
    End Sub

    ''' <summary>
    ''' This also opens without an MdiParent, so the activation form is a top-level window outside
    ''' the MDI area.
    ''' </summary>
    Private Sub CCSTransitionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCSTransitionToolStripMenuItem.Click
        frmKindyManagerCCSActivation.Show()
    End Sub

    ''' <summary>
    ''' RunOldReports chooses between the older bookings update form and the CCS one. Both open as
    ''' MDI children of this window.
    ''' </summary>
    Private Sub GlobalBookingsUpdateToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GlobalBookingsUpdateToolStripMenuItem1.Click
        If RunOldReports() Then
            frmGlobalBookingsUpdate.MdiParent = Me
            frmGlobalBookingsUpdate.Show()
        Else
            frmGlobalBookingsUpdateCCS.MdiParent = Me
            frmGlobalBookingsUpdateCCS.Show()
        End If

    End Sub
#End Region


#Region "Status Bar"

    ''' <summary>
    ''' This counter is shared by all instances. Each ShowStatusMessage call takes the next value,
    ''' and only the call that holds the latest value may clear the label. Interlocked.Increment
    ''' wraps to Integer.MinValue after Integer.MaxValue and does not throw.
    ''' </summary>
    Private Shared statusMessageVersion As Integer

    ''' <summary>
    ''' The label is set through uiDispatcher, so this can be called from threads other than the one
    ''' that owns the label.
    ''' </summary>
    Public Sub UpdateStripStatusMessage(ByVal message As String)
        uiDispatcher.Invoke(Sub() Me.StripStatusLabel.Text = message)
    End Sub

    ''' <summary>
    ''' A TimeSpan parameter defaulting to Nothing receives TimeSpan.Zero, so both an omitted
    ''' duration and an explicit zero become five seconds.
    ''' </summary>
    Public Shared Sub ShowStatusMessage(ByVal message As String, Optional duration As TimeSpan = Nothing)
        If duration = Nothing Then duration = TimeSpan.FromSeconds(5)
        ' Example: message A takes version 1, and message B, shown two seconds later, takes
        ' version 2. At the five-second mark, A's clear sees version 2 and leaves B in place; B is
        ' cleared at seven seconds.
        Dim version As Integer = Threading.Interlocked.Increment(statusMessageVersion)
        Instance.UpdateStripStatusMessage(message)
        ' The continuation runs on a thread-pool thread, which is why clearing goes through the
        ' dispatcher. A clear is skipped once a newer message has been shown.
        Task.Delay(duration).ContinueWith(Sub() Instance.uiDispatcher.Invoke(Sub() If version = statusMessageVersion Then Instance.StripStatusLabel.Text = ""))
    End Sub

#End Region

    ''' <summary>
    ''' Pre-school centres get the older family statements form, and every other centre type gets
    ''' the CCS form.
    ''' </summary>
    Private Sub FamilyStatementsCCSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FamilyStatementsCCSToolStripMenuItem.Click

        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            frmFamilyStatements.MdiParent = Me
            frmFamilyStatements.Show()
        Else
            frmCCSFamilyStatements.MdiParent = Me
            frmCCSFamilyStatements.Show()
        End If
    End Sub

    Private Sub MigrateBookingsCCMSCCSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MigrateBookingsCCMSCCSToolStripMenuItem.Click
        frmMigrateBookings.MdiParent = Me
        frmMigrateBookings.Show()
    End Sub


    Private Sub tsmiUploadAttendances_Click(sender As Object, e As EventArgs) Handles tsmiUploadAttendances.Click
        frmUploadAttendances.MdiParent = Me
        frmUploadAttendances.Show()
    End Sub

    Private Sub tsmiAttendanceValidation_Click(sender As Object, e As EventArgs) Handles tsmiAttendanceValidation.Click
        frmCCSAttendancesUploadValidations.MdiParent = Me
        frmCCSAttendancesUploadValidations.Show()
    End Sub

    Private Sub ListAttendancesToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' The Handles clause wires this to tsmiEnrolmentEntitlements, whatever the method name says.
    ''' </summary>
    Private Sub EntitlementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiEnrolmentEntitlements.Click
        frmCCSEnrolmentEntitlementList.MdiParent = Me
        frmCCSEnrolmentEntitlementList.Show()
    End Sub

    Private Sub tsmiCorrespondences_Click(sender As Object, e As EventArgs) Handles tsmiCorrespondences.Click
        frmCCSCorrespondenceList.MdiParent = Me
        frmCCSCorrespondenceList.Show()
    End Sub

    Private Sub tsmiNotifications_Click(sender As Object, e As EventArgs) Handles tsmiNotifications.Click
        frmCCSMessages.MdiParent = Me
        frmCCSMessages.Show()
    End Sub

    Private Sub CCSEstimatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCSEstimatorToolStripMenuItem.Click
        frmCCSEstimator.MdiParent = Me

        frmCCSEstimator.Show()
    End Sub

    Private Sub tsbtnPayments_Click(sender As Object, e As EventArgs) Handles tsbtnPayments.Click
        frmCCSPayments.MdiParent = Me
        frmCCSPayments.Show()
    End Sub

    Private Sub tsmiFeeReductionCreate_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmiFeeReductionList_Click(sender As Object, e As EventArgs) Handles tsmiFeeReductionList.Click
        frmCCSFeeReductionList.MdiParent = Me
        frmCCSFeeReductionList.Show()
    End Sub

    ''' <summary>
    ''' This is wired to tsmiCWBReadPercentage, so renaming either the method or the item does not
    ''' change the other.
    ''' </summary>
    Private Sub tsmiReadPercentage_Click(sender As Object, e As EventArgs) Handles tsmiCWBReadPercentage.Click
        frmCWBReadPercentage.MdiParent = Me
        frmCWBReadPercentage.Show()
    End Sub

    Private Sub tsmiCWBCertificates_Click(sender As Object, e As EventArgs) Handles tsmiCWBCertificates.Click
        frmCWBCertificates.MdiParent = Me
        frmCWBCertificates.Show()
    End Sub


    Private Sub DeterminationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeterminationToolStripMenuItem.Click
        frmCWBDeterminations.MdiParent = Me
        frmCWBDeterminations.Show()
    End Sub

    ''' <summary>
    ''' The test form opens as an ordinary MDI child from ToolStripButton1, like the other openers.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

        frmCCSMTestForm.MdiParent = Me
        frmCCSMTestForm.Show()


    End Sub

    Private Sub tsmiISQuery_Click(sender As Object, e As EventArgs) Handles tsmiISQuery.Click
        frmQryISSv2.MdiParent = Me
        frmQryISSv2.Show()

    End Sub

    Private Sub tsmiCreateInclusionSupport_Click(sender As Object, e As EventArgs) Handles tsmiCreateInclusionSupport.Click
        frmCreateClaimv2.MdiParent = Me
        frmCreateClaimv2.Show()

    End Sub

    Private Sub tsmiRetrieveMessagesv2_Click(sender As Object, e As EventArgs) Handles tsmiRetrieveMessagesv2.Click
        frmRetrieveMessagesv2.MdiParent = Me
        frmRetrieveMessagesv2.Show()

    End Sub

    ''' <summary>
    ''' The Handles clause ties this to tsmiEzidebitUploadCCS. That clause, not the method name,
    ''' decides which item triggers the upload form.
    ''' </summary>
    Private Sub UploadPaymentsCCSAccountToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiEzidebitUploadCCS.Click

        frmEziDebitUpload.MdiParent = Me
        frmEziDebitUpload.Show()
    End Sub

    ''' <summary>
    ''' This is wired to tsmiISSQueryInnovativeSolutions and opens the v2 innovation cases query as
    ''' an MDI child.
    ''' </summary>
    Private Sub QueryInnovativeSolutionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles tsmiISSQueryInnovativeSolutions.Click

        frmQryISInnovationCasesv2.MdiParent = Me
        frmQryISInnovationCasesv2.Show()
    End Sub

    Private Sub tsmiCCMSRemittances_Click(sender As Object, e As EventArgs) Handles tsmiCCMSRemittances.Click

        frmRemittancev2.MdiParent = Me
        frmRemittancev2.Show()
    End Sub

    Private Sub tsmiEziDebitCustomers_Click(sender As Object, e As EventArgs) Handles tsmiEziDebitCustomers.Click
        frmEziDebitCustomers.MdiParent = Me
        frmEziDebitCustomers.Show()
    End Sub

    ''' <summary>
    ''' Downloading payments and restoring a payment use separate forms. Each keeps its own default
    ''' instance, so both can be open at the same time.
    ''' </summary>
    Private Sub tsmiCCSEziDebitDownloadPayments_Click(sender As Object, e As EventArgs) Handles tsmiCCSEziDebitDownloadPayments.Click
        frmEziDebitPayments.MdiParent = Me
        frmEziDebitPayments.Show()
    End Sub

    Private Sub tsmiRestoreEziDebitPayment_Click(sender As Object, e As EventArgs) Handles tsmiRestoreEziDebitPayment.Click

        frmEziDebitRestorePayment.MdiParent = Me
        frmEziDebitRestorePayment.Show()
    End Sub

    Private Sub EndOfWeekReportNewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EndOfWeekReportNewToolStripMenuItem.Click
        ' Centres whose CentreGUID matches one of these three values get the older end-of-week
        ' selection form; every other centre gets the CCS version. Or evaluates all three
        ' comparisons, which changes nothing but the result here.
        If clsCentreDetails.CentreGUID = "0e6ca801-523c-4e0f-92e4-e3603e578a54" Or clsCentreDetails.CentreGUID = "c6edbc84-961b-44f1-841f-34944562e81d" Or clsCentreDetails.CentreGUID = "3a505d0c-bc7a-410a-9ed9-d022efbdacc2" Then
            frmEOWSelection.MdiParent = Me
            frmEOWSelection.Show()
        Else
            frmEOWSelectionCCS.MdiParent = Me
            frmEOWSelectionCCS.Show()

        End If
    End Sub

    Private Sub tsmiVacancies_Click(sender As Object, e As EventArgs) Handles tsmiVacancies.Click
        frmMyChildVacancies.MdiParent = Me
        frmMyChildVacancies.Show()

    End Sub

    Private Sub tsmiOperationalDetails_Click(sender As Object, e As EventArgs) Handles tsmiOperationalDetails.Click
        frmMyChildCentreDetails.MdiParent = Me
        frmMyChildCentreDetails.Show()

    End Sub

    Private Sub tsmiCheckCCMSISCases_Click(sender As Object, e As EventArgs) Handles tsmiCheckCCMSISCases.Click
        frmCCMSInclusionSupportValidation.MdiParent = Me
        frmCCMSInclusionSupportValidation.Show()

    End Sub

    Private Sub tsmiISSViewer_Click(sender As Object, e As EventArgs) Handles tsmiISSViewer.Click
        frmISCasesViewer.MdiParent = Me
        frmISCasesViewer.Show()

    End Sub

    Private Sub tsmiDebtManagement_Click(sender As Object, e As EventArgs) Handles tsmiDebtManagement.Click
        frmDebtManagement.MdiParent = Me
        frmDebtManagement.Show()

    End Sub

    Private Sub CentreDetailsToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles CentreDetailsToolStripMenuItem2.Click
        frmCentreDetails.MdiParent = Me
        frmCentreDetails.Show()

    End Sub

    Private Sub AttendanceSignInOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceSignInOutToolStripMenuItem.Click
        frmAttendancesTimes.MdiParent = Me
        frmAttendancesTimes.Show()

    End Sub

    Private Sub RemoveEstimateAmountsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveEstimateAmountsToolStripMenuItem.Click
        frmCCSFeeReliefEstimate.MdiParent = Me
        frmCCSFeeReliefEstimate.Show()

    End Sub

    ''' <summary>
    ''' With the CCMS toolbar on, the button opens CCMS data entry. Otherwise it empties its own
    ''' drop-down and opens CCS account entry. Nothing here refills the drop-down, so it stays empty
    ''' for the rest of the session.
    ''' </summary>
    Private Sub tsbDataEntry_Click(sender As Object, e As EventArgs) Handles tsbDataEntry.Click

        If clsCentreDetails.ShowCCMSToolbar Then
            frmDataEntry.MdiParent = Me
            frmDataEntry.Show()
        Else
            tsbDataEntry.DropDownItems.Clear()
            frmAccountEntry.MdiParent = Me
            frmAccountEntry.Show()
        End If
    End Sub

    Private Sub PrintCWAFormsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintCWAFormsToolStripMenuItem.Click
        frmCWAForm.MdiParent = Me
        frmCWAForm.Show()
    End Sub

    Private Sub QLDCensusToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles QLDCensusToolStripMenuItem.Click
        frmQLDCensus.MdiParent = Me
        frmQLDCensus.Show()
    End Sub

    Private Sub NWSQueriesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NWSQueriesToolStripMenuItem.Click
        frmNSWQueries.MdiParent = Me
        frmNSWQueries.Show()
    End Sub

    Private Sub ClassAndSessionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClassAndSessionsToolStripMenuItem.Click
        frmClassesAndSessionsReport.MdiParent = Me
        frmClassesAndSessionsReport.Show()
    End Sub

    Private Sub SessionReportImporterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SessionReportImporterToolStripMenuItem.Click
        frmCCSSessionReportImporter.MdiParent = Me
        frmCCSSessionReportImporter.Show()
    End Sub
    Private Sub SubsidyEntitlementStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubsidyEntitlementStatementToolStripMenuItem.Click
        frmSessionSubsidyFamilySelector.MdiParent = Me
        frmSessionSubsidyFamilySelector.Show()

    End Sub

    Private Sub FinancialSummaryToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FinancialSummaryToolStripMenuItem1.Click
        ' This test uses only the first and third GUIDs from the end-of-week test. A centre with
        ' the second GUID therefore gets the older end-of-week form but the CCS financial summary.
        If clsCentreDetails.CentreGUID = "0e6ca801-523c-4e0f-92e4-e3603e578a54" Or clsCentreDetails.CentreGUID = "3a505d0c-bc7a-410a-9ed9-d022efbdacc2" Then
            frmFinancialSummary.MdiParent = Me
            frmFinancialSummary.Show()
        Else
            frmFinancialSummaryCCS.MdiParent = Me
            frmFinancialSummaryCCS.Show()
        End If
    End Sub

    Private Sub DailyChartToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DailyChartToolStripMenuItem1.Click
        frmDailyChart.MdiParent = Me
        frmDailyChart.Show()
    End Sub

    ''' <summary>
    ''' This is the only handler here that opens a fresh instance modally. ShowDialog blocks until
    ''' the report window closes, and the window is not an MDI child.
    ''' </summary>
    Private Sub WeeklyBookingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeeklyBookingToolStripMenuItem.Click
        Dim frmNew As New frmWeeklyBookingsReport
        frmNew.ShowDialog()
    End Sub

    ''' <summary>
    ''' The third-party payments and statements forms each keep their own default instance, so
    ''' clicking one item does not affect the other's window.
    ''' </summary>
    Private Sub ThirdPartyPaymentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ThirdPartyPaymentsToolStripMenuItem.Click
        frmThirdPartyPayments.MdiParent = Me
        frmThirdPartyPayments.Show()

    End Sub

    Private Sub ThirdPartyStatementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ThirdPartyStatementsToolStripMenuItem.Click
        frmThirdPartyStatements.MdiParent = Me
        frmThirdPartyStatements.Show()
    End Sub
End Class
