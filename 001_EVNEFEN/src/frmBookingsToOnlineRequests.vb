' Lets the user push bookings for a range of year-weeks to an online bookings service through the
' bookings manager. On load, the from and to week boxes are filled from the current week and a
' centre setting, and the admin API address is chosen by training mode. Each week box shows its
' Monday date as it changes. The export button checks the range, locks the window behind a marquee
' bar, awaits the sync and then restores the window whether the sync succeeded or failed.
Imports DordaNia.Services.KioskMode.AdminSync
Public Class frmBookingsToOnlineRequests

    Dim CurrentWeek As String = ""
    Dim trainingModeActivated As Boolean
    Dim kioskApiClient As AdminApiClient
    Dim dtBookings As DataTable
    Dim uiDispatcher As System.Windows.Threading.Dispatcher
    Dim isRunning As Boolean
    Dim bookingsManager As KmApi.OnlineBookingsManager

    Private Sub frmBookingsToOnlineRequests_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CurrentWeek = clsYearWeekDates.getYearWeekNumber(Today(), 0)

        ' Defaults to 1 when the setting is absent. A value of 3 makes the to-week the current
        ' week plus 2, which is three weeks inclusive.
        Dim weeksToUpload As Integer = CInt(CentreSettingsManager.GetAll(False).GetOrDefault("WeeksToUploadOnlineBookings", 1))
        txtFromYearWeek.Text = clsYearWeekDates.AddToYW(CurrentWeek, 0)
        txtToYearWeek.Text = clsYearWeekDates.AddToYW(CurrentWeek, weeksToUpload - 1)

        trainingModeActivated = My.Settings.KM_KioskTrainingModeActivated
        ' Training mode sends requests to the testing address instead of the live one.
        kioskApiClient = New AdminApiClient(If(trainingModeActivated, My.Settings.KM_AdminChildcareTestingUrl, My.Settings.KM_AdminChildcareUrl))
        ' Captures the dispatcher of the thread running Load, so the later Invoke calls run on
        ' that same thread.
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher
        bookingsManager = New KmApi.OnlineBookingsManager(Nothing)

        lblStatus.Visible = False
    End Sub


    Private Sub txtFromYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtFromYearWeek.TextChanged
        Dim mstartDate As Date

        ' Checks only once more than three characters are typed, so partial input does not raise
        ' the message box on every keystroke.
        If Trim(txtFromYearWeek.Text).Length > 3 Then

            If clsYearWeekDates.ValidateYearWeek(txtFromYearWeek.Text) = False Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblStartDate.Text = ""
                Exit Sub
            End If


            mstartDate = modLibrary.DateCheck(GetMondayDateFromYW(txtFromYearWeek.Text))
            lblStartDate.Text = Format(mstartDate, "MMM") & "  " & mstartDate

            Dim mYearWeek = txtFromYearWeek.Text

        End If
    End Sub

    Private Sub txtToYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtToYearWeek.TextChanged
        Dim mstartDate As Date
        If Trim(txtToYearWeek.Text).Length > 3 Then

            If clsYearWeekDates.ValidateYearWeek(txtToYearWeek.Text) = False Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblEndingDate.Text = ""
                Exit Sub
            End If

            mstartDate = modLibrary.DateCheck(GetMondayDateFromYW(txtToYearWeek.Text))
            lblEndingDate.Text = Format(mstartDate, "MMM") & "  " & mstartDate

            Dim mYearWeek = txtToYearWeek.Text

        End If
    End Sub

    Private Async Sub butExportBookings_Click(sender As Object, e As EventArgs) Handles butExportBookings.Click

        ' Blocks a second click while a sync is awaited. The flag is set before the await and
        ' cleared in Finally.
        If isRunning Then Exit Sub

        lblStatus.Visible = False

        If clsYearWeekDates.ValidateYearWeek({txtFromYearWeek.Text, txtToYearWeek.Text}) = False Then
            MessageBox.Show("Invalid year week.", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' This compares the texts as strings, so the order follows the characters of the year-week
        ' text rather than a numeric value.
        If txtToYearWeek.Text < txtFromYearWeek.Text Then
            MessageBox.Show("End week must be = or > than starting week.", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        uiDispatcher.Invoke(Sub()
                                ' Hides the close button so the window cannot be closed during the
                                ' sync.
                                Me.ControlBox = False
                                Me.pgbExportProgressBar.Style = ProgressBarStyle.Marquee
                                Me.pgbExportProgressBar.MarqueeAnimationSpeed = 1
                                Me.pgbExportProgressBar.Enabled = True
                            End Sub)

        isRunning = True
        Dim sw As Stopwatch = New Stopwatch()

        Try

            ' Any exception raised by the sync is caught below and shown as an error.
            Await bookingsManager.Sync(txtFromYearWeek.Text, txtToYearWeek.Text, False)

            lblStatus.Visible = True
        Catch ex As Exception
            lblStatus.Visible = False
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            sw.Stop()
            isRunning = False

            ' Runs after success or failure: it fills the bar to its maximum and gives back the
            ' close button.
            uiDispatcher.Invoke(Sub()
                                    Me.pgbExportProgressBar.Style = ProgressBarStyle.Continuous
                                    Me.pgbExportProgressBar.Maximum = 1
                                    Me.pgbExportProgressBar.Value = 1
                                    Me.ControlBox = True
                                End Sub)

        End Try


    End Sub
End Class
