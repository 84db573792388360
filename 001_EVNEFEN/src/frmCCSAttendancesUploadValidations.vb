Imports System.Data.OleDb
Imports VALLANOR.CCS.Client.Constants

''' <summary>
''' Checks a week's sessions (its fee transactions) before they are uploaded to CCS: each must be
''' of a submitted, current enrolment that covers its date, with its fee generated and its session
''' times; a session attended with no sign in/out times is only warned about.
''' </summary>
Public Class frmCCSAttendancesUploadValidations

    Private Sub frmCCSAttendancesUploadValidations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Attendances are uploaded once the week is over, so last week is offered first.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))
    End Sub

    ''' <summary>
    ''' One row per session of the week with its child, its enrolment and the problems found:
    ''' Errors (the session can not be uploaded) and Warnings, each joined by "; ".
    ''' </summary>
    Friend Shared Function GetWeekSessions(yearWeek As String) As DataTable
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter("Select t.AccountTransactionsGUID, t.ChildGUID, t.FamilyGUID, t.TransDate, t.EntryGuid, t.SessionName, t.Amount, t.AdditionalFeeAmount, t.FeeGenerated, t.Absent,
                                                 t.SessionTimeIN, t.SessionTimeOut, t.SignedTimeIn, t.SignedTimeOut, t.EnrolmentGuid, t.LatestAttendanceUploadToGovDate,
                                                 c.Surname + ', ' + c.FirstName as ChildName, e.EnrolmentGuid as EnrolmentFound, e.enrolmentID, e.latestStatus, e.arrangementStartDate, e.arrangementEndDate
                                          From (AccountTransactions as t Inner Join Children as c On t.ChildGUID = c.ChildrenGuid)
                                                Left Join CCSEnrolments as e On t.EnrolmentGuid = e.EnrolmentGuid
                                          Where t.EntryType = ? And t.YearWeek = ?
                                          Order By c.Surname, c.FirstName, t.TransDate", gblDBConnector.GetConnectionString())
            ' The values fill the "?" placeholders by position: EntryType first, then YearWeek.
            ' Only fee transactions are read, one for each session.
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", yearWeek)
            da.Fill(dt)
        End Using
        ' The columns are added after Fill and are filled by the loop below, not by the query.
        dt.Columns.Add("Errors", GetType(String))
        dt.Columns.Add("Warnings", GetType(String))

        For Each row As DataRow In dt.Rows
            Dim errors As New List(Of String), warnings As New List(Of String)
            Dim transDate As Date = DateCheck(row("TransDate"))
            ' Because of the Left Join, EnrolmentFound is null when the session's EnrolmentGuid
            ' matches no CCSEnrolments row. This keeps that case apart from an enrolment that
            ' exists but has no ID.
            If IsDBNull(row("EnrolmentFound")) Then
                errors.Add("No enrolment is assigned to the session")
            ElseIf String.IsNullOrEmpty($"{row("enrolmentID")}") Then
                errors.Add("The enrolment was not submitted to CCS")
            Else
                If Not $"{row("latestStatus")}".StringIn(CCSConstants.EnrolmentStatuses.Confirmed, CCSConstants.EnrolmentStatuses.Approved, CCSConstants.EnrolmentStatuses.Ceased) Then
                    ' Names a known status through the All lookup. A status that is not in the
                    ' lookup reads as "not confirmed".
                    errors.Add($"The enrolment is {CCSConstants.EnrolmentStatuses.All.GetOrDefault($"{row("latestStatus")}", "not confirmed")}")
                End If
                ' Each bound is checked only when it is present, so a missing start or end date
                ' leaves that side open. The enrolment dates are cut to .Date, so a session on the
                ' end date itself passes even when the stored end date has a time.
                If (Not IsDBNull(row("arrangementStartDate")) AndAlso transDate < CDate(row("arrangementStartDate")).Date) OrElse
                   (Not IsDBNull(row("arrangementEndDate")) AndAlso transDate > CDate(row("arrangementEndDate")).Date) Then
                    errors.Add("The session is outside the enrolment's dates")
                End If
            End If
            ' These checks run whatever the enrolment checks found, so one row can collect several
            ' errors.
            If Not BoolCheck(row("FeeGenerated")) Then errors.Add("The fee was not generated")
            If IsDBNull(row("SessionTimeIN")) OrElse IsDBNull(row("SessionTimeOut")) Then errors.Add("The session has no start or end time")
            ' Absent sessions need no sign times. An attended session missing either time gets a
            ' warning, not an error, so it can still be uploaded.
            If Not BoolCheck(row("Absent")) AndAlso (IsDBNull(row("SignedTimeIn")) OrElse IsDBNull(row("SignedTimeOut"))) Then warnings.Add("No sign in/out times")
            ' An empty list joins to "", which is exactly what btnValidate's "Errors <> ''" filter
            ' counts as no problem.
            row("Errors") = String.Join("; ", errors)
            row("Warnings") = String.Join("; ", warnings)
        Next
        ' Marks the computed columns as unchanged, so the table reads as freshly loaded.
        dt.AcceptChanges()
        Return dt
    End Function

    Private Sub btnValidate_Click(sender As Object, e As EventArgs) Handles btnValidate.Click
        ' The week is trimmed here and again for the query, so spaces around it neither fail
        ' validation nor break the match.
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text.Trim) Then
            Me.ShowErrorMessage("Type the week as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        Dim sessions = GetWeekSessions(txtYearWeek.Text.Trim)
        ' Counts are taken on the whole table before any filter, so the summary always covers
        ' every session.
        Dim withErrors = sessions.Select("Errors <> ''").Length
        Dim withWarnings = sessions.Select("Warnings <> ''").Length
        lblSummary.Text = $"{sessions.Rows.Count} session(s): {withErrors} with errors, {withWarnings} with warnings."
        ' The table is new on each click, so no filter is left over from before. With Show All
        ' checked the view stays unfiltered.
        If Not chkShowAll.Checked Then sessions.DefaultView.RowFilter = "Errors <> '' Or Warnings <> ''"
        ' ToTable copies only the rows the view shows, so the grid gets a separate snapshot.
        grdValidations.DataSource = sessions.DefaultView.ToTable()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
