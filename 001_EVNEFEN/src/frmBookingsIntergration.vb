' Lets the user pick a range of year-weeks, then gathers the centre's children, guardians and
' bookings and uploads them as one JSON payload through the admin API client. Load picks the
' testing or live service URL from the training-mode setting and fills the range from the current
' week plus a configured number of weeks. The export click checks the range, locks the tab control
' and runs the gather-and-upload work on a pool thread. That work reaches the form's controls only
' through the dispatcher captured at load, and reports progress to a log list and a one-line
' label.
Imports EVNEFEN.AdminApiClient
Imports Newtonsoft.Json.Linq
Imports System.Windows.Threading

Public Class frmBookingsIntergration

    Dim CurrentWeek As String = ""

    Private trainingModeActivated As Boolean
    Private kioskApiClient As AdminApiClient
    ''' <summary>
    ''' Captured on the UI thread in Load; background code sends every control access through it, so
    ''' it must be set before any export starts.
    ''' </summary>
    Private uiDispatcher As Dispatcher

    ''' <summary>
    ''' Set true for the length of an export and back to false, always from inside a dispatcher
    ''' call.
    ''' </summary>
    Private isRunning As Boolean

    Private Sub frmBookingsIntergration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        trainingModeActivated = My.Settings.KM_KioskTrainingModeActivated

        kioskApiClient = New AdminApiClient(If(trainingModeActivated,
            My.Settings.KM_AdminServiceTestingUrl,
            My.Settings.KM_AdminServiceUrl))

        ' Load runs on the UI thread, so CurrentDispatcher here is the UI thread's dispatcher that
        ' the later Invoke calls rely on.
        uiDispatcher = Dispatcher.CurrentDispatcher

        CurrentWeek = clsYearWeekDates.getYearWeekNumber(Today, 0)

        Dim centreSettings As Dictionary(Of String, Object) = CentreSettingsManager.GetAll(False)

        ' A missing setting falls back to 1, so by default the range runs from the current week to
        ' the week AddToYW gives one week later.
        Dim weeksToUploadOption As Integer =
            CInt(centreSettings.GetOrDefault("WeeksToUploadKindyHub", 1))

        Dim fromWeek As String = CurrentWeek
        Dim toWeek As String = clsYearWeekDates.AddToYW(CurrentWeek, weeksToUploadOption)

        Me.txtFromYearWeek.Text = fromWeek
        Me.txtToYearWeek.Text = toWeek
    End Sub

    Private Sub txtFromYearWeek_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFromYearWeek.TextChanged

        Dim requestedDate As Date

        ' Checks only once more than three trimmed characters are present, so a partly typed week
        ' does not raise the message box on every keystroke.
        If Trim(Me.txtFromYearWeek.Text).Length > 3 Then
            If clsYearWeekDates.ValidateYearWeek(Me.txtFromYearWeek.Text) = False Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblStartDate.Text = ""
            Else
                requestedDate = DateCheck(GetMondayDateFromYW(Me.txtFromYearWeek.Text))
                ' The label shows the abbreviated month, two spaces, then the Monday in the
                ' default Date text form.
                lblStartDate.Text = Format(requestedDate, "MMM") & "  " & requestedDate
                Dim Week As String = Me.txtFromYearWeek.Text
            End If
        End If

    End Sub

    Private Sub txtToYearWeek_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtToYearWeek.TextChanged
        Dim requestedDate As Date

        If Trim(Me.txtToYearWeek.Text).Length > 3 Then
            If clsYearWeekDates.ValidateYearWeek(Me.txtToYearWeek.Text) = False Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblEndingDate.Text = ""
            Else
                requestedDate = DateCheck(GetMondayDateFromYW(Me.txtToYearWeek.Text))
                ' Adding 6 days to the Monday gives the last day of that week, so a Monday on the
                ' 3rd displays the 9th.
                requestedDate = DateAdd(DateInterval.Day, 6, requestedDate)
                lblEndingDate.Text = Format(requestedDate, "MMM") & "  " & requestedDate
                Dim Week As String = Me.txtToYearWeek.Text
            End If
        End If
    End Sub

    Private Sub UpdateLogStatus(ByVal v As String)

        ' Invoke is synchronous, so the background thread waits until the item is added and log
        ' lines keep the order of the calls.
        uiDispatcher.Invoke(Sub()

                                '... Set text.
                                Me.lstLog.Items.Add(v)
                            End Sub)

    End Sub

    Private Sub UpdateProgressStatus(ByVal v As String)

        uiDispatcher.Invoke(Sub()

                                '... Set text.
                                Me.lblOneLineStatus.Text = v
                                Me.lstLog.Items.Add(v)
                            End Sub)

    End Sub

    ''' <summary>
    ''' Runs on the pool thread started by the export click, so the data reads happen off the UI
    ''' thread and only the text box reads are marshalled.
    ''' </summary>
    Private Function GeneratePayload() As JObject

        Dim payload As New JObject From {
            {"centreId", clsCentreDetails.CentreGUID}
        }

        UpdateLogStatus("Getting children..")

        Dim children As DataTable = ThirdPartyIntegrationHelper.GetChildren()
        UpdateLogStatus(String.Format("Found {0} children", children.Rows.Count))

        UpdateLogStatus("Getting guardians..")
        Dim guardians As DataTable = ThirdPartyIntegrationHelper.GetGuardians()
        UpdateLogStatus(String.Format("Found {0} guardians", guardians.Rows.Count))

        UpdateLogStatus("Getting bookings..")
        ' This reads the text boxes through the UI dispatcher. Their values were already validated in
        ' the click handler before the task started.
        Dim fromYearWeek As String = uiDispatcher.Invoke(Of String)(Function() txtFromYearWeek.Text)
        Dim toYearWeek As String = uiDispatcher.Invoke(Of String)(Function() txtToYearWeek.Text)
        Dim bookings As DataTable = ThirdPartyIntegrationHelper.GetBookings(fromYearWeek, toYearWeek)
        UpdateLogStatus(String.Format("Found {0} bookings", bookings.Rows.Count))

        ' Newtonsoft turns each DataTable into an array with one object per row, keyed by column
        ' name.
        payload.Add("children", JArray.FromObject(children))
        payload.Add("guardians", JArray.FromObject(guardians))
        payload.Add("bookings", JArray.FromObject(bookings))

        Return payload
    End Function

    Private Sub BeginLongTask()

        uiDispatcher.Invoke(
            Sub()
                Me.tbcUpload.Enabled = False
                Me.UseWaitCursor = True
                isRunning = True
            End Sub
        )

    End Sub

    Private Sub FinishLongTask()

        uiDispatcher.Invoke(
            Sub()
                Me.tbcUpload.Enabled = True
                Me.UseWaitCursor = False
                isRunning = False
            End Sub
        )

    End Sub

    Private Function CreateBookingDT() As DataTable
        ' Columns.Add with only a name gives every column the String type, so each value in this
        ' table is held as text.
        Dim reportDT As DataTable = New DataTable()
        For Each columnName As String In {
                "CentreGUID",
                "CentreName",
                "CentreStreet",
                "CentreSuburb",
                "CentreState",
                "CentrePostCode",
                "CentrePhone",
                "CentreMobile",
                "GuardiansGuid",
                "GuardiansTitle",
                "GuardiansSurname",
                "GuardiansFirstName",
                "GuardiansDOB",
                "GuardiansCRN",
                "GuardiansMobilePhone",
                "GuardiansEMail",
                "GuardiansEmail2",
                "GuardiansStreet",
                "GuardiansSuburb",
                "GuardiansState",
                "GuardiansPostCode",
                "ChildGuid",
                "ChildSurname",
                "ChildFirstName",
                "ChildDOB",
                "ChildCRN",
                "ChildGender",
                "ChildIndigenousStatus",
                "ChildDisabilities",
                "ChildNonEnglishBackground",
                "ChildMedication",
                "ChildAllergies",
                "ChildNotes",
                "ChildVisible",
                "EnrolmentGuid",
                "EnrolmentID",
                "EnrolmentEndDate",
                "BookingYearWeek",
                "BookingGuid",
                "BookingDate",
                "BookingClassName",
                "BookingClassGuid",
                "BookingLastModified",
                "BookingOrigin",
                "BookingStatus"
            }
            reportDT.Columns.Add(columnName)
        Next
        Return reportDT
    End Function

    Private Async Sub butExportAttendances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExportAttendances.Click


        ' This overload validates both week strings together, so either one being invalid stops
        ' the export.
        If Not clsYearWeekDates.ValidateYearWeek(New String() {Me.txtFromYearWeek.Text, Me.txtToYearWeek.Text}) Then
            MessageBox.Show("Invalid year week.", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' This is a string comparison, so it orders weeks by character and matches calendar order
        ' only when both values have the same layout and length.
        If Me.txtToYearWeek.Text < Me.txtFromYearWeek.Text Then
            MessageBox.Show("End week must be = or > than starting week.", "Invalid Year Week", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' BeginLongTask sits inside the Try so the Finally block re-enables the tab control and
        ' clears the wait cursor even if something fails.
        Try
            BeginLongTask()

            ' Task.Run moves the work off the UI thread. Await resumes on the UI thread and
            ' rethrows any exception from RunAsync into the Catch block above.
            Await Task.Run(Function() RunAsync())
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try

    End Sub

    Private Async Function RunAsync() As Task

        UpdateProgressStatus("Generating data payload")

        Dim payload As JObject = GeneratePayload()

        UpdateProgressStatus("Uploading data...")

        Dim response As JObject = Await kioskApiClient.UploadIntegrationData(payload)

        Dim reqResult As JObject = response
        ' Formatting the token with "{0}" turns a missing key into an empty string instead of a
        ' null reference.
        Dim uploadId As String = String.Format("{0}", reqResult("uploadId"))
        Dim errMessage As String = String.Format("{0}", reqResult("errorMessage"))
        ' An error the service reports is only logged here and not thrown, so the click handler's
        ' error message is shown only for exceptions such as failed calls or data reads.
        If BoolCheck(String.Format("{0}", reqResult("hasError"))) Then
            UpdateProgressStatus(String.Format("Fail to upload: {0}", errMessage))
        Else
            UpdateLogStatus(String.Format("Upload Id: {0}", uploadId))
            UpdateProgressStatus("Bookings uploaded successfully.")
        End If
    End Function
End Class
