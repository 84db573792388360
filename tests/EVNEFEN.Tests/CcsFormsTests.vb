Imports System.Reflection
Imports System.Threading

''' <summary>
''' The CCS jobs through their forms, against the PRODA and CCS stand-in: each test starts on a new
''' database with a new centre whose device it activates first.
''' </summary>
Public Class CcsFormsTests
    Implements IDisposable

    Private Const ProviderId = "190-00000001", ServiceId = "190-00000002", PersonId = "4000000001"
    ''' <summary>
    ''' Every message box answered by the timer adds its text here. Waits and asserts look for texts
    ''' starting with "Unsuccessful" to detect a failed government call.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and only while messages are being pumped. Its
    ''' ticks therefore come during TestDatabase.Pump, Application.DoEvents or a message box's own
    ''' loop, which is when the box can be answered.
    ''' </summary>
    Private ReadOnly closer As New Windows.Forms.Timer With {.Interval = 100}
    ''' <summary>
    ''' Random.Next excludes its upper bound, so this always gives nine digits (100000000 to
    ''' 999999998) followed by "K". AddChild derives the family's CRN from it by replacing the first
    ''' digit with 2, so "123456789K" gives "223456789K".
    ''' </summary>
    Private ReadOnly childCrn As String = CStr(New Random().Next(100000000, 999999999)) & "K"
    ''' <summary>
    ''' Set only by AddChild. GenerateWeek and the enrolment helpers use them, so AddChild must run
    ''' before them in each test.
    ''' </summary>
    Private childGuid, familyGuid As String

    ''' <summary>
    ''' The database is created before anything else. The answering timer starts before the centre
    ''' is created and before any form is opened, so a message box raised during setup is answered
    ''' too. Dependency injection is registered last.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        AddHandler closer.Tick, AddressOf AnswerMessages
        closer.Start()
        TestDatabase.CreateCentre()
        Bootstrap.RegisterDependencyInjection()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed first so no tick runs while the forms are closing.
        closer.Dispose()
        ' ToList copies the open forms first, because closing a form removes it from
        ' Application.OpenForms and enumerating the live collection while it changes would throw.
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>
    ''' Answers each message box Yes (or OK) and keeps its text.
    ''' </summary>
    Private Sub AnswerMessages(sender As Object, e As EventArgs)
        messages.AddRange(TestDatabase.AnswerMessageBoxes("Yes", "OK"))
    End Sub

    ''' <summary>
    ''' Takes the Monday that GetMondayFromWeek gives for today and steps back whole weeks.
    ''' Monday(0) is that date, and Monday(3) is 21 days earlier.
    ''' </summary>
    Private Shared Function Monday(weeksAgo As Integer) As Date
        Return DateTimeUtils.GetMondayFromWeek(Date.Today).AddDays(-7 * weeksAgo)
    End Function

    ''' <summary>
    ''' The activation wizard registers a new device with PRODA, finds the person, the provider's
    ''' service and the centre's supervisor; what its confirmation saves is saved (without its
    ''' restart of the program) and the centre details are read again.
    ''' </summary>
    Private Function Activate() As frmKindyManagerCCSActivation
        Dim wizard As New frmKindyManagerCCSActivation
        wizard.Show()
        wizard.txtProviderId.Text = ProviderId
        wizard.txtPersonnelId.Text = PersonId
        wizard.txtProdaOrgId.Text = "2244668800"
        ' The "N" format gives 32 hex digits with no hyphens. Taking 8 of them for the name and 10
        ' for the code gives a fresh device name and activation code on every run.
        wizard.txtDeviceName.Text = "Device" & Guid.NewGuid().ToString("N").Substring(0, 8)
        wizard.txtActivationCode.Text = Guid.NewGuid().ToString("N").Substring(0, 10)
        wizard.btnRegisterDevice.PerformClick()
        ' Registration runs in the background behind the transparent panel. The wait ends on
        ' success (step 2 shown) or on failure (status text set), and only once the panel is
        ' hidden again.
        TestDatabase.Pump(Function() Not wizard.pnTransparentPanel.Visible AndAlso (wizard.pnStep2.Visible OrElse wizard.lblStep1Status.Text <> ""))
        ' An empty status label means registration succeeded. On failure its text becomes the
        ' assertion message.
        Assert.True(wizard.lblStep1Status.Text = "", wizard.lblStep1Status.Text)
        ' Picks the first service and the first user that registration listed.
        ' DeviceIsActivatedForTheProvidersService checks the first service's name.
        DirectCast(wizard.pnServiceOptions.Controls(0), RadioButton).Checked = True
        DirectCast(wizard.pnUserOptions.Controls(0), RadioButton).Checked = True
        For Each stepName In {"UpdateUserDetails", "UpdateCentreDetails"}
            ' The wizard's two private save steps are invoked by reflection in this order and each
            ' returns a Task. This saves what confirmation saves without going through the button.
            Dim saving = DirectCast(GetType(frmKindyManagerCCSActivation).GetMethod(stepName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(wizard, Nothing), Task)
            ' Pump first, so continuations posted back to the UI thread can run. Calling Wait on
            ' the UI thread before the task completes could block those continuations for good.
            ' Wait then rethrows any exception from the step.
            TestDatabase.Pump(Function() saving.IsCompleted)
            saving.Wait()
        Next
        ' Reloads the centre details from what was saved. If that fails, the collected message box
        ' texts explain why.
        Assert.True(clsCentreDetails.RefreshCentreDetails(), String.Join(Environment.NewLine, messages))
        ' The login personnel ID is copied from UserDetails into the in-memory centre details,
        ' which later CCS calls use.
        clsCentreDetails.CCSLoginPersonnelId = CStr(gblDBConnector.GetSQLValue("Select CCSPersonnelId From UserDetails"))
        Return wizard
    End Function

    ''' <summary>
    ''' A family and child with CRNs and dates of birth, booked Monday to Wednesday in one session.
    ''' </summary>
    Private Sub AddChild()
        familyGuid = Guid.NewGuid().ToString() : childGuid = Guid.NewGuid().ToString()
        Dim classGuid = Guid.NewGuid().ToString(), sessionGuid = Guid.NewGuid().ToString()
        ' Date literals use the # form, and the family CRN differs from the child's only in its
        ' first digit. The guardian's date of birth is set because the CRN lookups take a CRN with
        ' a date of birth.
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, CRN, GuardiansDOB, Visible) Values ('{familyGuid}', 'Ash', 'Ann', '2{childCrn.Substring(1)}', #1990-05-01#, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, FirstName, Surname, CRN, DOB, Visible) Values ('{childGuid}', '{familyGuid}', 'Bea', 'Ash', '{childCrn}', #2021-03-04#, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{classGuid}', 'LDC', 'Long Day Care', 1, True)")
        ' The session runs 08:00 to 18:00 for 10 hours at 120. These figures give the tests' fee
        ' totals: three booked days make 360.
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Start, Finish, Hours, Cost, Visible) Values ('{sessionGuid}', '{classGuid}', 'Full Day', #08:00:00#, #18:00:00#, 10, 120, True)")
        ' Template days 1 to 3 are Monday to Wednesday. A Thursday session later shows as
        ' sessionDay '4'.
        For day = 1 To 3
            gblDBConnector.ExecuteNonQuery($"Insert Into BookingsTemplate (BookingsTemplateGuid, ChildGuid, DayOfWeekNo, SessionGuid, SessionTimeIN, SessionTimeOut) Values ('{Guid.NewGuid()}', '{childGuid}', {day}, '{sessionGuid}', #08:00:00#, #18:00:00#)")
        Next
    End Sub

    ''' <summary>The arrangement window that the enrolments list's New opens for the child, as a complying written arrangement.</summary>
    Private Function NewArrangement(list As frmCCSEnrolments) As frmCCSEnrolmentArrangement
        list.Show()
        ' The child must be selected before New, which opens the arrangement for the selected
        ' child.
        list.cboChildren.SelectedValue = childGuid
        list.btnNewEnrolment.PerformClick()
        ' Last takes the arrangement window opened most recently, which is the one New just
        ' opened.
        Dim arrangement = Application.OpenForms.OfType(Of frmCCSEnrolmentArrangement)().Last()
        ' Pending window messages are processed before the arrangement type is chosen.
        Application.DoEvents()
        arrangement.cboxArrangementType.SelectedValue = "CWA"
        Return arrangement
    End Function

    ''' <summary>
    ''' From the enrolments list: a new complying written arrangement for the child, its sessions
    ''' generated from the bookings template, submitted; gives the enrolment ID shown.
    ''' </summary>
    Private Function SubmitEnrolment() As String
        Using list As New frmCCSEnrolments
            Dim arrangement = NewArrangement(list)
            ' Builds the arrangement's sessions from the three template days.
            arrangement.btnGeneAutom.PerformClick()
            ' The start date is five weeks back, so it lies before the week that GenerateWeek(3)
            ' builds. Uploads and payments for that week then fall inside the enrolment.
            arrangement.txtStartDate.Text = $"{Monday(5):dd/MM/yyyy}"
            arrangement.btnSubmit.PerformClick()
            ' The wait ends when an enrolment ID appears or when a message box reporting failure
            ' has been answered, so a failed submission cannot hang the test.
            TestDatabase.Pump(Function() arrangement.txtEnrolmentID.Text <> "" OrElse messages.Any(Function(m) m.StartsWith("Unsuccessful")))
            Assert.Empty(messages.Where(Function(m) m.StartsWith("Unsuccessful")))
            Dim enrolmentId = arrangement.txtEnrolmentID.Text
            arrangement.Close()
            Application.DoEvents()
            ' Each test uses a new database with one child, so the list's first row is this
            ' enrolment.
            Dim listed = DirectCast(list.grdEnrolments.DataSource, DataTable).Rows(0)
            Assert.Equal(enrolmentId, listed("enrolmentID"))
            Assert.Equal("Confirmed", listed("Status"))
            Return enrolmentId
        End Using
    End Function

    ''' <summary>
    ''' The bookings of the week are made from the template and their fees generated.
    ''' </summary>
    Private Function GenerateWeek(weeksAgo As Integer) As String
        ' The year-week string returned here is what the upload, validation and SQL checks filter
        ' on.
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Monday(weeksAgo))
        Call New BookingManager().GenerateBookingsFromTemplate(childGuid, familyGuid, yearWeek)
        ' All five weekdays are enabled, so fees are generated for every booked day; the template
        ' books only three.
        Dim generator As New AccountFeeGenerator With {.Monday = True, .Tuesday = True, .Wednesday = True, .Thursday = True, .Friday = True}
        generator.GenerateFeesForYearWeek(yearWeek)
        Return yearWeek
    End Function

    Private Function UploadWeek(yearWeek As String) As frmUploadAttendances
        Dim upload As New frmUploadAttendances
        upload.Show()
        upload.txtYearWeek.Text = yearWeek
        upload.btnList.PerformClick()
        upload.btnUpload.PerformClick()
        ' The wait ends when the top panel is enabled again, which is when the upload has
        ' finished. The caller disposes the returned form and can read its status first.
        TestDatabase.Pump(Function() upload.pnTop.Enabled)
        Return upload
    End Function

    ''' <summary>
    ''' The text of the PDF preview the action opens, once it is rendered; the preview is closed.
    ''' </summary>
    Private Shared Function ReadPreview(action As Action) As String
        ' Stays Nothing if no preview dialog reached a finished status before the action returned.
        Dim preview As String = Nothing
        ' Polls every 100 ms. Because a Windows Forms timer ticks only while messages are pumped,
        ' the ticks run inside whatever loop the action enters, such as a dialog's.
        Dim reader As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler reader.Tick,
            Sub()
                Dim dialog = Application.OpenForms.OfType(Of frmPdfPreviewDialog)().FirstOrDefault()
                ' Waits for a status other than empty or "Generating...". Only then are the status
                ' and the preview text both final.
                If dialog Is Nothing OrElse dialog.lblStatus.Text = "" OrElse dialog.lblStatus.Text.StartsWith("Generating") Then Return
                ' The timer is stopped before the dialog is read and closed, so a later tick
                ' cannot read or close a second time.
                reader.Stop()
                preview = dialog.lblStatus.Text & Environment.NewLine & dialog.txtPreview.Text
                ' Closing the dialog lets the action return, and with it ReadPreview.
                dialog.Close()
            End Sub
        reader.Start()
        action()
        reader.Dispose()
        Return preview
    End Function

    <Fact>
    Public Sub DeviceIsActivatedForTheProvidersService()
        Using wizard = Activate()
            Assert.Equal("Stand-in Early Learning Centre", wizard.pnServiceOptions.Controls(0).Text)
            ' Confirm becomes available only once both a service and a user are picked.
            Assert.True(wizard.btnConfirm.Enabled)
        End Using
        ' These values come from the centre details that Activate reloaded after the wizard saved,
        ' not from the wizard itself.
        Assert.Equal("Activated", clsCentreDetails.CCSDeviceRegistrationStatus)
        Assert.Equal(ServiceId, clsCentreDetails.CCSServiceID)
        Assert.Equal(PersonId, clsCentreDetails.CCSLoginPersonnelId)
        Assert.True(clsCentreDetails.CCSDeviceKeyExpiryOn > Date.Today)
    End Sub

    <Fact>
    Public Sub EnrolmentIsSubmittedAndItsIdComesBack()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Assert.StartsWith("E800", enrolmentId)
        ' Three enrolment sessions, one for each template day.
        Assert.Equal(3, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From CCSEnrolmentSessions as s Inner Join CCSEnrolments as e On s.enrolmentGuid = e.EnrolmentGuid Where e.enrolmentID = '{enrolmentId}'")))
        ' A Thursday session added by hand takes its times from the session picked by name.
        Using list As New frmCCSEnrolments
            list.Show()
            list.btnOpenEnrolment.PerformClick()
            Dim arrangement = Application.OpenForms.OfType(Of frmCCSEnrolmentArrangement)().Last()
            Application.DoEvents()
            ' Inserts a fourth row after the three generated sessions, which is why row index 3 is
            ' filled in below.
            arrangement.butWeek1Insert.PerformClick()
            Pick(Cells(arrangement.grdWeek1), 3, "sessionType", "Routine")
            Pick(Cells(arrangement.grdWeek1), 3, "sessionDay", "Thursday")
            Pick(Cells(arrangement.grdWeek1), 3, "SessionsGuid", "Full Day")
            arrangement.btnSave.PerformClick()
            arrangement.Close()
        End Using
        Dim added = gblDBConnector.GetDataTable("Select * From CCSEnrolmentSessions Where sessionDay = '4'").Rows.Cast(Of DataRow).Single()
        ' The session type is stored as "ROUTIN" and the times and 10 hours come from "Full Day".
        ' The "0.##" format drops trailing zeros, so 10.00 prints as 10.
        Assert.Equal("ROUTIN 08:00-18:00 10", $"{added("sessionType")} {added("startTime"):HH:mm}-{added("endTime"):HH:mm} {added("hoursInCasualSession"):0.##}")
    End Sub

    <Fact>
    Public Sub ArrangementStartDateWithASingleDigitDayIsSaved()
        ' No activation is needed here, because Save stores the arrangement locally without
        ' calling CCS.
        AddChild()
        Using list As New frmCCSEnrolments
            Dim arrangement = NewArrangement(list)
            ' The typed date has a single-digit day and month, unlike the dd/MM/yyyy text that
            ' SubmitEnrolment enters.
            arrangement.txtStartDate.Text = "7/7/2025"
            arrangement.btnSave.PerformClick()
            arrangement.Close()
        End Using
        ' VB date literals are month/day/year, but with 7/7 either reading is 7 July 2025, so the
        ' check does not depend on the parse order.
        Assert.Equal(#7/7/2025#, CDate(gblDBConnector.GetSQLValue($"Select arrangementStartDate From CCSEnrolments Where childGuid = '{childGuid}'")))
    End Sub

    <Fact>
    Public Sub EntitlementsOfTheEnrolmentsAreListed()
        Activate().Dispose()
        AddChild()
        SubmitEnrolment()
        Using list As New frmCCSEnrolmentEntitlementList
            list.Show()
            list.btnRefreshEntitlements.PerformClick()
            ' Refreshing disables the top panel until the entitlements have been fetched.
            TestDatabase.Pump(Function() list.pnTop.Enabled)
            Dim row = DirectCast(list.grdEntitlements.DataSource, DataTable).Rows(0)
            Assert.Equal(85D, CDec(row("EntitlementPercentage")))
            Assert.Equal(100D, CDec(row("EntitlementMaximumHours")))
        End Using
    End Sub

    <Fact>
    Public Sub WeekIsValidatedAndItsAttendancesUploaded()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim yearWeek = GenerateWeek(3)
        Using validations As New frmCCSAttendancesUploadValidations
            validations.Show()
            validations.txtYearWeek.Text = yearWeek
            validations.btnValidate.PerformClick()
            Dim shown = DirectCast(validations.grdValidations.DataSource, DataTable).AsEnumerable()
            ' The expected summary is three sessions, no errors and three warnings. If it does not
            ' match, the assertion message lists each session's errors.
            Assert.True(validations.lblSummary.Text = "3 session(s): 0 with errors, 3 with warnings.", String.Join(" / ", shown.Select(Function(r) $"{r("Errors")}")))
            ' The bookings carry only booked times and nothing records sign-in or sign-out, so
            ' every session has this warning.
            Assert.All(shown, Sub(r) Assert.Equal("No sign in/out times", r("Warnings")))
        End Using
        Using upload = UploadWeek(yearWeek)
            ' One report for the one enrolment and week, covering its three sessions.
            Assert.Equal("1 of 1 session report(s) uploaded.", upload.lblStatus.Text)
        End Using
        ' Each of the three fee transactions is stamped with its upload date.
        Assert.Equal(3, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Where YearWeek = '{yearWeek}' And LatestAttendanceUploadToGovDate Is Not Null")))
        Assert.Equal("AttendancesUploaded", gblDBConnector.GetSQLValue($"Select CCSAttendancesStatus From AccountSummary Where YearWeek = '{yearWeek}'"))
    End Sub

    <Fact>
    Public Sub UploadedSessionReportIsListedAndWithdrawn()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim yearWeek = GenerateWeek(3)
        ' A $15 additional fee on the Monday session: the report charges 120 + 15 for it.
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, SubsidyValue, Visible) Values ('{Guid.NewGuid()}', 'MEA', 'Meals', {CInt(TypeOfClassification.AdditionalFee)}, 15, True)")
        Using fees As New frmGlobalAdditionalFeesAdd
            fees.Show()
            ' From and to are the same Monday, so the fee is added to that one day's session only.
            fees.dtpFromDate.Value = Monday(3)
            fees.dtpToDate.Value = Monday(3)
            fees.butSelectAll.PerformClick()
            fees.btnUpdate.PerformClick()
        End Using
        UploadWeek(yearWeek).Dispose()
        Using reports As New frmCCSListSessionReports
            reports.Show()
            reports.cboEnrolments.SelectedValue = enrolmentId
            reports.btnList.PerformClick()
            TestDatabase.Pump(Function() reports.grdSessionReports.DataSource IsNot Nothing)
            Dim listed = DirectCast(reports.grdSessionReports.DataSource, DataTable)
            Assert.Equal("Processed", listed.Rows(0)("Status"))
            ' Three sessions at 120 is 360, and the Monday fee adds 15, giving 375.
            Assert.Equal(375D, CDec(listed.Rows(0)("Fees")))
            reports.btnWithdraw.PerformClick()
            ' Withdrawing binds a new table to the grid, so the wait compares by reference against
            ' the table listed before.
            TestDatabase.Pump(Function() reports.grdSessionReports.DataSource IsNot listed)
            Assert.Equal("Withdrawn - Processed", DirectCast(reports.grdSessionReports.DataSource, DataTable).Rows(0)("Status"))
        End Using
        ' Withdrawing clears the upload date on all three of the week's transactions.
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Where YearWeek = '{yearWeek}' And LatestAttendanceUploadToGovDate Is Not Null")))
    End Sub

    <Fact>
    Public Sub CcsPaymentsAreDownloadedIntoTheAccounts()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim yearWeek = GenerateWeek(3)
        UploadWeek(yearWeek).Dispose()
        Using payments As New frmCCSPayments
            payments.Show()
            payments.btnDownloadPayments.PerformClick()
            TestDatabase.Pump(Function() payments.pnTop.Enabled)
            ' The downloaded lines can cover other enrolments, so they are filtered to this one.
            Dim lines = DirectCast(payments.grdPayments.DataSource, DataTable).Select($"EnrolmentId = '{enrolmentId}'")
            ' 85% of the week's 360.00, less 5% withheld.
            Assert.Equal(290.7D, CDec(lines.Single()("Amount")))
        End Using
        ' The payment is posted to the week's transactions, and these rows carry a reference.
        Assert.Equal(290.7D, CDec(gblDBConnector.GetSQLValue($"Select Sum(Amount) From AccountTransactions Where EntryType = 4 And YearWeek = '{yearWeek}' And GeneralReference Is Not Null")))
        Assert.Equal("PaymentReceived", gblDBConnector.GetSQLValue($"Select CCSAttendancesStatus From AccountSummary Where YearWeek = '{yearWeek}'"))
    End Sub

    <Fact>
    Public Sub WellbeingCertificateIsSubmittedAndRaisesTheChildsPercentage()
        Activate().Dispose()
        AddChild()
        SubmitEnrolment()
        Using percentage As New frmCWBReadPercentage
            percentage.Show()
            percentage.txtChildCRN.Text = childCrn
            percentage.dtpChildDateOfBirth.Value = #3/4/2021#
            percentage.btnReadPercentage.PerformClick()
            TestDatabase.Pump(Function() percentage.btnReadPercentage.Enabled)
            ' Before any certificate, the child's wellbeing percentage reads 0%.
            Assert.Equal("0%", percentage.txtPercentage.Text)

            Using certificates As New frmCWBCertificates
                certificates.Show()
                ' The details window opened by Submit New Certificate is filled by a polling timer
                ' whose ticks run while that window is showing. The timer waits until the window
                ' is visible and stops before filling, so it fills only once.
                Dim fill As New Windows.Forms.Timer With {.Interval = 100}
                AddHandler fill.Tick,
                    Sub()
                        Dim details = Application.OpenForms.OfType(Of frmCWBCertificateDetails)().FirstOrDefault()
                        If details Is Nothing OrElse Not details.Visible Then Return
                        fill.Stop()
                        details.txtChildFirstName.Text = "Bea"
                        details.txtChildLastName.Text = "Ash"
                        details.txtChildCRN.Text = childCrn
                        details.dtpChildDateOfBirth.Value = #3/4/2021#
                        details.dtpCertificateStartDate.Value = Date.Today.AddDays(-7)
                        details.cboWeeksAtRisk.SelectedValue = "6"
                        ' Checks the third risk reason in the list.
                        details.clbRiskReasons.SetItemChecked(2, True)
                        details.btnSubmit.PerformClick()
                    End Sub
                fill.Start()
                certificates.btnSubmitNewCertificate.PerformClick()
                ' The certificates grid gets its data once the submission has come back.
                TestDatabase.Pump(Function() certificates.grdCertificates.DataSource IsNot Nothing)
                fill.Dispose()
                Dim listed = DirectCast(certificates.grdCertificates.DataSource, DataTable).Select($"ChildCRN = '{childCrn}'").Single()
                Assert.Equal("Approved", listed("CertificateStatus"))
            End Using

            percentage.btnReadPercentage.PerformClick()
            TestDatabase.Pump(Function() percentage.btnReadPercentage.Enabled)
            ' The same read, made after the approved certificate, now gives 20%.
            Assert.Equal("20%", percentage.txtPercentage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CwaFormIsPrintedForTheEnrolment()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim preview As String
        Using cwa As New frmCWAForm
            cwa.Show()
            ' Selecting all includes this test's only enrolment in what is printed.
            cwa.chkSelectAll.Checked = True
            preview = ReadPreview(Sub() cwa.btnPrint.PerformClick())
        End Using
        Assert.Contains("Complying Written Arrangement", preview)
        Assert.Contains($"Enrolment ID: {enrolmentId}", preview)
        Assert.Contains($"Child: Bea Ash   CRN: {childCrn}", preview)
        ' One routine Full Day session from 08:00 to 18:00, 10 hours at $120.00, the figures set
        ' in AddChild.
        Assert.Contains("1 | ROUTIN | Full Day | 1 | 08:00-18:00 | 10 | $120.00", preview)
    End Sub

    <Fact>
    Public Sub SessionSubsidiesOfTheWeekAreSynced()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim yearWeek = GenerateWeek(3)
        UploadWeek(yearWeek).Dispose()
        ' The week is withdrawn and submitted again: the new report stands.
        Using reports As New frmCCSListSessionReports
            reports.Show()
            reports.cboEnrolments.SelectedValue = enrolmentId
            reports.btnList.PerformClick()
            TestDatabase.Pump(Function() reports.grdSessionReports.DataSource IsNot Nothing)
            Dim listed = reports.grdSessionReports.DataSource
            reports.btnWithdraw.PerformClick()
            ' Withdrawing rebinds the grid to a new table, so the wait compares by reference.
            TestDatabase.Pump(Function() reports.grdSessionReports.DataSource IsNot listed)
        End Using
        Using upload = UploadWeek(yearWeek)
            ' The week uploads again after its withdrawal.
            Assert.Equal("1 of 1 session report(s) uploaded.", upload.lblStatus.Text)
        End Using
        Using sync As New frmSessionSubsidySync
            sync.Show()
            sync.txtStartWeek.Text = yearWeek
            sync.txtEndWeek.Text = yearWeek
            sync.btnSync.PerformClick()
            ' The wait ends on completion or on an answered failure message, and the assertion
            ' then shows the messages.
            TestDatabase.Pump(Function() sync.lblProgress.Text = "Sync Completed" OrElse messages.Any(Function(m) m.StartsWith("Unsuccessful")))
            Assert.True(sync.lblProgress.Text = "Sync Completed", String.Join(" / ", messages))
        End Using
        ' 85% of the week's 360.00, to the service and the part withheld for the family.
        Assert.Equal(306D, CDec(gblDBConnector.GetSQLValue($"Select TotalCCSAmount From CCSSessionSubsidies Where EnrolmentId = '{enrolmentId}' And YearWeek = '{yearWeek}'")))
        ' One care summary row for each of the three sessions.
        Assert.Equal(3, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From CCSSessionCareSummary Where EnrolmentId = '{enrolmentId}'")))
    End Sub

    <Fact>
    Public Sub SubsidyStatementIsMadeForTheFamily()
        Activate().Dispose()
        AddChild()
        Dim enrolmentId = SubmitEnrolment()
        Dim yearWeek = GenerateWeek(3)
        UploadWeek(yearWeek).Dispose()
        Dim preview As String
        Using statement As New frmSessionSubsidyFamilySelector
            statement.Show()
            ' The children menu fills asynchronously, and the week range is set only after it has
            ' loaded.
            TestDatabase.Pump(Function() statement.mnChildren.Items.Count > 0)
            statement.txtYearWeekStart.Text = yearWeek
            statement.txtYearWeekEnd.Text = yearWeek
            preview = ReadPreview(Sub() statement.btnGenerate.PerformClick())
        End Using
        Assert.Contains(enrolmentId, preview)
        ' The statement shows the same 306.00 that the synced subsidy totals: 85% of the week's
        ' 360.
        Assert.Contains("306.00", preview)
    End Sub

End Class
