Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.SessionReports
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Lists the session reports CCS holds for the service (for one enrolment and week when chosen)
''' with their latest status, and withdraws the one selected; a withdrawn week's transactions are
''' no longer marked as uploaded.
''' </summary>
Public Class frmCCSListSessionReports
    ''' <summary>
    ''' The local enrolments that have an id. They fill the enrolment list, name the child on each
    ''' report, and give the child and family when a report is withdrawn.
    ''' </summary>
    Private dtEnrolments As DataTable

    Private Sub frmCCSListSessionReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The IIf test keeps only ids that are neither null nor empty. Description reads "Surname,
        ' FirstName - id".
        dtEnrolments = gblDBConnector.GetDataTable("Select e.EnrolmentId, e.ChildGuid, c.FamilyGuid, c.Surname + ', ' + c.FirstName + ' - ' + e.EnrolmentId as Description
                                                    From CCSEnrolments as e Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
                                                    Where IIf(e.EnrolmentId Is Null, 0, Len(e.EnrolmentId)) > 0
                                                    Order By c.Surname, c.FirstName")
        ' A copy takes the "(All enrolments)" row, so that row never appears in the lookups on
        ' dtEnrolments. Its empty id makes RefreshSessionReports send Nothing, which means no
        ' enrolment filter.
        Dim choices = dtEnrolments.Copy()
        Dim all = choices.NewRow()
        all("EnrolmentId") = ""
        all("Description") = "(All enrolments)"
        choices.Rows.InsertAt(all, 0)
        cboEnrolments.DisplayMember = "Description"
        cboEnrolments.ValueMember = "EnrolmentId"
        cboEnrolments.DataSource = choices

        cboWithdrawReason.DisplayMember = "Description"
        cboWithdrawReason.ValueMember = "ShortCode"
        cboWithdrawReason.DataSource = GetReasonsForChange()
        ' The default week is the one that held the date seven days ago, taken from its Monday.
        dtpWeekStart.Value = DateTimeUtils.GetMondayFromWeek(Date.Today.AddDays(-7))
    End Sub

    Private Async Function RefreshSessionReports() As Task
        pnTop.Enabled = False
        pnBottom.Enabled = False
        UseWaitCursor = True
        Try
            Dim enrolmentId As String = If(String.IsNullOrEmpty($"{cboEnrolments.SelectedValue}"), Nothing, $"{cboEnrolments.SelectedValue}")
            ' CType(Nothing, Date?) makes If give a null Date? rather than Date.MinValue. The week
            ' filter is sent only when ticked, as the Monday of the chosen date's week.
            Dim reportDate As Date? = If(chkFilterByWeek.Checked, DateTimeUtils.GetMondayFromWeek(dtpWeekStart.Value.Date), CType(Nothing, Date?))
            ' Statuses and sessions of care are expanded because the status, session count and fee
            ' total are all worked out from them.
            Dim reports = Await Bootstrap.Container.Resolve(Of SessionReportsClient)().GetSessionReportsAsync(enrolmentId, reportDate, chkIncludeHistory.Checked,
                {SessionReportsClient.ExpandOptions.Statuses, SessionReportsClient.ExpandOptions.SessionOfCares})

            Dim dt As New DataTable
            dt.Columns.Add("EnrolmentId", GetType(String))
            dt.Columns.Add("ChildName", GetType(String))
            dt.Columns.Add("WeekStart", GetType(Date))
            dt.Columns.Add("Sessions", GetType(Integer))
            dt.Columns.Add("Fees", GetType(Decimal))
            dt.Columns.Add("Status", GetType(String))
            dt.Columns.Add("Submitted", GetType(Date))
            dt.Columns.Add("Updated", GetType(Date))
            dt.Columns.Add("IsWithdrawn", GetType(Boolean))
            ' The reports are ordered by week, then by enrolment.
            For Each report In reports.OrderBy(Function(r) r.SessionReportStartDate).ThenBy(Function(r) r.EnrolmentId)
                Dim enrolment = dtEnrolments.AsEnumerable().FirstOrDefault(Function(r) $"{r("EnrolmentId")}" = report.EnrolmentId)
                ' Sessions counts the sessions of care, and Fees sums their AmountCharged.
                ' Submitted and Updated are shown in local time.
                dt.Rows.Add(report.EnrolmentId, If(enrolment Is Nothing, "", $"{enrolment("Description")}"), report.SessionReportStartDate.Date,
                            report.SessionOfCares.Count, report.SessionOfCares.Sum(Function(c) c.AmountCharged),
                            CCSConstants.SessionReportRules.GetLatestStatusDescription(report.Statuses),
                            report.InitialSubmittedDateTime.ToLocalTime.DateTime, report.UpdatedDateTime.ToLocalTime.DateTime,
                            CCSConstants.SessionReportRules.IsReportInWithdrawState(report.Statuses))
            Next
            dt.AcceptChanges()
            grdSessionReports.DataSource = dt
            lblStatus.Text = $"{dt.Rows.Count} session report(s)."
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            pnBottom.Enabled = True
            UseWaitCursor = False
        End Try
    End Function

    Private Async Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        Await RefreshSessionReports()
    End Sub

    Private Sub chkFilterByWeek_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByWeek.CheckedChanged
        dtpWeekStart.Enabled = chkFilterByWeek.Checked
    End Sub

    Private Async Sub btnWithdraw_Click(sender As Object, e As EventArgs) Handles btnWithdraw.Click
        Dim row = grdSessionReports.GetRow()
        ' Only a record row of the Janus grid holds a report. Any other row type, or no row, is
        ' refused.
        If row Is Nothing OrElse row.RowType <> Janus.Windows.GridEX.RowType.Record Then
            Me.ShowErrorMessage("Select the session report to withdraw.", "Unsuccessful")
            Exit Sub
        End If
        Dim view = DirectCast(row.DataRow, DataRowView)
        Dim enrolmentId As String = $"{view("EnrolmentId")}"
        Dim weekStart As Date = CDate(view("WeekStart"))
        ' The withdrawn flag comes from the statuses read when the list was filled.
        If BoolCheck(view("IsWithdrawn")) Then
            Me.ShowErrorMessage("This session report was already withdrawn.", "Unsuccessful")
            Exit Sub
        End If
        ' A late withdrawal also needs a typed reason.
        Dim lateWithdrawal = CCSConstants.SessionReportRules.ShouldRequestReasonForLateWithdrawal(weekStart)
        If cboWithdrawReason.SelectedIndex = -1 OrElse (lateWithdrawal AndAlso String.IsNullOrWhiteSpace(txtReasonForLateWithdrawal.Text)) Then
            Me.ShowErrorMessage("Select the reason" & If(lateWithdrawal, " and type the reason for the late withdrawal.", "."), "Unsuccessful")
            Exit Sub
        End If
        If Me.ShowConfirm($"Withdraw the session report of enrolment {enrolmentId} for the week starting {weekStart:dd/MM/yyyy}?", "Confirmation") <> DialogResult.Yes Then Exit Sub

        pnTop.Enabled = False
        pnBottom.Enabled = False
        Try
            ' Reason is the ShortCode of the chosen reason. ReasonForLateWithdrawal is sent only
            ' for a late withdrawal and is Nothing otherwise.
            Dim response = Await Bootstrap.Container.Resolve(Of SessionReportsClient)().WithdrawAsync(New WithdrawSessionReport With {
                .EnrolmentId = enrolmentId,
                .ReportStartDate = weekStart,
                .ServiceId = clsCentreDetails.CCSServiceID,
                .Reason = $"{cboWithdrawReason.SelectedValue}",
                .ReasonForLateWithdrawal = If(lateWithdrawal, txtReasonForLateWithdrawal.Text.Trim, Nothing)})
            response.ShowMessage()
            If response.Success Then
                ' The transactions are changed only after CCS accepts the withdrawal.
                Dim yearWeek = clsYearWeekDates.GetYWFromDate(weekStart)
                Dim generator As New AccountFeeGenerator
                ' Quotes in the id are doubled for the DataTable filter. Each local enrolment with
                ' that id is handled.
                For Each enrolment In dtEnrolments.Select($"EnrolmentId = '{enrolmentId.Replace("'", "''")}'")
                    ' Clearing LatestAttendanceUploadToGovDate on the child's fee transactions of
                    ' that week means they are no longer marked as uploaded. The child's account
                    ' for the week is then summarised.
                    Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()),
                          cmd As New OleDbCommand("Update AccountTransactions Set LatestAttendanceUploadToGovDate = Null Where EntryType = ? And YearWeek = ? And ChildGuid = ?", cn)
                        cmd.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                        cmd.Parameters.AddWithValue("@YearWeek", yearWeek)
                        cmd.Parameters.AddWithValue("@ChildGuid", $"{enrolment("ChildGuid")}")
                        cn.Open()
                        cmd.ExecuteNonQuery()
                    End Using
                    generator.SummariseAccount($"{enrolment("ChildGuid")}", $"{enrolment("FamilyGuid")}", yearWeek)
                Next
                ' The list is read again so the report shows its withdrawn status.
                Await RefreshSessionReports()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            pnBottom.Enabled = True
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
