' A Windows Forms window that downloads one year-week of attendance bookings from the Oasis
' service and merges them into the local AccountTransactions table. The start button runs
' StartDownloadAsync on a background task; it fetches the bookings as a JArray, then
' UpdateTransactions and ProcessBookings either match each booking to an existing fee transaction
' or create one, save the table, and SummariseAccounts re-summarises the child-weeks that gained
' new rows. Background code reaches the controls only through dispUI, which is captured on the UI
' thread when a run starts, and a shared CancellationTokenSource is checked between bookings. On
' load a one-shot timer checks the Oasis digital key; when the form is opened through
' ShowAndStartDownload, a second timer fills in the week, starts the run and closes the form on
' success.
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Threading
Imports Newtonsoft.Json.Linq

Public Class frmOasisDownload
#Region "Fields and shared objects"
    ''' <summary>
    ''' Spaces are stripped from this value; txtYearWeek_TextChanged sets it only for a validated
    ''' entry and leaves it empty otherwise, and both the transaction query and the API fetch use
    ''' it.
    ''' </summary>
    Dim SelectedWeek As String
    ''' <summary>
    ''' Recreated on every start, and read by the worker loop, the summarise step and the Finally
    ''' block to tell a cancellation apart from a failure.
    ''' </summary>
    Dim tokenSource As CancellationTokenSource
    Dim centreId As String = ""
    ''' <summary>
    ''' Captured in btnStart_Click before the background task starts; UpdateStatus and
    ''' IncrementProgress invoke through it, so they rely on a run having been started.
    ''' </summary>
    Dim dispUI As Dispatcher
    Dim dispatcherTimer As DispatcherTimer
    Dim oasisApiClient As New OasisApiClient()
    ''' <summary>
    ''' Stays Nothing unless autoSync is set.
    ''' </summary>
    Dim autoSyncDispatcher As DispatcherTimer = Nothing

    Dim dtSessions As DataTable
    Dim dtChildren As DataTable
    ''' <summary>
    ''' Set only by the object initializer in ShowAndStartDownload, which runs before Show, so
    ''' Form_Load already sees it.
    ''' </summary>
    Dim autoSync As Boolean = False
    Dim autoSyncYearWeek As String = ""
    
    ' Children updated that must be summarised.
    Dim lstChildrenToBeSummarised As New Dictionary(Of String, String)
#End Region

#Region "Form properties and methods"

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' By default, selects the current year week
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Now)
        centreId = clsCentreDetails.CentreGUID
        ' The timer fires about a millisecond later at Loaded priority, so the key check runs
        ' after the form is shown rather than inside Load.
        dispatcherTimer = New DispatcherTimer(TimeSpan.FromMilliseconds(1), System.Windows.Threading.DispatcherPriority.Loaded, AddressOf CheckOasisDigitalKey, System.Windows.Threading.Dispatcher.CurrentDispatcher)

        FormExtensions.RunOnLoaded(Me, AddressOf LoadDataTables)

        If autoSync Then
            ' Its longer interval gives the key check's timer the chance to run first and cancel
            ' this one when the key is missing.
            autoSyncDispatcher = New DispatcherTimer(TimeSpan.FromMilliseconds(5), DispatcherPriority.Loaded, AddressOf RunAutoSync, Dispatcher.CurrentDispatcher)
        End If
    End Sub

    ' Loads the data for sessions and children in list to be used by validations afterwards.
    Private Sub LoadDataTables()
        ' Session lookup keyed by SessionsGuid; the amount, hours, times, type of care and name
        ' columns are copied into any transaction created from a booking.
        dtSessions = gblDBConnector.GetDataTable("Select s.SessionsGuid, c.Code + ' - ' + c.Name as SessionDescription, s.Name as SessionName
		                                                    ,s.Hours as SessionHours, s.Cost as SessionAmount
		                                                    ,s.Start as SessionTimeIn, s.Finish as SessionTimeOut
		                                                    ,s.ClassGuid, c.TypeOfCare, c.Id as ClassId
                                                    From Sessions as s
                                                    Inner Join Classifications as c on c.ClassificationsGuid = s.ClassGuid")
        ' Only visible children are loaded, so a booking for a hidden child is logged as "child
        ' not found" and no transaction is created for it.
        dtChildren = gblDBConnector.GetDataTable("Select c.ChildrenGuid as ChildGuid, f.FamilyGuid
                                                    From Children as c
                                                    Inner Join Families as f On c.FamilyGuid = f.FamilyGuid
                                                    Where c.Visible = true")
    End Sub

    ' Checks whether the Oasis digital key is already presented within the DB.
    Private Sub CheckOasisDigitalKey()
        ' Disabled first so this one-shot timer does not fire again while the modal message box is
        ' open.
        dispatcherTimer.IsEnabled = False
        Dim isDigitalKeySet = Not String.IsNullOrEmpty(clsCentreDetails.OasisDigitalKey)

        If Not isDigitalKeySet Then
            ' Stops the pending automatic start so no download begins on a form that is about to
            ' close.
            If Not Me.autoSyncDispatcher Is Nothing Then autoSyncDispatcher.IsEnabled = False
            MessageBox.Show(Me, "The digital key to connect with Oasis Server is missing." & System.Environment.NewLine & System.Environment.NewLine &
                            "Please go to Settings > Centre Details > Integration and fill up the field Oasis Digital Key with your key.", "Something is missing...",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End If
    End Sub

#End Region

#Region "Log and UI updating methods"

    ' Prints the message and exception raised and all inner messages in a styled human way :D.
    Public Sub PrintExceptionsMessage(ex As Exception)
        ' Walks the InnerException chain, adding a dash per level; the wrapped error from
        ' StartDownloadAsync prints as "- Error to update the transactions." then "-- " followed
        ' by the inner message.
        Dim currentMessage = ex
        Dim prefix = "-"
        Do
            UpdateStatus(String.Format("{0} {1}", prefix, currentMessage.Message))
            prefix &= "-"
            currentMessage = currentMessage.InnerException
        Loop While currentMessage IsNot Nothing
    End Sub

    ' Thread-safe function to update the UI.
    Public Sub UpdateStatus(message As String, Optional autoSelectLine As Boolean = False)
        ' Invoke is synchronous, so the worker waits until the line is added; selecting the last
        ' item keeps the newest line in view.
        dispUI.Invoke(Sub()
                          lstLog.Items.Add(message)
                          If autoSelectLine Then lstLog.SelectedIndex = lstLog.Items.Count - 1
                      End Sub)
    End Sub

    ' Increments the progress controls by the given value.
    Public Sub IncrementProgress(Optional value As Integer = 1)
        ' The label shows progress as value over maximum, e.g. "3 / 40" after the third of forty
        ' bookings.
        dispUI.Invoke(Sub()
                          pgbProgress.Increment(value)
                          lblProgressStats.Text = $"{pgbProgress.Value} / {pgbProgress.Maximum}"
                      End Sub)
    End Sub

#End Region

#Region "Processing methods"

    ' Updates the transactions based on the Oasis data received.
    Public Sub UpdateTransactions(bookings As JArray)
        UpdateStatus("- Start update of the bookings.")
        ' Maximum becomes the booking count so each IncrementProgress call in ProcessBookings is
        ' one step; this also replaces the marquee style set when the run started.
        dispUI.Invoke(Sub()
                          pgbProgress.Style = ProgressBarStyle.Continuous
                          pgbProgress.Maximum = bookings.Count
                      End Sub)

        ' Cleared per run so only child-weeks that gained rows in this run are summarised.
        lstChildrenToBeSummarised.Clear()
        ProcessBookings(bookings)
        ' After a cancel, ProcessBookings has still saved the bookings handled so far, but
        ' summarising is skipped.
        If Not tokenSource.IsCancellationRequested Then
            SummariseAccounts()
            UpdateStatus("- Finish the update.")
        End If
    End Sub

    ' Processes the bookings.
    Private Sub ProcessBookings(bookings As JArray)
        ' Loads the session transactions of the selected week
        Dim dtCurrentSessions = gblDBConnector.GetDataTable($"Select ID, AccountTransactionsGuid, ChildGuid, FamilyGuid, CentreGuid, YearWeek, TransDate, EntryGuid, EntryType,
                   SignedTimeIn, SignedTimeOut, SignatureIn, SignatureOut, Amount, SessionHours, SessionTimeIn, SessionTimeOut,
                   Absent, Comments, FeeGenerated, TypeOfCare, SessionName, AdditionalFeeGuid, AdditionalFeeAmount,
                   (ChildGuid + '@' + EntryGuid + '@' + Format(TransDate, 'YYYYMMDD')) as UniqueId
            From AccountTransactions
            Where YearWeek = '{SelectedWeek}' And EntryType = 2")

        ' Each booking is matched either by its software_reference against AccountTransactionsGuid
        ' or by the UniqueId column the query builds from child, entry and transaction date, to be
        ' compared with the uniqueId key built below.
        For Each oasisBooking As JObject In bookings
            ' Cancellation is checked once per booking, before the progress step, so the booking
            ' being processed always finishes.
            If tokenSource.IsCancellationRequested Then
                Exit For
            End If

            IncrementProgress()

            Dim childName = $"{oasisBooking("first_name")} {oasisBooking("last_name")}"
            Dim classId = CStr(oasisBooking("classroom"))
            ' Lower-cased to compare with the stored GUID text; it is Nothing when the booking has
            ' no software_reference.
            Dim volseBookingId As String = oasisBooking("software_reference")?.ToString().ToLower()
            Dim sessionDate = $"{oasisBooking("attendance_date"):yyyyMMdd}"
            Dim childGuid = $"{oasisBooking("child_guid")}"
            Dim sessionId = $"{oasisBooking("session_id")}"
            Dim rawDropTime = $"{oasisBooking("drop_time")}"
            Dim rawPickupTime = $"{oasisBooking("pickup_time")}"
            Dim dropTime = ParseServerDate(sessionDate, rawDropTime) ' read and parse drop time from/to VOLSE and Oasis.
            Dim pickupTime = ParseServerDate(sessionDate, rawPickupTime) ' read and parse pickup time from/to VOLSE and Oasis.
            Dim dropSignature = $"{oasisBooking("drop_signature")}"
            Dim pickupSignature = $"{oasisBooking("pickup_signature")}"
            ' True only when attendance_status reads exactly "0"; any other or missing status
            ' gives False.
            Dim booked = $"{oasisBooking("attendance_status")}" = "0"
            ' Follows the pattern childGuid@sessionId@yyyyMMdd, using the same text date that
            ' ParseServerDate receives.
            Dim uniqueId = $"{childGuid}@{sessionId}@{sessionDate}"

            ' Try to find the current transaction.
            Dim currentTransactionRow = dtCurrentSessions.Select($"AccountTransactionsGuid = '{volseBookingId}' Or UniqueId = '{uniqueId}'").FirstOrDefault
            ' A missing transaction is created only when both the session and a visible child are
            ' found; otherwise the booking is skipped with a log line, though it has already been
            ' counted in the progress bar.
            If currentTransactionRow Is Nothing Then
                ' If the transaction does not exists
                UpdateStatus("")
                UpdateStatus(" ## Transaction does not exist, it might be created")
                UpdateStatus($" Child: {childName} from class {classId}.")
                ' Find current session information.
                Dim currentSessionRow = dtSessions.Select($"SessionsGuid = '{sessionId}'").FirstOrDefault
                ' Find child.
                Dim currentChildRow = dtChildren.Select($"ChildGuid = '{childGuid}'").FirstOrDefault
                If currentSessionRow Is Nothing Then
                    UpdateStatus("  Could NOT create transaction, session not found.")
                    Continue For
                End If

                If currentChildRow Is Nothing Then
                    UpdateStatus("  Could NOT create transaction, child not found.")
                    Continue For
                End If

                UpdateStatus("  Generating transaction record.")
                currentTransactionRow = dtCurrentSessions.NewRow()
                ' A provisional id, replaced further down when the booking carries a
                ' software_reference.
                currentTransactionRow.Item("AccountTransactionsGuid") = Guid.NewGuid().ToString()
                currentTransactionRow.Item("ChildGuid") = childGuid
                currentTransactionRow.Item("FamilyGuid") = currentChildRow("FamilyGuid")
                ' The week comes from the booking's period_week_year, not from SelectedWeek.
                currentTransactionRow.Item("YearWeek") = oasisBooking("period_week_year")
                currentTransactionRow.Item("TransDate") = DateTimeUtils.ParseFormattedDateOrDefault($"{oasisBooking("attendance_date")}", Date.Today, "yyyyMMdd")
                currentTransactionRow.Item("EntryGuid") = currentSessionRow("SessionsGuid")
                currentTransactionRow.Item("EntryType") = EntryTypes.Fees
                currentTransactionRow.Item("Amount") = currentSessionRow("SessionAmount")
                currentTransactionRow.Item("SessionHours") = currentSessionRow("SessionHours")
                currentTransactionRow.Item("SessionTimeIn") = currentSessionRow("SessionTimeIn")
                currentTransactionRow.Item("SessionTimeOut") = currentSessionRow("SessionTimeOut")
                currentTransactionRow.Item("Comments") = "Created by Oasis System"
                currentTransactionRow.Item("FeeGenerated") = True
                currentTransactionRow.Item("TypeOfCare") = currentSessionRow("TypeOfCare")
                currentTransactionRow.Item("SessionName") = currentSessionRow("SessionName")

                ' Amount is already set above, because the BCP support fee is derived from it.
                ProcessTransactionCreated(currentTransactionRow)

                ' Packs child, family and week with '@' so SummariseAccounts can split them back;
                ' the dictionary key means each child-week is summarised once however many
                ' bookings created rows for it, and bookings that only update existing rows never
                ' add an entry.
                Dim childCode = $"{currentChildRow("ChildGuid")}@{currentChildRow("FamilyGuid")}@{oasisBooking("period_week_year")}"
                ' Add this child to the list to be summarised.
                If Not lstChildrenToBeSummarised.ContainsKey(childCode) Then
                    lstChildrenToBeSummarised.Add(childCode, childName)
                End If

                ' Added to the table so UpdateTableData inserts it, and so a later booking with
                ' the same software_reference finds it instead of creating a duplicate.
                dtCurrentSessions.Rows.Add(currentTransactionRow)
            End If

            ' Runs for found and newly created rows alike; only attendance, signatures and the id
            ' are overwritten, so amounts on existing rows are kept.
            currentTransactionRow.Item("Absent") = booked
            If Not String.IsNullOrEmpty(volseBookingId) Then currentTransactionRow.Item("AccountTransactionsGuid") = volseBookingId
            ' DBNull is stored when the time was "00:00" or did not parse.
            currentTransactionRow.Item("SignedTimeIn") = If(dropTime.HasValue, CObj(dropTime.Value), DBNull.Value)
            currentTransactionRow.Item("SignedTimeOut") = If(pickupTime.HasValue, CObj(pickupTime.Value), DBNull.Value)
            currentTransactionRow.Item("SignatureIn") = dropSignature
            currentTransactionRow.Item("SignatureOut") = pickupSignature
        Next

        UpdateStatus("")
        ' UniqueId is a computed column with no table column behind it, so it is removed before
        ' the save.
        dtCurrentSessions.Columns.Remove("UniqueId")
        ' Runs even after a cancel, saving the rows processed before it.
        DatabaseUtils.UpdateTableData(dtCurrentSessions, "AccountTransactions", Nothing)
    End Sub

    ' Handles the specific processing of a transaction freshly created.
    Private Sub ProcessTransactionCreated(bookingRow As DataRow)
        ' Only applies when BCP support is enabled and the row has no additional fee yet; the fee
        ' amount is the session amount negated, e.g. an Amount of 55.00 gives -55.00.
        If CentreSettingsHelper.IsBCPSupportEnabled() _
            AndAlso String.IsNullOrEmpty($"{bookingRow("AdditionalFeeGuid")}") Then
            bookingRow("AdditionalFeeGuid") = ClassificationsManager.GetBcpPaymentSupportTypeId()
            bookingRow("AdditionalFeeAmount") = -1D * DecCheck(bookingRow("Amount"))
        End If
    End Sub

    ' Summarises all the accounts of the affected people
    Public Sub SummariseAccounts()
        ' Summarise the accounts.
        Dim accountGenerator As New AccountFeeGenerator()
        For Each pair In lstChildrenToBeSummarised
            ' The split relies on the GUIDs and the year-week containing no '@'.
            Dim childData = pair.Key.Split("@"c)
            Dim childGuid = childData(0)
            Dim familyGuid = childData(1)
            Dim yearWeek = childData(2)

            UpdateStatus($"Summarising account for {pair.Value}", True)
            accountGenerator.SummariseAccount(childGuid, familyGuid, yearWeek)
        Next
    End Sub

#End Region

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        'YearWeek Number
        SelectedWeek = ""
        ' Validation starts only once more than three non-space characters are typed; SelectedWeek
        ' was already cleared, so partial or invalid text leaves it empty.
        If txtYearWeek.Text.Replace(" ", "").Length > 3 Then
            If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text.Replace(" ", "")) = False Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If
            Dim SelectedDate As Date = DateCheck(GetMondayDateFromYW(txtYearWeek.Text.Replace(" ", "")))
            ' Shows the Monday date from GetMondayDateFromYW and the date six days after it.
            lblWeekEndingDate.Text = CStr(SelectedDate) & " - " & CStr(DateAdd(DateInterval.Day, 6, SelectedDate))
            SelectedWeek = txtYearWeek.Text.Replace(" ", "")
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If tokenSource IsNot Nothing And Not tokenSource.IsCancellationRequested Then
            ' Disabled so the cancel is requested once; the worker notices it at its next check.
            btnCancel.Enabled = False
            tokenSource.Cancel(True)
        End If
    End Sub

    Public Shared Sub ShowAndStartDownload(yearWeek As String)
        ' The initializer sets the fields before Show, so Form_Load creates the auto-sync timer.
        Dim f As New frmOasisDownload With {.autoSync = True, .autoSyncYearWeek = yearWeek}
        f.Show()
        f.BringToFront()
    End Sub

    ' Parses a standard date and time from VOLSE and Oasis.
    Private Function ParseServerDate(inputDate As String, inputTime As String) As Nullable(Of DateTime)
        ' "00:00" is treated as no time recorded, so midnight is never stored as a sign time.
        If (inputTime = "00:00") Then Return Nothing


        Dim resultDate As DateTime
        Dim inputDateAndTime = $"{inputDate} {inputTime}"

        ' Needs exactly the date digits, a space and a 24-hour time such as "14:05"; any other
        ' text returns Nothing.
        If DateTime.TryParseExact(inputDateAndTime, "yyyyMMdd HH:mm",
                                  CultureInfo.GetCultureInfo("en-AU"),
                                  DateTimeStyles.None, resultDate) Then
            Return resultDate
        End If

        Return Nothing
    End Function

    ' Autosync
    Private Sub RunAutoSync(sender As Object, e As EventArgs)
        ' Disabled at once so the automatic start runs only once.
        autoSyncDispatcher.IsEnabled = False
        txtYearWeek.Text = autoSyncYearWeek
        ' Goes through the same handler as a user click, so setup, logging and cleanup are shared.
        btnStart_Click(Me.btnStart, Nothing)
    End Sub

    Private Async Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        lstLog.Items.Clear()
        btnStart.Visible = False
        btnCancel.Visible = True
        btnCancel.Enabled = True
        pgbProgress.Value = 0
        pgbProgress.Style = ProgressBarStyle.Marquee
        pgbProgress.MarqueeAnimationSpeed = 10
        lblProgressStats.Text = ""
        lblWarningMessage.Text = ""
        lblWarningMessage.Visible = False
        ' Captured here on the UI thread; the background code uses it for every control update.
        dispUI = Dispatcher.CurrentDispatcher
        tokenSource = New CancellationTokenSource()

        Try
            ' Task.Run unwraps the async function, so the Await completes when the download does
            ' and its exceptions surface in the Catch blocks below.
            Await Task.Run(AddressOf StartDownloadAsync, tokenSource.Token)
            UpdateStatus("Attendances downloaded successfully.", True)
            If autoSync Then
                Close()
            End If
        Catch ex As AggregateException
        Catch ex As Exception
            ' After a cancel the exception chain is not printed; the Finally block logs the
            ' cancellation instead.
            If Not tokenSource.IsCancellationRequested Then
                PrintExceptionsMessage(ex)
                UpdateStatus("Occurred an error to download the data, check the log.", True)
            End If
        Finally
            btnCancel.Visible = False
            btnStart.Visible = True
            pgbProgress.Style = ProgressBarStyle.Continuous
            pgbProgress.MarqueeAnimationSpeed = 0
            ' Puts the bar back to marquee after a cancel.
            If tokenSource.IsCancellationRequested Then
                UpdateStatus("Download cancelled...", True)
                pgbProgress.Style = ProgressBarStyle.Marquee
            End If
        End Try
    End Sub

    ' Downloads the bookings of the selected week and updates the transactions.
    Public Async Function StartDownloadAsync() As Task(Of Boolean)
        Dim bookings As JArray = Nothing
        Dim elapsedTimer = Stopwatch.StartNew()

        Try
            UpdateStatus("Start to get the data for the week.")
            bookings = Await oasisApiClient.FetchWeeklyAttendance(SelectedWeek)
            UpdateStatus("Data retrieved successfully.")
            UpdateStatus($"Found {bookings.Count} booking(s).")
        Catch ex As Exception
            ' Wrapped so the log shows which stage failed before the inner messages.
            Throw New Exception("Error to get the data of the week.", ex)
        End Try

        Try
            ' A Nothing or empty array skips the update; the comparison with Nothing yields
            ' Nothing, which AndAlso treats as False.
            If bookings?.Count > 0 AndAlso Not tokenSource.IsCancellationRequested Then
                ' Bookings are passed as the task's state object; awaiting the task lets
                ' exceptions from UpdateTransactions reach the Catch below and be wrapped.
                Await Task.Factory.StartNew(Sub(data As Object) UpdateTransactions(CType(data, JArray)), bookings)
            Else
                UpdateStatus("No data to be updated.")
                ' With nothing to process, the marquee animation is stopped from the UI thread.
                Await dispUI.InvokeAsync(Sub() pgbProgress.MarqueeAnimationSpeed = 0)
            End If
        Catch ex As Exception
            Throw New Exception("Error to update the transactions.", ex)
        End Try

        elapsedTimer.Stop()
        UpdateStatus($"- Elapsed time: {elapsedTimer.Elapsed.TotalSeconds:n2} sec")
        Return True
    End Function
End Class
