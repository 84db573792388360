Imports System.Data.OleDb

''' <summary>
''' Checks a week's inclusion support hours (the IS hours of the children's sessions) before they
''' are claimed: each needs the child's CCS enrolment, an IS case of the session's type of care that
''' covers the day, an IS educator (named here), no more hours than the session nor than the case allows that
''' day. The sessions that pass are given their case; the IS cases can be downloaded from CCMS first.
''' </summary>
Public Class frmCCMSInclusionSupportValidation

    ''' <summary>
    ''' The IS case service type (ISCase.ISCaseType) that covers each type of care.
    ''' </summary>
    Public Shared ReadOnly dicCareTypesMapper As New Dictionary(Of modPublicVars.TypeOfCare, String) From {
        {modPublicVars.TypeOfCare.LongDayCare, "CBDC"},
        {modPublicVars.TypeOfCare.OccasionalCare, "CBDC"},
        {modPublicVars.TypeOfCare.PreSchoolCare, "CBDC"},
        {modPublicVars.TypeOfCare.BeforeSchoolCare, "OSHC"},
        {modPublicVars.TypeOfCare.AfterSchoolCare, "OSHC"},
        {modPublicVars.TypeOfCare.VacationalCare, "OSHC"},
        {modPublicVars.TypeOfCare.Combinedcare, "OSHC"}}

    ''' <summary>
    ''' Starts on the week containing the date seven days back, and lists the users ticked as
    ''' inclusion support educators, each valued by their CCS personnel ID.
    ''' </summary>
    Private Sub frmCCMSInclusionSupportValidation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))
        cboEducator.DataSource = QueryTable("Select CCSPersonnelId, Firstname + ' ' + Surname As Name From UserDetails Where InclusionSupportEducator = True Order By Firstname, Surname")
    End Sub

    ''' <summary>
    ''' Names the educator chosen (a user ticked as Inclusion Support Educator) as the IS educator of the selected session.
    ''' </summary>
    Private Sub btnNameEducator_Click(sender As Object, e As EventArgs) Handles btnNameEducator.Click
        ' Needs both a selected session and a chosen educator; otherwise nothing happens.
        If grdHours.CurrentRow Is Nothing OrElse cboEducator.SelectedIndex < 0 Then Exit Sub
        ' Writes the educator's CCS personnel ID and name onto the selected session's row in
        ' AccountTransactions.
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()), cmd As New OleDbCommand("Update AccountTransactions Set ISEducatorId = ?, ISEducatorName = ? Where AccountTransactionsGUID = ?", cn)
            cmd.Parameters.AddWithValue("@ISEducatorId", $"{cboEducator.SelectedValue}")
            cmd.Parameters.AddWithValue("@ISEducatorName", cboEducator.Text)
            cmd.Parameters.AddWithValue("@AccountTransactionsGUID", $"{DirectCast(grdHours.CurrentRow.DataBoundItem, DataRowView)("AccountTransactionsGUID")}")
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' Revalidating rebuilds the grid, so the row index is kept first and the current cell is
        ' put back on that row afterwards, which relies on the rebuilt list keeping the same
        ' order.
        Dim index = grdHours.CurrentRow.Index
        ' Running the validation again refreshes the session's errors with the educator named and,
        ' if it now passes, gives it its case.
        btnValidate.PerformClick()
        grdHours.CurrentCell = grdHours.Rows(index).Cells("ChildName")
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    Private Async Sub btnDownloadCases_Click(sender As Object, e As EventArgs) Handles btnDownloadCases.Click
        ' The top panel is disabled while the download is awaited so no second download or
        ' validation starts meanwhile; Finally re-enables it whether the sync succeeded or failed.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Downloading the IS cases from CCMS..."
            Await New CCMSv2Operations().SynchroniseISCases()
            ' After the sync, reports how many IS case rows are stored for the centre's CCS
            ' service.
            lblStatus.Text = $"{QueryTable("Select Count(*) From ISCase Where ServiceId = ?", clsCentreDetails.CCSServiceID).Rows(0)(0)} IS case enrolment(s) held."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnValidate_Click(sender As Object, e As EventArgs) Handles btnValidate.Click
        Dim yearWeek = txtYearWeek.Text.Trim
        ' The week must pass ValidateYearWeek before anything is read.
        If Not clsYearWeekDates.ValidateYearWeek(yearWeek) Then
            Me.ShowErrorMessage("Type the week as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        ' Takes each session of the week with IS hours above zero; the left join keeps sessions
        ' without a CCS enrolment, so they are listed with that error rather than dropped.
        Dim hours = QueryTable("Select t.AccountTransactionsGUID, t.TransDate, c.FirstName, c.Surname, t.SessionName, t.SessionHours, t.ISHours, t.ISEducatorId, t.ISEducatorName,
                                       t.TypeOfCare, e.enrolmentID
                                From (AccountTransactions As t Inner Join Children As c On t.ChildGUID = c.ChildrenGuid)
                                     Left Join CCSEnrolments As e On t.EnrolmentGuid = e.EnrolmentGuid
                                Where t.YearWeek = ? And t.ISHours > 0
                                Order By c.Surname, c.FirstName, t.TransDate", yearWeek)

        ' The grid's own table: one row for each session, valid or not, with the transaction GUID
        ' kept hidden so an educator can be named on it.
        Dim table As New DataTable
        table.Columns.Add("ChildName")
        table.Columns.Add("Date", GetType(Date))
        table.Columns.Add("Session")
        table.Columns.Add("SessionHours", GetType(Decimal))
        table.Columns.Add("ISHours", GetType(Decimal))
        table.Columns.Add("Educator")
        table.Columns.Add("EnrolmentId")
        table.Columns.Add("ISCaseId")
        table.Columns.Add("Errors")
        table.Columns.Add("AccountTransactionsGUID")
        ' Counts the sessions that pass every check, for the status line.
        Dim valid As Integer = 0
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString())
            cn.Open()
            For Each row As DataRow In hours.Rows
                Dim careDate As Date = CDate(row("TransDate")).Date
                ' Interpolation turns a DBNull enrolment ID from the left join into an empty
                ' string, which the check below catches.
                Dim enrolmentId As String = $"{row("enrolmentID")}"
                Dim isHours As Decimal = DecCheck(row("ISHours"))
                Dim caseId As String = Nothing
                Dim errors As New List(Of String)
                If enrolmentId = "" Then
                    errors.Add("The session has no CCS enrolment.")
                Else
                    ' The case is looked up from the enrolment, the day and the session's type of
                    ' care; Nothing means none was found, and the day-hours check is then skipped.
                    caseId = clsAccountGenerator.GetISSCaseID(enrolmentId, careDate, CType(NumCheck(row("TypeOfCare")), modPublicVars.TypeOfCare))
                    If caseId Is Nothing Then errors.Add("No IS case of this type of care covers the day.")
                End If
                If $"{row("ISEducatorId")}" = "" Then errors.Add("No IS educator is named.")
                ' 3 IS hours on a 2.5-hour session, for instance, fail here.
                If isHours > DecCheck(row("SessionHours")) Then errors.Add("The IS hours are more than the session's hours.")
                If caseId IsNot Nothing Then
                    ' Gets the case's hours for that weekday, matched by the DayOfWeek name such
                    ' as Monday; zero or empty hours are dropped, so a case with no positive hours
                    ' for the day puts no limit on it.
                    Dim dayHours = QueryTable("Select DayHours From ISCaseHours Where ISCaseID = ? And DayOfCare = ?", caseId, careDate.DayOfWeek.ToString()).AsEnumerable().
                        Select(Function(r) DecCheck(r("DayHours"))).Where(Function(h) h > 0).ToList()
                    ' With day hours of 4 and 6 the limit is the larger, 6, so 6.5 IS hours fail
                    ' while 5 pass.
                    If dayHours.Any() AndAlso isHours > dayHours.Max() Then errors.Add($"The case allows {dayHours.Max()} hour(s) on {careDate.DayOfWeek}.")
                End If
                ' Only a session with no errors has its case written back, over the open
                ' connection; a failing session keeps whatever ISCaseID it already held.
                If errors.Count = 0 Then
                    Using cmd As New OleDbCommand("Update AccountTransactions Set ISCaseID = ? Where AccountTransactionsGUID = ?", cn)
                        cmd.Parameters.AddWithValue("@ISCaseID", caseId)
                        cmd.Parameters.AddWithValue("@AccountTransactionsGUID", $"{row("AccountTransactionsGUID")}")
                        cmd.ExecuteNonQuery()
                    End Using
                    valid += 1
                End If
                ' The errors are joined with spaces into one cell, which stays empty for a valid
                ' session.
                table.Rows.Add($"{row("Surname")}, {row("FirstName")}", careDate, row("SessionName"), DecCheck(row("SessionHours")), isHours, row("ISEducatorName"),
                               enrolmentId, caseId, String.Join(" ", errors), row("AccountTransactionsGUID"))
            Next
        End Using
        grdHours.DataSource = table
        ' The GUID stays in the table for naming an educator but is hidden from view.
        grdHours.Columns("AccountTransactionsGUID").Visible = False
        ' With 9 sessions of which 7 pass, this reads "7 of 9 session(s) with IS hours are valid."
        lblStatus.Text = $"{valid} of {table.Rows.Count} session(s) with IS hours are valid."
    End Sub
End Class
