Imports System.Data.OleDb
Imports Newtonsoft.Json.Linq

''' <summary>
''' Downloads a week's sign-ins, sign-outs and absences from the KM kiosk server and writes them
''' into the week's bookings (AccountTransactions). A booking made at the kiosk that the centre
''' does not have is created as a casual session. The accounts of the children touched are
''' summarised again.
''' </summary>
Public Class frmKioskDownload

    ''' <summary>
    ''' Built in Load and used by btnStart_Click for both the authentication and the week fetch.
    ''' </summary>
    Private kioskClient As AdminApiClient

    Private Sub frmKioskDownload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Training mode points the client at the testing kiosk URL instead of the live one.
        kioskClient = New AdminApiClient(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminKioskTestingUrl, My.Settings.KM_AdminKioskUrl))
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today)
        ' Left empty when the centre has never downloaded.
        lblLastDownload.Text = If(clsCentreDetails.KioskLastDownLoaded.HasValue, $"Last download: {clsCentreDetails.KioskLastDownLoaded:dd/MM/yyyy HH:mm}", "")
        ' Without the digital key the form cannot connect. The message and Close are handed to
        ' RunOnLoaded instead of running inside Load.
        If String.IsNullOrEmpty(clsCentreDetails.KmKioskDigitalKey) Then
            Me.RunOnLoaded(Sub()
                               MessageBox.Show(Me, "The digital key to connect with the Kiosk Server is missing.", "Something is missing...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                               Close()
                           End Sub)
        End If
    End Sub

    ''' <summary>
    ''' Appends a log line coloured by type (Error red, Warn dark orange, anything else black) and
    ''' scrolls to it. It then pumps messages so the log repaints while UpdateTransactions runs on
    ''' the UI thread.
    ''' </summary>
    Private Sub Report(type As KioskDownloadReportType, message As String)
        Dim item = lvLog.Items.Add(message)
        item.ForeColor = If(type = KioskDownloadReportType.Error, Color.Red, If(type = KioskDownloadReportType.Warn, Color.DarkOrange, Color.Black))
        item.EnsureVisible()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Async Sub on a WinForms event: each Await resumes on the UI thread, so the later steps may
    ''' touch controls. The button stays disabled until Finally, so a second click cannot start an
    ''' overlapping download.
    ''' </summary>
    Private Async Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Dim yearWeek = txtYearWeek.Text.Trim()
        If Not clsYearWeekDates.ValidateYearWeek(yearWeek) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Return
        End If
        btnStart.Enabled = False
        lvLog.Items.Clear()
        Try
            Report(KioskDownloadReportType.Success, "Authenticating...")
            Dim token = Await kioskClient.KioskAuthenticate()
            Report(KioskDownloadReportType.Success, $"Fetching the week {yearWeek}...")
            Dim week = Await kioskClient.GetWeekWithoutSignatureData(token, yearWeek)
            ' Each element of the bookings array becomes a KioskBooking. A missing array or a bad
            ' element throws and lands in the Catch below.
            Dim bookings = week("bookings").Select(Function(b) b.ToObject(Of KioskBooking)()).ToList()
            Report(KioskDownloadReportType.Success, $"Found {bookings.Count} booking(s).")
            UpdateTransactions(yearWeek, bookings)

            ' Reached only when UpdateTransactions finished, so the stored time marks the last
            ' download that got through; a failure keeps the previous value.
            Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Update CentreDetails Set KioskLastDownLoaded = ?", cn)
                cmd.Parameters.AddWithValue("@KioskLastDownLoaded", Date.Now)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
            ' Keeps the cached centre details in step with the database for the label shown on the
            ' next Load.
            clsCentreDetails.KioskLastDownLoaded = Date.Now
            Report(KioskDownloadReportType.Success, "Attendances downloaded successfully.")
        Catch ex As Exception
            Report(KioskDownloadReportType.Error, $"Fail to download the attendances. {ex.Message}")
        Finally
            btnStart.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Matches each downloaded booking to the week's fee transaction with the same GUID, creating
    ''' one from the session and child when none exists, then writes the kiosk times and statuses
    ''' over it. All changes stay in the DataTable until the single save at the end. Each child's
    ''' account that was touched is summarised once afterwards.
    ''' </summary>
    Private Sub UpdateTransactions(yearWeek As String, bookings As List(Of KioskBooking))
        Dim transactions As New DataTable
        Using da As New OleDbDataAdapter("Select * From AccountTransactions Where YearWeek = ? And EntryType = ?", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", yearWeek)
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            da.Fill(transactions)
        End Using
        ' All sessions, hidden or not, with the TypeOfCare of their class, so a kiosk booking on a
        ' hidden session can still be created.
        Dim sessions = gblDBConnector.GetDataTable("Select s.SessionsGuid, s.Name, s.Hours, s.Cost, s.Start, s.Finish, c.TypeOfCare From Sessions As s Inner Join Classifications As c On c.ClassificationsGuid = s.ClassGuid")
        ' Only visible children are loaded, so a booking for a hidden child is not created and is
        ' reported as child not found.
        Dim children = gblDBConnector.GetDataTable("Select ChildrenGuid, FamilyGuid From Children Where Visible = true")
        Dim toSummarise As New HashSet(Of String)

        For Each booking In bookings
            Dim id = booking.Id.ToString()
            ' Linear, case-insensitive search of the week's rows, so n transactions and m bookings
            ' cost n times m comparisons. New rows go into the same table, so a repeated booking
            ' id later in the list finds the row made for the first one.
            Dim row = transactions.AsEnumerable().FirstOrDefault(Function(r) String.Equals($"{r("AccountTransactionsGuid")}", id, StringComparison.OrdinalIgnoreCase))
            If row Is Nothing Then
                Dim session = sessions.AsEnumerable().FirstOrDefault(Function(r) String.Equals($"{r("SessionsGuid")}", $"{booking.SessionId}", StringComparison.OrdinalIgnoreCase))
                Dim child = children.AsEnumerable().FirstOrDefault(Function(r) String.Equals($"{r("ChildrenGuid")}", booking.StudentId.ToString(), StringComparison.OrdinalIgnoreCase))
                If session Is Nothing OrElse child Is Nothing Then
                    ' When both are missing the message names the session, since the session is
                    ' tested first.
                    Report(KioskDownloadReportType.Warn, $"{booking.StudentName} {booking.Date:dd/MM/yyyy}: not created, {If(session Is Nothing, "session", "child")} not found.")
                    Continue For
                End If
                ' The new booking takes its price, hours, times, name and care type from the
                ' session as it is now, and is marked as a generated fee.
                row = transactions.NewRow()
                row("AccountTransactionsGuid") = id
                row("ChildGuid") = child("ChildrenGuid")
                row("FamilyGuid") = child("FamilyGuid")
                row("CentreGuid") = clsCentreDetails.CentreGUID
                row("YearWeek") = yearWeek
                row("TransDate") = booking.Date.Date
                row("EntryGuid") = session("SessionsGuid")
                row("EntryType") = EntryTypes.Fees
                row("Amount") = session("Cost")
                row("SessionHours") = session("Hours")
                row("SessionTimeIn") = session("Start")
                row("SessionTimeOut") = session("Finish")
                row("SessionName") = session("Name")
                row("TypeOfCare") = session("TypeOfCare")
                row("FeeGenerated") = True
                row("Comments") = "Created by Kiosk"
                transactions.Rows.Add(row)
                Report(KioskDownloadReportType.Warn, $"{booking.StudentName} {booking.Date:dd/MM/yyyy}: casual session created.")
            End If
            ' Overwritten on every download: a time the kiosk no longer reports is cleared to
            ' DBNull rather than kept.
            row("SignedTimeIn") = If(booking.SignInDateTime.HasValue, CObj(booking.SignInDateTime.Value), DBNull.Value)
            row("SignedTimeOut") = If(booking.SignOutDateTime.HasValue, CObj(booking.SignOutDateTime.Value), DBNull.Value)
            ' True only for the status absent, in any letter case; a missing status gives False.
            row("Absent") = String.Equals(booking.AttendanceStatus, "absent", StringComparison.OrdinalIgnoreCase)
            row("KioskAttendanceStatus") = If(booking.AttendanceStatus, "")
            row("KioskBookingStatus") = If(booking.BookingStatus, "")
            ' GUID text has no '@', so the key splits back into child and family. The HashSet
            ' keeps one entry per account however many of its bookings changed.
            toSummarise.Add($"{row("ChildGuid")}@{row("FamilyGuid")}")
        Next

        ' Saved in one call for every added and changed row, before the summaries are run.
        DatabaseUtils.UpdateTableData(transactions, "AccountTransactions", Nothing)
        Dim generator As New AccountFeeGenerator()
        For Each child In toSummarise
            generator.SummariseAccount(child.Split("@"c)(0), child.Split("@"c)(1), yearWeek)
        Next
        Report(KioskDownloadReportType.Success, $"{toSummarise.Count} account(s) summarised.")
    End Sub

End Class
