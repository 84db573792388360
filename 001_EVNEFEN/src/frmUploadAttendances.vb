Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.SessionReports

''' <summary>
''' Uploads a week's attendances to CCS: one session report per child's enrolment, made of the
''' week's sessions (fee transactions). Enrolments whose sessions fail the upload validations are
''' not offered. An uploaded week's transactions are stamped with the upload date; uploading it
''' again replaces the report, for the reason chosen.
''' </summary>
Public Class frmUploadAttendances
    ''' <summary>
    ''' weekSessions holds the listed week's session rows. LoadWeek groups them, CreateSessionReport
    ''' filters them per enrolment, and the upload button does nothing while the field is Nothing,
    ''' that is, before a week has been listed.
    ''' </summary>
    Private weekSessions As DataTable
    ''' <summary>
    ''' weekYearWeek keeps the week the rows were listed for. Editing the text box after listing
    ''' therefore changes neither the reports' dates nor the transactions that get stamped.
    ''' </summary>
    Private weekYearWeek As String

    Private Sub frmUploadAttendances_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The box starts with the week containing the date seven days before today.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))
        cboReasonForChange.DisplayMember = "Description"
        cboReasonForChange.ValueMember = "ShortCode"
        cboReasonForChange.DataSource = GetReasonsForChange()
    End Sub

    Private Shared Sub Execute(sql As String, ParamArray values As Object())
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()), cmd As New OleDbCommand(sql, cn)
            For Each value In values
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, value)
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' One row per child's enrolment with the week's sessions; only those without errors are
    ''' ticked for upload.
    ''' </summary>
    Private Sub LoadWeek()
        weekYearWeek = txtYearWeek.Text.Trim
        weekSessions = frmCCSAttendancesUploadValidations.GetWeekSessions(weekYearWeek)
        Dim dt As New DataTable
        dt.Columns.Add("Selected", GetType(Boolean))
        dt.Columns.Add("ChildName", GetType(String))
        dt.Columns.Add("EnrolmentId", GetType(String))
        dt.Columns.Add("Sessions", GetType(Integer))
        dt.Columns.Add("Fees", GetType(Decimal))
        dt.Columns.Add("Errors", GetType(String))
        dt.Columns.Add("LastUploaded", GetType(Date))
        dt.Columns.Add("Result", GetType(String))
        dt.Columns.Add("ChildGuid", GetType(String))
        dt.Columns.Add("FamilyGuid", GetType(String))
        dt.Columns.Add("EnrolmentGuid", GetType(String))
        ' Each child and enrolment pair forms one group, keyed by the two GUIDs joined with "|",
        ' and each group becomes one grid row.
        For Each group In weekSessions.AsEnumerable().GroupBy(Function(r) $"{r("ChildGUID")}|{r("EnrolmentGuid")}")
            Dim first As DataRow = group.First()
            ' Each distinct non-empty error text in the group is joined with "; ". The row starts
            ' ticked only when this comes out empty, which is the first value added below.
            Dim errors = String.Join("; ", group.Select(Function(r) $"{r("Errors")}").Where(Function(x) x <> "").Distinct())
            ' LastUploaded takes the latest upload date among the group's sessions, or null when
            ' none was ever uploaded; CreateSessionReport treats a value here as a resend. Fees
            ' add Amount and AdditionalFeeAmount per session, so sessions of 50 + 5 and 50 give
            ' 105.
            Dim uploaded = group.Where(Function(r) Not IsDBNull(r("LatestAttendanceUploadToGovDate"))).Select(Function(r) CDate(r("LatestAttendanceUploadToGovDate"))).ToList()
            dt.Rows.Add(errors = "", first("ChildName"), first("enrolmentID"), group.Count(), group.Sum(Function(r) DecCheck(r("Amount")) + DecCheck(r("AdditionalFeeAmount"))), errors,
                        If(uploaded.Any(), CObj(uploaded.Max()), DBNull.Value), DBNull.Value, first("ChildGUID"), first("FamilyGUID"), first("EnrolmentGuid"))
        Next
        ' AcceptChanges marks the built rows as unchanged before they are bound to the grid.
        dt.AcceptChanges()
        grdReports.DataSource = dt
        lblStatus.Text = $"{dt.Rows.Count} enrolment(s) with sessions in week {weekYearWeek}."
    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text.Trim) Then
            Me.ShowErrorMessage("Type the week as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        LoadWeek()
    End Sub

    ''' <summary>
    ''' The session report of one enrolment's week. A week uploaded before is sent as a variation,
    ''' with the reason for change (and for a late change, when the week is past the time allowed).
    ''' </summary>
    Private Function CreateSessionReport(row As DataRow, monday As Date) As SessionReport
        ' A row with a last upload date is sent as a variation carrying the chosen reason. The
        ' late-change reason is added only when the rule says the week's Monday is past the
        ' allowed time.
        Dim replacing As Boolean = Not IsDBNull(row("LastUploaded"))
        Dim report As New SessionReport With {
            .ServiceId = clsCentreDetails.CCSServiceID,
            .EnrolmentId = $"{row("EnrolmentId")}",
            .SessionReportStartDate = monday,
            .SessionReportEndDate = monday.AddDays(6),
            .Action = If(replacing, CCSConstants.SessionReportActions.VarySubstitute, CCSConstants.SessionReportActions.Initial),
            .ReasonForChange = If(replacing, $"{cboReasonForChange.SelectedValue}", Nothing),
            .ReasonForLateChange = If(replacing AndAlso CCSConstants.SessionReportRules.ShouldRequestReasonForLateChange(monday), txtReasonForLateChange.Text.Trim, Nothing)}
        ' The report takes only the sessions that match this row's child GUID and enrolment GUID,
        ' compared as text.
        For Each session In weekSessions.AsEnumerable().Where(Function(s) $"{s("ChildGUID")}" = $"{row("ChildGuid")}" AndAlso $"{s("EnrolmentGuid")}" = $"{row("EnrolmentGuid")}")
            ' The fee description carries the session's ID after its last "@", as the care summary
            ' reads it back.
            Dim care As New SessionReportCareDate With {
                .Date = CDate(session("TransDate")).Date,
                .StartTime = CDate(session("SessionTimeIN")).TimeOfDay,
                .EndTime = CDate(session("SessionTimeOut")).TimeOfDay,
                .AmountCharged = DecCheck(session("Amount")) + DecCheck(session("AdditionalFeeAmount")),
                .IsChildAbsent = BoolCheck(session("Absent")),
                .SessionFeeDescription = $"{session("SessionName")}@{session("EntryGuid")}"}
            ' An attendance is added only for a session that is not absent and has both signed
            ' times. Other sessions are still reported as care dates, with no attendance.
            If Not care.IsChildAbsent AndAlso Not IsDBNull(session("SignedTimeIn")) AndAlso Not IsDBNull(session("SignedTimeOut")) Then
                care.Attendances.Add(New SessionReportAttendance With {.TimeIn = CDate(session("SignedTimeIn")).TimeOfDay, .TimeOut = CDate(session("SignedTimeOut")).TimeOfDay})
            End If
            report.SessionOfCares.Add(care)
        Next
        Return report
    End Function

    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        ' The handler does nothing until a week has been listed.
        If weekSessions Is Nothing Then Exit Sub
        grdReports.UpdateData()
        Dim table = DirectCast(grdReports.DataSource, DataTable)
        ' Rows with errors are never sent, even when ticked.
        Dim selected = table.AsEnumerable().Where(Function(r) BoolCheck(r("Selected")) AndAlso $"{r("Errors")}" = "").ToList()
        If selected.Count = 0 Then
            Me.ShowErrorMessage("Tick the enrolments to upload (those without errors).", "Unsuccessful")
            Exit Sub
        End If
        Dim monday As Date = clsYearWeekDates.GetMondayDateFromYW(weekYearWeek)
        ' A late-change reason is demanded only when at least one selected enrolment was uploaded
        ' before and the week is past the time for changes. First uploads never need one.
        If selected.Any(Function(r) Not IsDBNull(r("LastUploaded"))) AndAlso CCSConstants.SessionReportRules.ShouldRequestReasonForLateChange(monday) AndAlso String.IsNullOrWhiteSpace(txtReasonForLateChange.Text) Then
            Me.ShowErrorMessage("This week was uploaded before and is past the time for changes: type the reason for the late change.", "Unsuccessful")
            Exit Sub
        End If

        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = $"Uploading {selected.Count} session report(s)..."
            ' All reports go in one call. The response list is read by position below, so response
            ' i belongs to selected row i.
            Dim responses = (Await Bootstrap.Container.Resolve(Of SessionReportsClient)().SubmitReportsAsync(selected.Select(Function(r) CreateSessionReport(r, monday)).ToList())).ToList()
            Dim generator As New AccountFeeGenerator
            Dim uploaded As Integer = 0
            For i = 0 To selected.Count - 1
                Dim row = selected(i)
                Dim response = responses(i)
                If response.Success Then
                    ' Every fee transaction of the week for this child and enrolment is stamped
                    ' with the current time. LoadWeek reads that stamp back into LastUploaded on
                    ' the next listing.
                    Execute("Update AccountTransactions Set LatestAttendanceUploadToGovDate = ? Where EntryType = ? And YearWeek = ? And ChildGuid = ? And EnrolmentGuid = ?",
                            Date.Now, CInt(EntryTypes.Fees), weekYearWeek, $"{row("ChildGuid")}", $"{row("EnrolmentGuid")}")
                    generator.SummariseAccount($"{row("ChildGuid")}", $"{row("FamilyGuid")}", weekYearWeek)
                    row("Result") = "Uploaded"
                    ' Setting LastUploaded and clearing the tick mean that sending the enrolment
                    ' again needs a new tick and goes as a variation.
                    row("LastUploaded") = Date.Now
                    row("Selected") = False
                    uploaded += 1
                Else
                    ' A failed report stays ticked and shows each error as "code - message".
                    row("Result") = String.Join("; ", response.Errors.Select(Function(er) $"{er.Code} - {er.Message}"))
                End If
            Next
            table.AcceptChanges()
            lblStatus.Text = $"{uploaded} of {selected.Count} session report(s) uploaded."
        Catch ex As Exception
            ' An exception from the submit call leaves nothing stamped. One thrown inside the loop
            ' leaves the rows already processed stamped and the rest unchanged.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' The top panel and cursor are restored whether the upload succeeded or failed.
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
