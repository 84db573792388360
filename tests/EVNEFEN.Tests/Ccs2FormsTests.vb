Imports System.Net.Http
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.Enrolments
Imports VALLANOR.CCS.Client.Entities.Messages
Imports VALLANOR.CCS.Client.Entities.ReturnFeeReduction
Imports VALLANOR.CCS.Client.Entities.SessionReports

''' <summary>
''' The CCS jobs of inclusion support, vacancies, fee reductions, debts, estimates, the session
''' report importer, the bulk session update, correspondence, provider, service and personnel,
''' through their forms against the CCS (PRODA, REST) and CCMS v2 stand-ins, each on a new database
''' with a new centre.
''' </summary>
Public Class Ccs2FormsTests
    Implements IDisposable

    ''' <summary>
    ''' These IDs are typed into the activation wizard and used as filters and expected values
    ''' throughout. PersonId becomes the login personnel after activation; the personnel test checks
    ''' that newly made personnel get a different ID and that this one is left as it was.
    ''' </summary>
    Private Const ProviderId = "190-00000001", ServiceId = "190-00000002", PersonId = "4000000001"
    ''' <summary>
    ''' Holds the text of every message box the timer answers, in order, for the whole test. Tests
    ''' wait on these texts, for example one starting "Successful". The personnel test asserts that
    ''' every one of them is a success text, so any other box shown there fails it.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and only while messages are pumped. Every 100
    ''' ms it answers open message boxes, which would otherwise sit waiting for a user.
    ''' </summary>
    Private ReadOnly closer As New Windows.Forms.Timer With {.Interval = 100}
    ''' <summary>What to do with a dialog of a type the first time it shows.</summary>
    Private ReadOnly dialogSteps As New Dictionary(Of Type, Action(Of Form))
    ''' <summary>
    ''' A random number from 100000000 to 999999998 (the upper bound of Next is exclusive) followed
    ''' by "K", so each run sends a CRN not used before. AddChild derives the guardian's CRN from it
    ''' by replacing the first digit with "2", e.g. "345678901K" gives "245678901K".
    ''' </summary>
    Private ReadOnly childCrn As String = CStr(New Random().Next(100000000, 999999999)) & "K"
    ''' <summary>
    ''' These values are shared state between the helpers. AddChild sets the child, family and
    ''' session GUIDs, AddEnrolment sets enrolmentGuid, and AddSession reads child, family and
    ''' enrolment. AddSession therefore belongs after AddChild, and after AddEnrolment when the
    ''' transaction should carry an enrolment; a Nothing GUID interpolates as an empty string.
    ''' </summary>
    Private childGuid, familyGuid, sessionGuid, enrolmentGuid As String

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test starts with a newly
    ''' created database and centre. The database is created before the centre, and the container is
    ''' registered last, after the centre's CCMS login and password are set.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        ' The timer is started before the centre is created. Any message box shown from here on is
        ' answered once messages are pumped, by TestDatabase.Pump, Application.DoEvents or a modal
        ' loop.
        AddHandler closer.Tick, AddressOf AnswerDialogs
        closer.Start()
        TestDatabase.CreateCentre()
        clsCentreDetails.CCMSLoginID = "ccmsuser"
        clsCentreDetails.CCMSPassword = "secret"
        Bootstrap.RegisterDependencyInjection()
    End Sub

    ''' <summary>
    ''' The timer is disposed first so that no tick answers dialogs while the remaining forms close.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        ' OpenForms is copied with ToList because closing a form removes it from the collection.
        ' Enumerating the live collection while it changes would throw.
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>
    ''' Answers each message box Yes (or OK) and keeps its text; runs the step waiting for a dialog.
    ''' </summary>
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        ' AnswerMessageBoxes is given the button captions to press, Yes first and then OK. The
        ' texts it returns are appended to messages.
        messages.AddRange(TestDatabase.AnswerMessageBoxes("Yes", "OK"))
        ' Only visible forms whose exact runtime type has a registered step are taken. The list is
        ' copied first because the step may open or close forms.
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso dialogSteps.ContainsKey(f.GetType())).ToList()
            Dim stepToTake = dialogSteps(dialog.GetType())
            ' The step is removed before it runs. If the step pumps messages itself, for example
            ' by clicking a button that shows a message box, the timer can tick again while the
            ' same dialog is still visible; removing it first keeps the step from running twice.
            dialogSteps.Remove(dialog.GetType())
            stepToTake(dialog)
        Next
    End Sub

    ''' <summary>
    ''' The UI message loop is pumped until the task finishes, so timer ticks and any work posted to
    ''' this thread keep running. Result is read only afterwards and does not block; a faulted task
    ''' throws from Result and fails the test.
    ''' </summary>
    Private Shared Function Completed(Of T)(work As Task(Of T)) As T
        TestDatabase.Pump(Function() work.IsCompleted)
        Return work.Result
    End Function

    ''' <summary>
    ''' Takes the Monday that clsYearWeekDates.GetMondayDateFromDate gives for today and moves it
    ''' back 7 days per week. Monday(2) is 14 days before that Monday, and Monday(-10) is 70 days
    ''' after it.
    ''' </summary>
    Private Shared Function Monday(weeksAgo As Integer) As Date
        Return clsYearWeekDates.GetMondayDateFromDate(Date.Today).AddDays(-7 * weeksAgo)
    End Function

    Private Shared Function Table(grid As DataGridView) As DataTable
        ' Grids are bound either to a DataTable or to a DataView, and either way the underlying
        ' table comes back. It gives Nothing for any other source. Through a DataView this is the
        ' whole table, including rows the view filters out.
        Return If(TryCast(grid.DataSource, DataTable), TryCast(grid.DataSource, DataView)?.Table)
    End Function

    ''' <summary>
    ''' The device is activated for the provider's service through the activation wizard; what its
    ''' confirmation saves is saved and the centre details read again.
    ''' </summary>
    Private Sub Activate()
        Using wizard As New frmKindyManagerCCSActivation
            wizard.Show()
            ' The device name and activation code are random for each run, so each test registers
            ' a new device.
            wizard.txtProviderId.Text = ProviderId
            wizard.txtPersonnelId.Text = PersonId
            wizard.txtProdaOrgId.Text = "2244668800"
            wizard.txtDeviceName.Text = "Device" & Guid.NewGuid().ToString("N").Substring(0, 8)
            wizard.txtActivationCode.Text = Guid.NewGuid().ToString("N").Substring(0, 10)
            ' Registration runs asynchronously. The pump waits until the wizard either lists user
            ' options or writes a step 1 status. If only the status is written, Controls(0) below
            ' throws and the test fails there.
            wizard.btnRegisterDevice.PerformClick()
            TestDatabase.Pump(Function() wizard.pnUserOptions.Controls.Count > 0 OrElse wizard.lblStep1Status.Text <> "")
            ' The first service option and the first user option are picked.
            DirectCast(wizard.pnServiceOptions.Controls(0), RadioButton).Checked = True
            DirectCast(wizard.pnUserOptions.Controls(0), RadioButton).Checked = True
            ' UpdateUserDetails and UpdateCentreDetails are non-public instance methods called
            ' through reflection, user details first. Each returns a Task. If either method were
            ' renamed, GetMethod would give Nothing and Invoke would throw.
            For Each stepName In {"UpdateUserDetails", "UpdateCentreDetails"}
                Dim saving = DirectCast(GetType(frmKindyManagerCCSActivation).GetMethod(stepName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(wizard, Nothing), Task)
                TestDatabase.Pump(Function() saving.IsCompleted)
                ' Wait after the pump does not block; it rethrows any fault, so a failed save
                ' fails the test.
                saving.Wait()
            Next
        End Using
        ' The centre details are read back from the database after the wizard has saved them.
        ' CCSLoginPersonnelId is set after the refresh, so the value in force is PersonId whatever
        ' the refresh loaded.
        clsCentreDetails.RefreshCentreDetails()
        clsCentreDetails.CCSLoginPersonnelId = PersonId
        ' The container is registered again after the centre details have changed.
        Bootstrap.RegisterDependencyInjection()
    End Sub

    ''' <summary>
    ''' A family, a child with its CRN and a session costing the amount given.
    ''' </summary>
    Private Sub AddChild(Optional sessionCost As Decimal = 120)
        ' Each call makes new GUIDs and overwrites the fields, so only the last child, family and
        ' session added are tracked.
        familyGuid = Guid.NewGuid().ToString() : childGuid = Guid.NewGuid().ToString() : sessionGuid = Guid.NewGuid().ToString()
        ' The guardian's CRN is the child's with "2" as the first digit. Dates are written as
        ' #yyyy-mm-dd# literals.
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, CRN, GuardiansDOB, Visible) Values ('{familyGuid}', 'Ash', 'Ann', '2{childCrn.Substring(1)}', #1990-05-01#, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, FirstName, Surname, CRN, DOB, Visible) Values ('{childGuid}', '{familyGuid}', 'Bea', 'Ash', '{childCrn}', #2021-03-04#, True)")
        ' The session's Cost defaults to 120, while the enrolment session made by AddEnrolment
        ' charges 100. The bulk session update test relies on this difference between the current
        ' fee and the new fee.
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, Name, Start, Finish, Hours, Cost, Visible) Values ('{sessionGuid}', 'Full Day', #08:00:00#, #18:00:00#, 10, {sessionCost}, True)")
    End Sub

    ''' <summary>
    ''' The child's enrolment (Mondays 08:00-18:00 at 100.00) as the enrolments job leaves it: sent
    ''' to CCS and kept here with its session; gives the enrolment ID.
    ''' </summary>
    Private Function AddEnrolment() As String
        ' This is one routine session in a one-week cycle: Mondays 08:00 to 18:00 at 100. It
        ' matches the CCSEnrolmentSessions row written below.
        Dim session As New EnrolmentSession With {.SessionType = "ROUTIN", .CycleWeekNumber = 1, .SessionUnitOfMeasure = "SESSIO", .SessionDay = "MON",
                                                  .StartTime = New TimeSpan(8, 0, 0), .EndTime = New TimeSpan(18, 0, 0), .StandardAmount = 100}
        ' The enrolment is submitted through the EnrolmentsClient taken from the container. The
        ' arrangement starts five Mondays back, so every week the tests use, up to four weeks ago,
        ' falls inside it.
        Dim response = Completed(Bootstrap.Container.Resolve(Of EnrolmentsClient)().SubmitEnrolmentAsync(New Enrolment With {
            .ServiceId = ServiceId, .ArrangementType = "CWA", .ArrangementStartDate = Monday(5), .ChildCrn = childCrn, .ChildFirstName = "Bea", .ChildLastName = "Ash",
            .ChildDateOfBirth = #3/4/2021#, .SessionIndicator = "R", .NumberOfWeeksCycle = 1, .Sessions = New List(Of EnrolmentSession) From {session}}))
        ' On failure the message joins the text of every error returned.
        Assert.True(response.Success, String.Join(" ", response.Errors.Select(Function(er) er.Message)))
        ' A new local enrolment GUID links the CCSEnrolments and CCSEnrolmentSessions rows, and
        ' the AccountTransactions that AddSession writes, to the enrolment ID returned by CCS.
        enrolmentGuid = Guid.NewGuid().ToString()
        Dim enrolmentId = response.Result.EnrolmentId
        ' OccurrenceNumber is recorded as 1; the bulk update test expects CCS to hold 2 after one
        ' resubmission.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCSEnrolments (CCSEnrolmentsGuid, EnrolmentGuid, childGuid, enrolmentID, arrangementType, sessionIndicator, OccurrenceNumber) Values ('{Guid.NewGuid()}', '{enrolmentGuid}', '{childGuid}', '{enrolmentId}', 'CWA', 'R', 1)")
        ' The enrolment session is tied to the child's session through SessionsGuid and keeps
        ' standardAmount 100. The bulk update compares that amount with the session's own Cost.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCSEnrolmentSessions (enrolmentSessionsGuid, enrolmentGuid, childGuid, enrolmentID, cycleWeekNumber, sessionType, sessionDay, startTime, endTime, standardAmount, sessionUnitOfMeasure, SessionsGuid) Values ('{Guid.NewGuid()}', '{enrolmentGuid}', '{childGuid}', '{enrolmentId}', '1', 'ROUTIN', 'MON', #08:00:00#, #18:00:00#, 100, 'SESSIO', '{sessionGuid}')")
        Return enrolmentId
    End Function

    ''' <summary>
    ''' A fee transaction of the child's session on the day, with the IS hours given.
    ''' </summary>
    Private Sub AddSession(day As Date, Optional isHours As Decimal = 0)
        ' The fee transaction has EntryType 2, amount 100, 10 session hours and 'Full Day', with
        ' the YearWeek taken from the day. isHours is stored as ISHours; the inclusion test gives
        ' 4 on a Monday and 6 on a Tuesday.
        gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGUID, ChildGUID, FamilyGUID, YearWeek, TransDate, EntryType, Amount, SessionHours, SessionName, TypeOfCare, EnrolmentGuid, ISHours)
                                         Values ('{Guid.NewGuid()}', '{childGuid}', '{familyGuid}', '{clsYearWeekDates.GetYWFromDate(day)}', #{day:yyyy-MM-dd}#, 2, 100, 10, 'Full Day', 0, '{enrolmentGuid}', {isHours})")
    End Sub

    ''' <summary>
    ''' Adds a record the government holds to the CCS stand-in (its test entry point).
    ''' </summary>
    Private Shared Sub AddGovernmentRecord(collection As String, json As String)
        Using http As New HttpClient(), body As New StringContent(json, Encoding.UTF8, "application/json")
            ' A relative path that starts with "/" replaces any path of the base URL, so a base
            ' with path /api/ still posts to /standin/<collection> on the same host.
            ' EnsureSuccessStatusCode throws on any status that is not a success.
            Completed(http.PostAsync(New Uri(New Uri(Global.EVNEFEN.My.MySettings.Default.KM_CCS_RestEndpointUrl), "/standin/" & collection), body)).EnsureSuccessStatusCode()
        End Using
    End Sub

    Private Shared Function ProviderNotifications() As List(Of Notification)
        ' Queries CCS notifications filtered by ProviderId through GenericCCSClient. The tests use
        ' them to check what the uploads published.
        Return Completed(Bootstrap.Container.Resolve(Of GenericCCSClient)().For(Of Notification)().FilterBy(DataFilter.Create(Of NotificationDataFilter).WithProviderId(ProviderId)).QueryAsync()).ToList()
    End Function

    <Fact>
    Public Sub InclusionSupportHoursAreValidatedClaimedAndQueried()
        ' This test does not activate a device; it only sets the service ID and registers the
        ' container again.
        clsCentreDetails.CCSServiceID = ServiceId
        Bootstrap.RegisterDependencyInjection()
        AddChild()
        ' No enrolment is sent to CCS here. The enrolment GUID and an ID of "E9" plus 8 hex digits
        ' are made locally and linked only through the CCSEnrolments row.
        enrolmentGuid = Guid.NewGuid().ToString()
        Dim caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8), enrolmentId = "E9" & Guid.NewGuid().ToString("N").Substring(0, 8)
        gblDBConnector.ExecuteNonQuery($"Insert Into CCSEnrolments (CCSEnrolmentsGuid, EnrolmentGuid, childGuid, enrolmentID) Values ('{Guid.NewGuid()}', '{enrolmentGuid}', '{childGuid}', '{enrolmentId}')")
        ' The case runs from ten weeks before to ten weeks after the current Monday, so it covers
        ' the week of Monday(1).
        gblDBConnector.ExecuteNonQuery($"Insert Into ISCase (ServiceID, ISCaseID, EnrolmentID, ISCaseStartDate, ISCaseEndDate, Status, ISCaseType, CareProvision) Values ('{ServiceId}', '{caseId}', '{enrolmentId}', #{Monday(10):yyyy-MM-dd}#, #{Monday(-10):yyyy-MM-dd}#, 'Approved', 'CBDC', 'Shared')")
        gblDBConnector.ExecuteNonQuery($"Insert Into ISCaseHours (ISCaseID, DayOfCare, PaymentType, DayHours, ServiceId) Values ('{caseId}', 'Monday', 'Standard', '5', '{ServiceId}')")
        ' Only users ticked InclusionSupportEducator are offered as educators; this one also has a
        ' personnel ID.
        gblDBConnector.ExecuteNonQuery("Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator, CCSPersonnelId) Values ('Kim', 'Helper', 'kim', 'pw', False, True, '4000000099')")
        ' There are two sessions with IS hours: 4 on the Monday and 6 on the Tuesday. Neither has
        ' an educator yet, so validation finds 0 of 2 valid.
        AddSession(Monday(1), 4)
        AddSession(Monday(1).AddDays(1), 6)
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Monday(1))

        Using validation As New frmCCMSInclusionSupportValidation
            validation.Show()
            validation.txtYearWeek.Text = yearWeek
            validation.btnValidate.PerformClick()
            Assert.Equal("0 of 2 session(s) with IS hours are valid.", validation.lblStatus.Text)
            ' The Monday session's educator is named from the users ticked as Inclusion Support Educator.
            validation.grdHours.CurrentCell = validation.grdHours.Rows(0).Cells("ChildName")
            ' Naming the educator on the first row makes that session valid, giving 1 of 2. The
            ' Tuesday row keeps its error.
            validation.cboEducator.Text = "Kim Helper"
            validation.btnNameEducator.PerformClick()
            Assert.Equal("1 of 2 session(s) with IS hours are valid.", validation.lblStatus.Text)
            Assert.Equal("Kim Helper", Table(validation.grdHours).Rows(0)("Educator"))
            Assert.Equal("No IS educator is named.", Table(validation.grdHours).Rows(1)("Errors"))
        End Using
        Using upload As New frmCreateClaimv2
            upload.Show()
            upload.txtYearWeek.Text = yearWeek
            upload.btnList.PerformClick()
            ' Only the session with a named educator is listed for claiming: a single row of 4
            ' hours. The Tuesday's 6 hours are left out.
            Assert.Equal(4D, CDec(Table(upload.grdClaims).Rows.Cast(Of DataRow).Single()("Hours")))
            Assert.Equal("Kim Helper", Table(upload.grdClaims).Rows(0)("Educators"))
            upload.btnUpload.PerformClick()
            ' The upload runs asynchronously, and the pump waits for pnTop to be enabled again
            ' before the status is read.
            TestDatabase.Pump(Function() upload.pnTop.Enabled)
            Assert.Equal("1 of 1 claim(s) made.", upload.lblStatus.Text)
        End Using
        ' The claim ID is read from the transaction of the case that was marked uploaded.
        Dim claimId = CStr(gblDBConnector.GetSQLValue($"Select ISCaseClaimId From AccountTransactions Where ISCaseID = '{caseId}' And ISHoursUploadedDate Is Not Null"))
        ' HoursClaimed is stored as text, with 4 hours as "004:00".
        Assert.Equal("004:00", gblDBConnector.GetSQLValue($"Select HoursClaimed From ISCaseClaim Where ISCaseClaimID = '{claimId}'"))

        Using query As New frmQryISSv2
            query.Show()
            query.cboCaseId.Text = caseId
            ' Six days after the Monday is the end of that week.
            query.dtpWeekEnding.Value = Monday(1).AddDays(6)
            query.btnQuery.PerformClick()
            ' Both conditions are waited for, because the panel being enabled alone does not mean
            ' the grid has been bound.
            TestDatabase.Pump(Function() query.pnTop.Enabled AndAlso query.grdClaims.DataSource IsNot Nothing)
            Assert.Equal("Submitted", Table(query.grdClaims).Rows.Cast(Of DataRow).Single()("ISCaseClaimStatus"))
            ' The timer answers the confirmation Yes. The pump waits for a message starting
            ' "Successful" and then for the row's status to read "Cancelled".
            query.btnCancelClaim.PerformClick()
            TestDatabase.Pump(Function() query.pnTop.Enabled AndAlso messages.Any(Function(m) m.StartsWith("Successful")))
            ' Interpolating the cell turns DBNull into an empty string, so the comparison never
            ' throws while the status is still empty.
            TestDatabase.Pump(Function() $"{Table(query.grdClaims).Rows(0)("ISCaseClaimStatus")}" = "Cancelled")
        End Using
        Using cases As New frmISCasesViewer
            cases.Show()
            Assert.Equal(caseId, Table(cases.grdCases).Rows.Cast(Of DataRow).Single()("ISCaseID"))
            ' DayHours is held as the text "5", as it was inserted.
            Assert.Equal("5", Table(cases.grdCareHours).Rows.Cast(Of DataRow).Single()("DayHours"))
        End Using
        Using innovation As New frmQryISInnovationCasesv2
            innovation.Show()
            innovation.btnQuery.PerformClick()
            TestDatabase.Pump(Function() innovation.pnTop.Enabled)
            ' No innovation case exists for this service, so the query reports zero of both.
            Assert.Equal("0 case claim(s), 0 payment(s).", innovation.lblStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub VacanciesAndServiceDetailsAreSavedAndUploaded()
        Activate()
        Using vacancies As New frmMyChildVacancies
            vacancies.Show()
            ' Two vacancy lines, for days 1 and 3, are added straight to the table bound to the
            ' grid.
            Dim rows = Table(vacancies.grdVacancies)
            For Each day In {1, 3}
                Dim row = rows.NewRow()
                row("DayOfWeek") = day
                row("SessionType") = "FULLDY"
                row("AgeGroups") = "0012MN"
                row("VacancyType") = "PRMNT"
                rows.Rows.Add(row)
            Next
            ' The first line's day picked again in the grid's list, as a user does: its code is kept.
            Dim grid = vacancies.grdVacancies
            grid.CurrentCell = grid.Rows(0).Cells(0)
            ' BeginEdit shows the cell's editing combo box. DoEvents lets it appear, and the
            ' single visible ComboBox among the grid's controls is that editor.
            grid.BeginEdit(True)
            Application.DoEvents()
            Dim days = grid.Controls.OfType(Of ComboBox)().Single(Function(c) c.Visible)
            ' The item whose text VacancyDaysOfWeek.All gives for key "5" is chosen. Moving the
            ' current cell to the next row then commits the edit, so the first line's day becomes
            ' 5. The row count stays at 2.
            days.SelectedIndex = days.FindStringExact(VALLANOR.CCS.Client.Constants.CCSConstants.VacancyDaysOfWeek.All("5"))
            Application.DoEvents()
            grid.CurrentCell = grid.Rows(1).Cells(0)
            vacancies.btnUpload.PerformClick()
            TestDatabase.Pump(Function() vacancies.pnTop.Enabled)
            Assert.Equal("2 vacancy line(s) uploaded.", vacancies.lblStatus.Text)
        End Using
        ' Both lines are saved as available, and exactly one of them now has day 5.
        Assert.Equal(2, CInt(gblDBConnector.GetSQLValue("Select Count(*) From MyChildVacancies Where VacancyAvailable = 'Y'")))
        Assert.Equal(1, CInt(gblDBConnector.GetSQLValue("Select Count(*) From MyChildVacancies Where DayOfWeek = 5")))

        Using details As New frmMyChildCentreDetails
            details.Show()
            details.txtContactEmail.Text = "office@wattle.test"
            ' One operational day row is added, with two fee rows that differ only in their
            ' inclusion key.
            Dim hours = Table(details.grdOperationalDetails).NewRow()
            hours("OperationDay") = 1 : hours("ServiceKey") = "NONOSH" : hours("OpenTime") = "07:00" : hours("CloseTime") = "18:00"
            Table(details.grdOperationalDetails).Rows.Add(hours)
            For Each inclusion In {"LUNCH", "NAPPIE"}
                Dim fee = Table(details.grdFees).NewRow()
                fee("SessionType") = "FULLDY" : fee("AgeGroup") = "0012MN" : fee("FeeAmount") = 120 : fee("InclusionKey") = inclusion
                Table(details.grdFees).Rows.Add(fee)
            Next
            details.btnUpload.PerformClick()
            TestDatabase.Pump(Function() details.pnTop.Enabled)
            Assert.Equal("The details were uploaded.", details.lblStatus.Text)
            ' Saved again in the same window: the rows just inserted are updated.
            details.txtContactPhone.Text = "07 5555 0101"
            details.btnSave.PerformClick()
            Assert.Equal("The details were saved.", details.lblStatus.Text)
        End Using
        ' Both the e-mail from the upload and the phone from the later save end up in the single
        ' MyChildDetails row.
        Assert.Equal("office@wattle.test", gblDBConnector.GetSQLValue("Select ContactEmail From MyChildDetails"))
        Assert.Equal("07 5555 0101", gblDBConnector.GetSQLValue("Select ContactPhone From MyChildDetails"))
        ' Each upload is expected to publish a provider notification with a subject naming the
        ' service.
        Dim published = ProviderNotifications().Select(Function(n) n.Subject).ToList()
        Assert.Contains($"Service {ServiceId} vacancies published", published)
        Assert.Contains($"Service {ServiceId} servicedetails published", published)
    End Sub

    <Fact>
    Public Sub FeeReductionIsListedAndCancelled()
        Activate()
        AddChild()
        Dim enrolmentId = AddEnrolment()
        ' The fee reduction is created directly through the client for the week of Monday(2). Its
        ' total is 100: 60 passed on plus 40 not passed on.
        Dim created = Completed(Bootstrap.Container.Resolve(Of ReturnFeeReductionClient)().CreateAsync(New ReturnFeeReduction With {
            .EnrolmentId = enrolmentId, .SessionReportStartDate = Monday(2), .TotalFeeReductionAmount = 100, .AmountPassedOn = 60, .AmountNotPassedOn = 40, .Reason = "Overcharged"}))
        Assert.True(created.Success)
        Using list As New frmCCSFeeReductionList
            list.Show()
            ' The list loads when the form is shown. The pump waits for both the panel and a bound
            ' grid before the enrolment filter is used.
            TestDatabase.Pump(Function() list.pnTop.Enabled AndAlso list.grdFeeReductions.DataSource IsNot Nothing)
            list.txtEnrolmentId.Text = enrolmentId
            list.btnList.PerformClick()
            TestDatabase.Pump(Function() list.pnTop.Enabled)
            ' Single requires exactly one fee reduction listed for the enrolment. The child's name
            ' is shown surname first.
            Dim listed = Table(list.grdFeeReductions).Rows.Cast(Of DataRow).Single()
            Assert.Equal("Ash, Bea", listed("ChildName"))
            Assert.Equal(100D, CDec(listed("TotalFeeReduction")))
            list.txtCancelReason.Text = "Entered in error"
            list.btnCancelFeeReduction.PerformClick()
            ' The cancel confirmation is answered by the timer, and the pump waits for the success
            ' message and the panel together.
            TestDatabase.Pump(Function() messages.Any(Function(m) m.StartsWith("Successful")) AndAlso list.pnTop.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DebtIsListedAndAnArrangementSubmitted()
        Activate()
        ' outstanding is filled in by the dialog step below and checked after the form has closed.
        Dim debtId = "D" & Guid.NewGuid().ToString("N").Substring(0, 8), outstanding As String = Nothing
        ' Doubled braces in the interpolated string produce literal JSON braces, and doubled
        ' quotes produce quotes. The debt is 1500 with 1200 outstanding, due 28 days from today.
        AddGovernmentRecord("debts", $"{{""debtID"":""{debtId}"",""providerID"":""{ProviderId}"",""serviceID"":""{ServiceId}"",""status"":""OUTSTA"",""totalAmount"":""1500.00"",""outstandingBalance"":""1200.00"",""dueDate"":""{Date.Today.AddDays(28):yyyy-MM-dd}""}}")
        ' The step is registered before the dialog can open and runs once, on the first tick after
        ' it is visible. It reads the balance before changing anything, picks arrangement type P2P
        ' and the first payment period, and submits.
        dialogSteps(GetType(frmCCSDebtSubmitAlternativePaymentDialog)) =
            Sub(form)
                Dim dialog = DirectCast(form, frmCCSDebtSubmitAlternativePaymentDialog)
                outstanding = dialog.txtOutstandingBalance.Text
                dialog.cboxArrangementType.SelectedValue = "P2P"
                dialog.cboxPaymentPeriod.SelectedIndex = 0
                dialog.btnSubmit.PerformClick()
            End Sub
        Using debts As New frmDebtManagement
            debts.Show()
            TestDatabase.Pump(Function() debts.pnTop.Enabled AndAlso debts.grdDebts.DataSource IsNot Nothing)
            ' The debt is found by its random ID, so only this test's debt is used. Single fails
            ' unless exactly one row matches.
            Dim row = debts.grdDebts.Rows.Cast(Of DataGridViewRow).Single(Function(r) $"{r.Cells("DebtId").Value}" = debtId)
            debts.grdDebts.CurrentCell = row.Cells(0)
            debts.btnSubmitArrangement.PerformClick()
            TestDatabase.Pump(Function() debts.pnTop.Enabled AndAlso Table(debts.grdArrangements).Rows.Count > 0)
            ' The new arrangement is listed with status PENDIN and type P2P.
            Assert.Equal("PENDIN", Table(debts.grdArrangements).Rows(0)("Status"))
            Assert.Equal("P2P", Table(debts.grdArrangements).Rows(0)("ArrangementType"))
        End Using
        ' The outstanding balance sent as "1200.00" is shown in the dialog with a currency sign
        ' and thousands separator.
        Assert.Equal("$ 1,200.00", outstanding)
        Assert.Contains(messages, Function(m) m.StartsWith("Arrangement Submitted"))
    End Sub

    <Fact>
    Public Sub EstimatesAreRemovedForAWeek()
        AddChild()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Monday(3))
        ' An estimated fee relief of -85 is added as EntryType 4, dated six days after the Monday
        ' of the week three weeks ago. No activation is needed for this test.
        gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGUID, ChildGUID, FamilyGUID, YearWeek, TransDate, EntryType, Amount, IsEstimatedFeeRelief, Description)
                                         Values ('{Guid.NewGuid()}', '{childGuid}', '{familyGuid}', '{yearWeek}', #{Monday(3).AddDays(6):yyyy-MM-dd}#, 4, -85, True, 'Estimated fee relief')")
        Using estimates As New frmCCSFeeReliefEstimate
            estimates.Show()
            estimates.txtYearWeek.Text = yearWeek
            estimates.btnList.PerformClick()
            Assert.Equal(-85D, CDec(Table(estimates.grdEstimates).Rows.Cast(Of DataRow).Single()("EstimatedAmount")))
            ' Removing the estimates empties the grid and reports one child.
            estimates.btnRemoveEstimates.PerformClick()
            Assert.Equal("The estimates of 1 child(ren) were removed.", estimates.lblStatus.Text)
            Assert.Empty(Table(estimates.grdEstimates).Rows)
        End Using
        ' The EntryType 4 transaction is still found afterwards, now carrying this
        ' GeneralReference.
        Assert.Equal("(Do Not Estimate Fee Relief)", gblDBConnector.GetSQLValue($"Select GeneralReference From AccountTransactions Where EntryType = 4 And YearWeek = '{yearWeek}' And ChildGuid = '{childGuid}'"))
    End Sub

    <Fact>
    Public Sub SessionReportsLodgedElsewhereAreImported()
        Activate()
        AddChild()
        Dim enrolmentId = AddEnrolment()
        ' Transactions are added for two and three weeks ago, but a report is lodged for the
        ' earlier of those weeks only.
        AddSession(Monday(2))
        AddSession(Monday(3))
        ' The other system lodged the report of the week two weeks ago only.
        Dim report As New SessionReport With {.ServiceId = ServiceId, .EnrolmentId = enrolmentId, .SessionReportStartDate = Monday(2), .Action = VALLANOR.CCS.Client.Constants.CCSConstants.SessionReportActions.Initial}
        report.SessionOfCares.Add(New SessionReportCareDate With {.Date = Monday(2), .StartTime = New TimeSpan(8, 0, 0), .EndTime = New TimeSpan(18, 0, 0), .AmountCharged = 100})
        Assert.True(Completed(Bootstrap.Container.Resolve(Of SessionReportsClient)().SubmitReportAsync(report)).Success)

        Using importer As New frmCCSSessionReportImporter
            importer.Show()
            ' The range from four weeks ago to last week covers both weeks. Only one report is
            ' found, so only one week is imported.
            importer.txtStartWeek.Text = clsYearWeekDates.GetYWFromDate(Monday(4))
            importer.txtEndWeek.Text = clsYearWeekDates.GetYWFromDate(Monday(1))
            importer.btnImport.PerformClick()
            TestDatabase.Pump(Function() importer.pnTop.Enabled)
            Assert.Equal("1 session report(s) found, 1 week(s) imported.", importer.lblStatus.Text)
        End Using
        ' GetSQLValue yields a single value, which here is the week of the transaction marked as
        ' uploaded.
        Assert.Equal(clsYearWeekDates.GetYWFromDate(Monday(2)), gblDBConnector.GetSQLValue("Select YearWeek From AccountTransactions Where LatestAttendanceUploadToGovDate Is Not Null"))
    End Sub

    <Fact>
    Public Sub SessionCostsAreUpdatedAcrossEnrolments()
        Activate()
        ' The session's Cost of 120 differs from the enrolment's standard amount of 100.
        AddChild(sessionCost:=120)
        Dim enrolmentId = AddEnrolment()
        Using update As New frmCCSEnrolmentsBulkSessionUpdateAuto
            update.Show()
            ' One session is listed, with its current fee of 100 from the enrolment and its new
            ' fee of 120 from the session.
            Dim listed = Table(update.grdSessions).Rows.Cast(Of DataRow).Single()
            Assert.Equal(100D, CDec(listed("CurrentFee")))
            Assert.Equal(120D, CDec(listed("NewFee")))
            update.btnUpdate.PerformClick()
            TestDatabase.Pump(Function() update.pnTop.Enabled)
            Assert.Equal("1 enrolment(s) updated and submitted to CCS.", update.lblStatus.Text)
        End Using
        ' The local enrolment session now holds 120.
        Assert.Equal(120D, CDec(gblDBConnector.GetSQLValue($"Select standardAmount From CCSEnrolmentSessions Where enrolmentGuid = '{enrolmentGuid}'")))
        ' The enrolment is read back from CCS with its sessions expanded. The resubmission raised
        ' its occurrence number from 1 to 2.
        Dim held = Completed(Bootstrap.Container.Resolve(Of EnrolmentsClient)().For(Of Enrolment)().FilterBy($"enrolmentID eq '{enrolmentId}'").Expand("Sessions").QueryAsync()).Single()
        Assert.Equal(120D, held.Sessions.Single().StandardAmount)
        Assert.Equal(2, held.OccurrenceNumber)
    End Sub

    <Fact>
    Public Sub CorrespondenceAndNotificationsAreRead()
        Activate()
        Dim subject = "Letter " & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' These are the bytes of a short text with a PDF header, and they are expected back
        ' unchanged from the saved attachment.
        Dim content = Encoding.ASCII.GetBytes("%PDF-1.4 letter")
        ' The attachment travels base64-encoded. The timestamp is yesterday with a +10:00 offset,
        ' so the record falls before now.
        AddGovernmentRecord("correspondences", $"{{""dateTime"":""{Date.Now.AddDays(-1):yyyy-MM-ddTHH:mm:ss}+10:00"",""providerID"":""{ProviderId}"",""serviceID"":""{ServiceId}"",""subject"":""{subject}"",""link"":""L-{subject}"",""size"":""15"",""MIMEType"":""application/pdf"",""attachmentContent"":""{Convert.ToBase64String(content)}"",""attachementsSize"":15}}")
        AddGovernmentRecord("notifications", $"{{""dateTime"":""{Date.Now.AddDays(-1):yyyy-MM-ddTHH:mm:ss}+10:00"",""providerID"":""{ProviderId}"",""serviceID"":""{ServiceId}"",""source"":""ENRCRT"",""sourceID"":"""",""type"":""INFO"",""subject"":""Notice {subject}"",""body"":""Notice"",""ErrorCodes"":[]}}")
        Using correspondence As New frmCCSCorrespondenceList
            correspondence.Show()
            correspondence.btnListServiceCorrespondence.PerformClick()
            TestDatabase.Pump(Function() correspondence.pnTop.Enabled AndAlso correspondence.grdCorrespondence.DataSource IsNot Nothing)
            ' The correspondence row is found by its random subject, so records from other runs do
            ' not match.
            Dim row = correspondence.grdCorrespondence.Rows.Cast(Of DataGridViewRow).Single(Function(r) $"{r.Cells("Subject").Value}" = subject)
            correspondence.grdCorrespondence.CurrentCell = row.Cells(0)
            correspondence.btnOpenAttachment.PerformClick()
            ' The status text carries the saved file's path after the prefix. The bytes read from
            ' that path must equal the bytes sent.
            TestDatabase.Pump(Function() correspondence.pnTop.Enabled AndAlso correspondence.lblStatus.Text.StartsWith("Attachment saved to "))
            Assert.Equal(content, IO.File.ReadAllBytes(correspondence.lblStatus.Text.Substring("Attachment saved to ".Length)))
        End Using
        Using notifications As New frmCCSMessages
            notifications.Show()
            notifications.btnListServiceMessages.PerformClick()
            ' This form disables SplitContainer1 while it works, rather than a pnTop panel.
            TestDatabase.Pump(Function() notifications.SplitContainer1.Enabled AndAlso notifications.gdNotifications.DataSource IsNot Nothing)
            Assert.Contains(DirectCast(notifications.gdNotifications.DataSource, DataTable).AsEnumerable(), Function(r) $"{r("subject")}" = $"Notice {subject}")
        End Using
    End Sub

    <Fact>
    Public Sub ProviderAndServiceAreViewed()
        Activate()
        Using provider As New frmCCSProviderDetails
            provider.Show()
            ' The wait ends when the status text ends with "service(s).", after the services have
            ' been listed.
            TestDatabase.Pump(Function() provider.pnTop.Enabled AndAlso provider.lblStatus.Text.EndsWith("service(s)."))
            Assert.Equal(ProviderId, provider.txtProviderId.Text)
            Assert.Contains(Table(provider.grdServices).AsEnumerable(), Function(r) $"{r("ServiceName")}" = "Stand-in Early Learning Centre")
        End Using
        Using service As New frmCCSServiceDetails
            service.Show()
            ' The service form reads its details on showing. The wait is for both the enabled
            ' panel and this exact status.
            TestDatabase.Pump(Function() service.pnTop.Enabled AndAlso service.lblStatus.Text = "Service read from CCS.")
            Assert.Equal("Stand-in Early Learning Centre", service.txtServiceName.Text)
            Assert.Equal(ProviderId, service.txtProviderId.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PersonnelIsAddedWithADocument()
        Activate()
        ' Two users with no personnel ID are added, to be linked as new CCS personnel.
        gblDBConnector.ExecuteNonQuery("Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator) Values ('Kim', 'Helper', 'kim', 'pw', False, False)")
        gblDBConnector.ExecuteNonQuery("Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator) Values ('Lee', 'Carer', 'lee', 'pw', False, False)")
        ' A small PDF-headed file in the temp folder with a unique name. Its file name later
        ' appears in the notification subject.
        Dim document = IO.Path.Combine(IO.Path.GetTempPath(), $"police-check-{Guid.NewGuid():N}.pdf")
        IO.File.WriteAllBytes(document, Encoding.ASCII.GetBytes("%PDF-1.4 check"))
        Using users As New frmUsersDetail
            users.Show()
            ' Three rows are expected: the two users just added and one other already in the
            ' database. The roles grid must also be bound.
            TestDatabase.Pump(Function() users.dgvUsers.Rows.Count = 3 AndAlso users.gdUserRoles.DataSource IsNot Nothing)
            ' The user is linked as a new person; a click on the roles grid's new row opens the role list.
            Dim linkNew = Sub(login As String, firstName As String, lastName As String, born As Date)
                              ' The user is found by the Login of its bound row. The current cell
                              ' is set to a visible cell, since a hidden cell cannot be made
                              ' current.
                              Dim user = users.dgvUsers.Rows.Cast(Of DataGridViewRow).Single(Function(r) $"{DirectCast(r.DataBoundItem, DataRowView)("Login")}" = login)
                              users.dgvUsers.CurrentCell = user.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                              users.btnCCSLinkNewUser.PerformClick()
                              users.txtFirstName.Text = firstName
                              users.txtLastName.Text = lastName
                              users.dtpUserDateOfBirth.Value = born
                              users.txtEmail.Text = $"{login}@wattle.test"
                              Click(Cells(users.gdUserRoles), 0, "Role")
                              ' The visible combo box is the roles grid's editor. Its list is
                              ' closed and "Operational" chosen; CCS later holds this role as
                              ' OPERAT.
                              Dim list = Cells(users.gdUserRoles).Controls.OfType(Of ComboBox)().Single(Function(c) c.Visible)
                              list.DroppedDown = False
                              list.SelectedIndex = list.FindStringExact("Operational")
                              Application.DoEvents()
                          End Sub
            ' The role picked and its start date typed make the one role.
            linkNew("kim", "Kim", "Helper", #6/7/1995#)
            ' The document is attached under type AM0007 before the role's start date is typed and
            ' the details uploaded.
            users.ctrlSupportingDocuments.AddDocument("AM0007", document)
            Type(Cells(users.gdUserRoles), 0, "StartDate", Date.Today.ToString("dd/MM/yyyy"))
            ' The general details tab is selected before the upload button is clicked.
            users.tcUserDetails.SelectedTab = users.tpGeneralDetails
            users.btnUploadGeneralDetails.PerformClick()
            ' The pump waits for the first answered message, which the final assertion requires to
            ' be a success.
            TestDatabase.Pump(Function() messages.Any())
            users.btnSave.PerformClick()
            ' The save is complete once it has written the CCS first name for the first user.
            TestDatabase.Pump(Function() $"{gblDBConnector.GetSQLValue("Select CCSFirstname From UserDetails Where Login = 'kim'")}" = "Kim")
            ' A second person added straight after in the same window, its role picked last and Add clicked (the
            ' click takes the focus from the roles grid), has its role at the service too.
            linkNew("lee", "Lee", "Carer", #3/4/1990#)
            users.btnCCSAddUserToService.Focus()
            users.btnCCSAddUserToService.PerformClick()
            TestDatabase.Pump(Function() $"{gblDBConnector.GetSQLValue("Select CCSFirstname From UserDetails Where Login = 'lee'")}" = "Lee")
        End Using
        ' Every answered box, for both users, must be the success text.
        Assert.All(messages, Sub(m) Assert.StartsWith("Successful: The request was submitted successfully.", m))
        ' Each user is linked to the new personnel the service made, with its one role at the service;
        ' the service's own personnel keeps its name.
        Dim personId = $"{gblDBConnector.GetSQLValue("Select CCSPersonnelId From UserDetails Where Login = 'kim'")}"
        ' The first user was given new personnel, not the login's.
        Assert.NotEqual(Ccs2FormsTests.PersonId, personId)
        ' Returns the role types CCS holds for a personnel ID. Each new person should have exactly
        ' one role, OPERAT.
        Dim serviceRoles = Function(id As String) Completed(Bootstrap.Container.Resolve(Of AccountManagementClient)().GetPersonnelAsync(id)).Roles.Select(Function(r) r.Type)
        Assert.Equal({"OPERAT"}, serviceRoles(personId))
        Dim secondId = $"{gblDBConnector.GetSQLValue("Select CCSPersonnelId From UserDetails Where Login = 'lee'")}"
        Assert.Equal("OPERAT", $"{gblDBConnector.GetSQLValue("Select CCSRoles From UserDetails Where Login = 'lee'")}")
        Assert.Equal({"OPERAT"}, serviceRoles(secondId))
        Assert.Equal("Alex", Completed(Bootstrap.Container.Resolve(Of AccountManagementClient)().GetPersonnelAsync(Ccs2FormsTests.PersonId)).FirstName)
        ' Attaching the document publishes a notification naming the file and the first new
        ' person.
        Assert.Contains(ProviderNotifications(), Function(n) n.Subject = $"Supporting document {IO.Path.GetFileName(document)} received for person {personId}")
    End Sub

End Class
