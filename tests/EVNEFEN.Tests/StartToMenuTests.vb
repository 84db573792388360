Imports System.Threading

''' <summary>
''' The program as a user meets it: a new centre's first user logs in, the main window loads with
''' its toolbars and start-up tasks (the admin stand-in refuses the kiosk, so its menu stays off),
''' and menu forms open and do their main action on a little data.
''' </summary>
Public Class StartToMenuTests
    Implements IDisposable

    ''' <summary>
    ''' The timer ticks every 50 ms on the test thread. Unlike the answerer in StartTests, it keeps
    ''' running while it handles a tick.
    ''' </summary>
    Private ReadOnly answerer As New Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Holds the captions of closed report viewers, so a test can check which report was shown.
    ''' </summary>
    Private ReadOnly viewers As New List(Of String)

    ''' <summary>
    ''' Each test starts on a new database with a centre named Sunny Days, whose first user is sam
    ''' with password pw. CentreSettingsManager.Initialise then runs on that database.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        TestDatabase.CreateCentre("Sunny Days")
        CentreSettingsManager.Initialise()
        AddHandler answerer.Tick, AddressOf AnswerDialogs
        answerer.Start()
    End Sub

    ''' <summary>
    ''' Every form still open, including MDI windows a test left behind, is closed so the next test
    ''' starts with none.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>Answers message boxes OK and closes report viewers, keeping their captions.</summary>
    Private Sub AnswerDialogs(sender As Object, e As EventArgs)
        ' Only visible forms are handled, so a box or viewer still being built waits for a later
        ' tick.
        For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
            If form.GetType().Name = "MessageBoxForm" Then
                messages.Add(form.Text)
                form.Controls.OfType(Of Button)().First().PerformClick()
            ElseIf TypeOf form Is frmReportsViewer Then
                viewers.Add(form.Text)
                ' Closing the viewer lets code that showed it modally carry on.
                form.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The family GUID links the child row to the family row, and both rows are marked visible.
    ''' </summary>
    Private Shared Sub AddFamily(family As String, child As String)
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, EMail, Visible) Values ('{family}', 'Ash', 'Ann', 'ann@example.com', True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Values ('{child}', '{family}', 'Bea', 'Ash', True)")
    End Sub

    <Fact>
    Public Sub FirstUserLogsInAndTheMainWindowShowsItsToolbarsAndMenus()
        ' sam and pw are the first user's login, as made by TestDatabase.CreateCentre.
        Using login As New FrmLogin
            login.Show()
            login.txtLogin.Text = "sam"
            login.txtPassword.Text = "pw"
            login.btnOK.PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
        End Using

        Using main As New frmMDIParent
            main.Show()
            ' The start-up tasks run once the window shows; the kiosk menu is set from the admin's answer.
            TestDatabase.Pump(Function() Bootstrap.Container IsNot Nothing AndAlso Not main.tsmiKioskUpload.Enabled)
            Assert.Contains("Logged On As: Sam", main.Text)
            Assert.True(main.tlsKM.Visible)
            Assert.True(main.tlsCCS.Visible)
            ' With this centre the CCS toolbar shows and the CCMS toolbar does not.
            Assert.False(main.tlsCCMS.Visible)
            Assert.Equal("Kiosk", main.tsbKiosk.Text)

            main.ECECOnlineSurveyToolStripMenuItem.PerformClick()
            ' The menu item opens its form as an MDI child of the main window.
            Assert.Contains(main.MdiChildren, Function(f) TypeOf f Is frmECECSurvey)
        End Using
    End Sub

    <Fact>
    Public Sub EcecSurveyCountsEachDaysBookedAttendedAndAbsentChildren()
        ' One family with one child, whose booked days below are the survey's data.
        Dim family = Guid.NewGuid().ToString(), child = Guid.NewGuid().ToString()
        AddFamily(family, child)
        ' This is the Monday of the centre's current year week. The rows fall on that Monday and
        ' two days later, on Wednesday.
        Dim week = clsCentreDetails.CentreYearWeek, monday = clsYearWeekDates.GetMondayDateFromYW(week)
        ' Each tuple is a date and its Absent flag: Monday is attended and Wednesday is absent.
        For Each day In {(monday, False), (monday.AddDays(2), True)}
            ' Dates go into the Access SQL as #MM/dd/yyyy# literals, and the Absent flag is
            ' written as the Boolean's text, True or False.
            gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGuid, ChildGuid, FamilyGuid, YearWeek, TransDate, EntryType, FeeGenerated, Absent) Values ('{Guid.NewGuid()}', '{child}', '{family}', '{week}', #{day.Item1:MM/dd/yyyy}#, 2, True, {day.Item2})")
        Next

        Using form As New frmECECSurvey
            form.Show()
            form.butDisplay.PerformClick()
            ' Each row becomes "weekday booked/attended/absent/families". For example, the
            ' attended Monday gives "Monday 1/1/0/1".
            Dim days = DirectCast(form.grdDays.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) $"{CDate(r("CareDate")).DayOfWeek} {r("ChildrenBooked")}/{r("ChildrenAttended")}/{r("ChildrenAbsent")}/{r("Families")}")
            Assert.Equal({"Monday 1/1/0/1", "Wednesday 1/0/1/1"}, days.ToArray())

            ' The viewer opened by printing is closed by AnswerDialogs, which keeps its caption.
            form.butPrint.PerformClick()
            Assert.Equal({"ECEC Online Survey Answers"}, viewers)
        End Using
    End Sub

    <Fact>
    Public Sub CentreDetailsRegistersTheCcsDeviceAndSavesTheCentresCcsIds()
        Bootstrap.RegisterDependencyInjection()
        Using form As New frmCentreDetails
            form.Show()
            form.txtCCSProviderId.Text = "190-00000001"
            form.txtServiceID.Text = "190-00000002"
            form.txtMaxNumberOfChildren.Text = "40"
            form.txtPhone.Text = "0733334444"
            form.txtOpeningTime.Text = "07:00"
            form.txtClosingTime.Text = "18:00"
            form.TabControl1.SelectedTab = form.tpCCS
            form.txtCCSDeviceName.Text = "DEV" & Guid.NewGuid().ToString("N").Substring(0, 8)
            form.txtCCSDeviceActivationCode.Text = "1234567890"
            form.txtCCSDeviceOrgId.Text = "2215330321"
            ' CanSelect is true only once the button is visible and enabled, so this waits for the
            ' CCS tab to show and for the form to enable the button.
            TestDatabase.Pump(Function() form.btnCCSRegisterDevice.CanSelect)
            form.btnCCSRegisterDevice.PerformClick()
            ' Registration completes asynchronously. The status label is polled for up to 60
            ' seconds while messages are handled.
            TestDatabase.Pump(Function() form.lblCCSDeviceRegStatus.Text = "Activated", 60)

            ' A successful save closes and disposes the form without showing any message box.
            form.btnSave.PerformClick()
            Assert.Empty(messages)
            Assert.True(form.IsDisposed)
        End Using
        Assert.Equal("190-00000001", clsCentreDetails.CCSProviderId)
        Assert.Equal("190-00000002", clsCentreDetails.CCSServiceID)
        Assert.Equal("Activated", clsCentreDetails.CCSDeviceRegistrationStatus)
        ' No payment gateway was chosen, so the saved type stays empty.
        Assert.Equal("", clsCentreDetails.PaymentGatewayType)
    End Sub

    <Fact>
    Public Sub KindyHubUploadTakesItsWeeksFromTheCentreSettings()
        ' With three weeks in the centre settings, the form must span from this week to three
        ' weeks later.
        CentreSettingsManager.SaveValue("WeeksToUploadKindyHub", 3)
        Using form As New frmBookingsIntergration
            form.Show()
            ' getYearWeekNumber(Today, 0) gives the current year week, which the form uses as its
            ' starting week.
            Dim week = clsYearWeekDates.getYearWeekNumber(Today, 0)
            Assert.Equal(week, form.txtFromYearWeek.Text)
            Assert.Equal(clsYearWeekDates.AddToYW(week, 3), form.txtToYearWeek.Text)
        End Using
    End Sub

    ''' <summary>A family with two flagged children and no suburb is one guardian of the upload.</summary>
    <Fact>
    Public Sub KindyHubGuardiansListEachFamilyOfTheFlaggedChildrenOnce()
        Dim family = Guid.NewGuid().ToString()
        ' Insert pairs column names with values in order and sends the values as parameters.
        TestDatabase.Insert("Families", "FamilyGuid", family, "GuardiansSurname", "Ash", "GuardiansFirstName", "Ann", "Visible", True)
        For Each name In {"Bea", "Cal"}
            TestDatabase.Insert("Children", "ChildrenGuid", Guid.NewGuid().ToString(), "FamilyGuid", family, "FirstName", name, "Surname", "Ash", "Visible", True, "KindyHubFlag", True)
        Next
        ' Two flagged children of one family must give a single guardian row, whose Id is the
        ' family GUID.
        Assert.Equal({family}, ThirdPartyIntegrationHelper.GetGuardians().Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Id"))).ToArray())
    End Sub

    <Fact>
    Public Sub CcsEstimatorOpensWithTheYearsHourlyRateCap()
        ' For a long day care centre the estimator must show the non-school-age cap of 14.29, not
        ' the school-age 12.51.
        clsCCSCalculator.CCSHourlyRateCaps("2025-2026") = New AdminCCSHourlyRateCap With {.FinancialYear = "2025-2026", .NonSchoolAgeCap = 14.29D, .SchoolAgeCap = 12.51D}
        clsCentreDetails.CentreType = TypeOfCentre.LongDayCare
        Using form As New frmCCSEstimator
            form.Show()
            Assert.Equal(14.29D, CDec(form.txtGovHourlyRateCap.Text))
        End Using
    End Sub

    <Fact>
    Public Sub CcsEstimatorOpensWithoutHourlyRateCaps()
        ' The caps are copied before clearing, so Finally can restore the shared dictionary for
        ' later tests.
        Dim caps = clsCCSCalculator.CCSHourlyRateCaps.ToList()
        clsCCSCalculator.CCSHourlyRateCaps.Clear()
        Try
            Using form As New frmCCSEstimator
                form.Show()
                ' With no caps, the rate shows as 0 and the grid still has exactly one row.
                Assert.Equal(0D, CDec(form.txtGovHourlyRateCap.Text))
                Assert.Single(form.GridEXDisplay.GetRows())
            End Using
        Finally
            For Each cap In caps
                clsCCSCalculator.CCSHourlyRateCaps(cap.Key) = cap.Value
            Next
        End Try
    End Sub

    <Fact>
    Public Sub EmailingListSelectAllTicksEveryFamily()
        AddFamily(Guid.NewGuid().ToString(), Guid.NewGuid().ToString())
        AddFamily(Guid.NewGuid().ToString(), Guid.NewGuid().ToString())
        ' frmEmailing opens as an MDI child of a plain container form.
        Using parent As New Form With {.IsMdiContainer = True}, form As New frmEmailing With {.MdiParent = parent}
            parent.Show()
            form.Show()
            form.butSelect.PerformClick()
            ' The grid's new-row placeholder is skipped, so only the two families' ticks are read.
            Dim ticks = form.DgvFamilies.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CBool(r.Cells("PrintStatement").Value))
            Assert.Equal({True, True}, ticks.ToArray())
        End Using
    End Sub

    ''' <summary>The credit checker: with no family to send, the week is not recorded as uploaded.</summary>
    <Fact>
    Public Sub CreditCheckerRecordsNoWeekWhenNoFamilyIsSent()
        ' The last-update value is kept to show that an upload with no family to send leaves it
        ' unchanged.
        Dim before = clsCentreDetails.CCCALastUpdate
        Using form As New frmCreditChecker
            form.Show()
            form.txtYearWeek.Text = "1810"
            form.txtUser.Text = "sam"
            form.txtPassword.Text = "pw"
            form.btnUploadBalances.PerformClick()
        End Using
        Assert.Equal(before, clsCentreDetails.CCCALastUpdate)
    End Sub

End Class
