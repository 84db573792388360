Imports Microsoft.Office.Interop
Imports System.IO
Imports KindyManager.Services.PaymentGateways
Imports KindyManager.MDI
Imports System.Windows.Threading
Imports EVNEFEN.Migration
Imports VALLANOR.CCS.Client
Imports Serilog
Imports KindyManager.Encryption
Imports KindyManager.Kiosk
Imports KindyManager.Bookings
Imports KM.Core.Api.Admin.V2
Imports KindyManager.Core.Api
Imports Microsoft.VisualBasic.FileIO
Imports SearchOption = System.IO.SearchOption

Partial Public Class frmMDIParent
    Inherits Form

    ''' <summary>
    ''' Like most handlers here, this uses the form's default instance. Setting MdiParent places it
    ''' inside this window, and a repeat click shows that same instance again instead of creating a
    ''' new one.
    ''' </summary>
    Private Sub BulkSessionCostUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BulkSessionCostUpdateToolStripMenuItem.Click
        frmCCSEnrolmentsBulkSessionUpdateAuto.MdiParent = Me
        frmCCSEnrolmentsBulkSessionUpdateAuto.Show()
    End Sub

    Private Sub SyncSessionSubsidiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SyncSessionSubsidiesToolStripMenuItem.Click
        frmSessionSubsidySync.MdiParent = Me
        frmSessionSubsidySync.Show()
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form reference. It reaches the window through Instance
    ''' and runs on the UI thread through uiDispatcher, so both must already be set; uiDispatcher is
    ''' assigned in frmMDIParent_Load. Invoke blocks the caller until the update has run.
    ''' </summary>
    Public Shared Sub RefreshMenuOptions()
        uiDispatcher.Invoke(
            Sub()
                ' The gateway is fetched again on every call, so calling this after the configured
                ' gateway changes re-brands the toolbar button.
                Dim paymentGateway As IPaymentGatewayService = Bootstrap.GetCurrentPaymentGateway()
                ' The EzyPay-only menu is shown or hidden on its own flag, apart from the Select
                ' below.
                Instance.tsmiEzyPayOptions.Visible = paymentGateway.IsEzyPay
                Dim paymentGatewayLogo As Image = Nothing
                Dim paymentGatewayText As String = ""

                ' Select Case True runs only the first branch whose flag is True, so if several
                ' flags were set the earlier case would win. If none is set, the logo stays
                ' Nothing and the text stays empty, so the button shows blank.
                Select Case True
                    Case paymentGateway.IsEziDebit
                        paymentGatewayLogo = My.Resources.Ezi_Debit_T
                        paymentGatewayText = "EziDebit"
                    Case paymentGateway.IsEzyPay
                        paymentGatewayLogo = My.Resources.ezypay_icon
                        paymentGatewayText = "EzyPay"
                    Case paymentGateway.IsChildcareEasyPay
                        paymentGatewayLogo = My.Resources.childcare_easypay_logo
                        paymentGatewayText = "CC EasyPay"
                End Select

                ' Both properties are assigned on every call, so the previous gateway's logo and
                ' text are always replaced, even by blank values.
                Instance.tsEziPaymentsCCS.Image = paymentGatewayLogo
                Instance.tsEziPaymentsCCS.Text = paymentGatewayText
            End Sub)
    End Sub


    Private Sub OutstandingReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OutstandingReportToolStripMenuItem.Click
        frmEzyPayOutstandingReport.MdiParent = Me
        frmEzyPayOutstandingReport.Show()
    End Sub

    Private Sub SettlementReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SettlementReportToolStripMenuItem.Click
        frmEzyPaySettlementReport.MdiParent = Me
        frmEzyPaySettlementReport.Show()
    End Sub

    Private Sub GlobalExcursionsAddToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GlobalExcursionsAddToolStripMenuItem.Click
        frmGlobalExcursionsAdd.MdiParent = Me
        frmGlobalExcursionsAdd.Show()
    End Sub

    Private Sub GlobalExcursionsRemoveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GlobalExcursionsRemoveToolStripMenuItem.Click
        frmGlobalExcursionsRemove.MdiParent = Me
        frmGlobalExcursionsRemove.Show()
    End Sub

    Private Sub DeletedSessionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeletedSessionsToolStripMenuItem.Click
        frmRestoreDeletedSessions.MdiParent = Me
        frmRestoreDeletedSessions.Show()
    End Sub

    Private Sub AddToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToolStripMenuItem1.Click
        frmGlobalAdditionalFeesAdd.MdiParent = Me
        frmGlobalAdditionalFeesAdd.Show()
    End Sub

    Private Sub RemoveToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveToolStripMenuItem1.Click
        frmGlobalAdditionalFeesRemove.MdiParent = Me
        frmGlobalAdditionalFeesRemove.Show()
    End Sub

    Private Sub DailyFeesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DailyFeesToolStripMenuItem.Click
        frmDailyFeesReport.MdiParent = Me
        frmDailyFeesReport.Show()
    End Sub

    Private Sub tsmiKioskReportSingleAttendance_Click(sender As Object, e As EventArgs) Handles tsmiKioskReportSingleAttendance.Click
        frmKioskSingleChildAttendancesReport.MdiParent = Me
        frmKioskSingleChildAttendancesReport.Show()
    End Sub

    Private Sub COVID19SupportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles COVID19SupportToolStripMenuItem.Click
        frmCOVID_19Support.MdiParent = Me
        frmCOVID_19Support.Show()
    End Sub

    Private Sub DeletedClassificationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletedClassificationsToolStripMenuItem.Click
        frmRestoreClassifications.MdiParent = Me
        frmRestoreClassifications.Show()
    End Sub

    Private Sub COVID19SupplementaryClaimToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles COVID19SupplementaryClaimToolStripMenuItem.Click
        frmCOVID_19SupplementaryClaim.MdiParent = Me
        frmCOVID_19SupplementaryClaim.Show()
    End Sub

    Private Sub ECECOnlineSurveyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ECECOnlineSurveyToolStripMenuItem.Click
        frmECECSurvey.MdiParent = Me
        frmECECSurvey.Show()
    End Sub

    Private Sub ImmunisationNotificationLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImmunisationNotificationLogToolStripMenuItem.Click
        frmImmunisationNotificationLog.MdiParent = Me
        frmImmunisationNotificationLog.Show()
    End Sub

    Private Sub BookingsIntergrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BookingsIntergrationToolStripMenuItem.Click
        frmBookingsIntergration.MdiParent = Me
        frmBookingsIntergration.Show()
    End Sub

    Private Sub BookingToOnlineRequestsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmBookingsToOnlineRequests.MdiParent = Me
        frmBookingsToOnlineRequests.Show()
    End Sub

    Private Sub UploadBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadBookingsToolStripMenuItem.Click

        ' The form opens only when the centre has online bookings enabled. Otherwise the user gets
        ' a message and the form is neither parented nor shown.
        If clsCentreDetails.OnlineBookingsEnabled = True Then
            frmBookingsToOnlineRequests.MdiParent = Me
            frmBookingsToOnlineRequests.Show()
        Else
            MsgBox("Please contact administrator to enable online bookings", , "Online Bookings")
        End If
    End Sub

    Private Sub ManageBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageBookingsToolStripMenuItem.Click

        ' Same online-bookings gate as the upload item above.
        If clsCentreDetails.OnlineBookingsEnabled = True Then
            frmBookingRequests.MdiParent = Me
            frmBookingRequests.Show()
        Else
            MsgBox("Please contact administrator to enable online bookings", , "Online Bookings")
        End If
    End Sub

    ''' <summary>
    ''' Opens the same default instance as the bookings integration menu item, so the button and the
    ''' menu item bring up one shared window.
    ''' </summary>
    Private Sub tbsKindyHub_Click(sender As Object, e As EventArgs) Handles tbsKindyHub.Click
        frmBookingsIntergration.MdiParent = Me
        frmBookingsIntergration.Show()
    End Sub

    Private Sub QKFSAttendancesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QKFSAttendancesToolStripMenuItem.Click
        frmQKFS.MdiParent = Me
        frmQKFS.Show()
    End Sub

    ''' <summary>
    ''' This item, and the convert item below, are visible only when Load's login-password check
    ''' matches.
    ''' </summary>
    Private Sub KindergartenBookingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KindergartenBookingsToolStripMenuItem.Click
        frmKindergartenBookings.MdiParent = Me
        frmKindergartenBookings.Show()
    End Sub

    Private Sub ConvertPreSchoolFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertPreSchoolFilesToolStripMenuItem.Click
        frmConvertFromKM4.MdiParent = Me
        frmConvertFromKM4.Show()
    End Sub

    Private Sub NSWNationalWorkforceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NSWNationalWorkforceToolStripMenuItem.Click
        frmNationalWorkforceCensus.MdiParent = Me
        frmNationalWorkforceCensus.Show()
    End Sub

    ''' <summary>
    ''' Load first sets menu and toolbar state synchronously from clsCentreDetails. It then defers
    ''' the server and startup work until the form has loaded.
    ''' </summary>
    Private Sub frmMDIParent_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Captures the dispatcher of the thread running Load, which is the UI thread.
        ' RefreshMenuOptions, RunLoadedTasks and the status-bar methods all marshal through this
        ' field, so it must be set before any of them run.
        uiDispatcher = Dispatcher.CurrentDispatcher

        CheckVersionUpdateToolStripMenuItem.Visible = False
        MigrateBookingsCCMSCCSToolStripMenuItem.Visible = False
        tsbtnPayments.Enabled = True
        tsmiReturnFeeReduction.Enabled = True
        tsmiChildWellbeing.Enabled = True
        tsbCCSAttendances.Enabled = True
        tsmiCCMS.Enabled = True

        tsmiRestoreEziDebitPayment.Visible = clsCentreDetails.IsIxririoPassword

        ' Or evaluates both sides. The item shows for every centre type except 3, and also for
        ' type 3 when IsIxririoPassword is True.
        PaymentActivityReportToolStripMenuItem.Visible = clsCentreDetails.CentreType <> 3 Or (clsCentreDetails.IsIxririoPassword = True)
        ToolStripButton1.Visible = clsCentreDetails.IsIxririoPassword

        ' vbCrLf splits each caption across two lines on its toolbar button.
        tbsCCMSFunctions.Text = "CCMS" & vbCrLf & "Functions"
        tbsKMFunctions.Text = "Kindy" & vbCrLf & "Manager"
        tbsCCITSFunctions.Text = "CCS" & vbCrLf & "Functions"
        ' These toolbar visibilities are only defaults; the login check below can override them.
        tlsCCMS.Visible = clsCentreDetails.ShowCCMSToolbar
        tlsCCS.Visible = clsCentreDetails.ShowCCSToolbar

        tsmiInclusionSupport.Visible = clsCentreDetails.EnableInclusionSupport

        FamilyStatementsToolStripMenuItem.Visible = clsCentreDetails.ShowCCMSToolbar
        EOWReportToolStripMenuItem.Visible = clsCentreDetails.ShowCCMSToolbar
        FinancialSummaryToolStripMenuItem.Visible = clsCentreDetails.ShowCCMSToolbar
        AutoReportsToolStripMenuItem.Visible = False
        QueryEnrolmentToolStripMenuItem1.Visible = clsCentreDetails.ShowCCMSToolbar

        ' The three global items are hidden whenever RunOldReports returns True. RunOldReports is
        ' called once for each item.
        GlobalAdditionalFessToolStripMenuItem.Visible = Not RunOldReports()
        GlobalExcursionsToolStripMenuItem.Visible = Not RunOldReports()
        GlobalMarkAbsencesCCSToolStripMenuItem.Visible = Not RunOldReports()

        ' Only the stored password is upper-cased, so the match ignores its case. For any other
        ' password, a user who is not a supervisor and whose user ID is not 999 loses both
        ' toolbars, whatever the centre flags said. For the matching password the CCMS toolbar is
        ' forced visible, while tlsCCS keeps its centre setting.
        If UCase(clsCentreDetails.KMLoginPassword) <> "IXRIRIO" Then
            If clsCentreDetails.KMSupervisor = False And clsCentreDetails.KMLoginUserID <> 999 Then
                tlsCCMS.Visible = False
                tlsCCS.Visible = False
                If clsCentreDetails.DeactivateCCMS = False Then
                End If
            End If
        Else
            tlsCCMS.Visible = True
        End If

        ' Lets pending window messages, such as repaints, be processed before the rest of Load
        ' continues.
        Application.DoEvents()

        ' Each of these maintenance items is visible only when the upper-cased login password
        ' equals the same literal as above; every other login hides them.
        ClearDatabaseForNewOwnerToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        SystemMaintenanceToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        ClearDatabaseForNewOwnerToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        SystemMaintenanceToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        GlobalImmunisationResetToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        RemoveEziDebitFeesTempToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        miSuperTools.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        tsmiClearOasisSampleDataToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        KindergartenBookingsToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"
        ConvertPreSchoolFilesToolStripMenuItem.Visible = UCase(clsCentreDetails.KMLoginPassword) = "IXRIRIO"

        ' Settings are read once here. With True as the default, the KindyHub button shows unless
        ' the stored KindyHubEnabled value turns it off.
        Dim centreSettings = CentreSettingsManager.GetAll(False)
        tbsKindyHub.Visible = centreSettings.GetOrDefault("KindyHubEnabled", True)

        gblMessagesFound = False
        If gblMessagesFound = True Then
            FrmRetrieveKMMessages.MdiParent = Me
            FrmRetrieveKMMessages.Show()
            If gblMessagesFoundToBeDisplayed = False Then FrmRetrieveKMMessages.Close()
        End If

        ' When the startup connection failed, the database-location form opens centred inside the
        ' main window. Load still runs to the end either way.
        If gblDatabaseConnectionSuccessful = False Then

            With frmDatabaseLocation
                .MdiParent = Me
                .StartPosition = FormStartPosition.CenterParent
                .BringToFront()
                .Show()
            End With

        End If


        Me.Text = gblMainFormCaption
        ToolStripStatusLoggedOn.Text = ""
        ' Items(1) needs the status strip to hold at least two items; that slot shows the full
        ' executable path.
        StatusStrip.Items.Item(1).Text = Application.ExecutablePath.ToString
        SetBackColor()

        ' Take all the long tasks that should be loaded after the main form is loaded
        ' here. Do not put UI changes here (avoid them in general).
        Me.RunOnLoaded(Sub()
                           ' RunOnLoaded defers this callback, and Task.Run moves the work onto a
                           ' thread-pool thread so the window stays responsive. Bootstrap.Start is
                           ' awaited first, so RunLoadedTasks starts only after it completes.
                           System.Threading.Tasks.Task.Run(
                           Async Function() As Task
                               Try
                                   Await Bootstrap.Start()
                                   Await RunLoadedTasks()
                               Catch ex As Exception
                                   ' An exception from either awaited step lands here on the
                                   ' background thread, and any remaining startup steps are
                                   ' skipped.
                                   Me.ShowErrorMessage(ex, "Error on loading initialization tasks. Please restart.")
                               End Try
                           End Function
                       )
                       End Sub)
    End Sub

    ''' <summary>
    ''' Runs on a background thread after Bootstrap.Start. Each step is awaited before the next
    ''' begins: the kiosk-server update, the admin-server fetch, the UI refresh, then the message
    ''' check. An exception in the first two propagates to the catch in Load and skips everything
    ''' after it.
    ''' </summary>
    Private Async Function RunLoadedTasks() As Task

        Await UpdateCentreToKioskServer()
        Await FetchCentreDetailsFromAdminServer()

        ' These are UI related tasks, they should be run on the UI thread.
        Await frmMDIParent.uiDispatcher.InvokeAsync(
            Sub()
                RefreshFormOptions()
                CheckExpiryDates()
            End Sub)

        Await Task.Run(
            Async Function() As Task
                Try
                    ' Training mode points the admin client at the testing portal URL; otherwise
                    ' the live portal URL is used.
                    Dim apiKmAdminV2 As AdminApiClient = New AdminApiClient(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminCentrePortalTestingUrl, My.Settings.KM_AdminCentrePortalUrl))
                    ' Messages are requested for this centre's GUID, with 0 passed as the second
                    ' argument.
                    Dim lastKmMessage = (Await apiKmAdminV2.FetchCentreMessage(clsCentreDetails.CentreGUID, 0))

                    For Each message As AdminMessagePayloadDownload In lastKmMessage

                        ' A message is shown only if its timestamp is later than the user's
                        ' last-message timestamp. For example, with a stored time of 10:00,
                        ' messages stamped 09:00 and 11:00 show only the 11:00 one.
                        If clsCentreDetails.KMLoginUserLastMessageTimeStamp < message.Timestamp Then
                            Dim tmp As DisplayMessage = New DisplayMessage(message.Content, message.Title, message.Timestamp)
                            ' BeginInvoke posts ShowMsg to the form's UI thread without waiting,
                            ' so the loop keeps going on this background thread. Each new message
                            ' gets its own DisplayMessage holding its content, title and
                            ' timestamp.
                            BeginInvoke(New InvokeDelegate(AddressOf tmp.ShowMsg))
                        End If
                    Next

                Catch ex As Exception
                    ' Errors here are caught locally. A failed message fetch shows its own error
                    ' and never reaches the catch in Load.
                    Me.ShowErrorMessage(ex, "Unsuccessful")

                End Try
            End Function)


    End Function


End Class
