Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants

''' <summary>
''' Migration: the session reports lodged with CCS for the enrolments known here (by this or a
''' previous system) in a range of weeks are read, and each week that stands (not withdrawn) is
''' marked as uploaded on the child's fee transactions that are not marked yet, with the date CCS
''' last updated the report; the weeks marked are summarised again.
''' </summary>
Public Class frmCCSSessionReportImporter

    ''' <summary>
    ''' The range defaults to eight weeks before the current week through the current week, both as
    ''' year-week strings.
    ''' </summary>
    Private Sub frmCCSSessionReportImporter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim thisWeek = clsYearWeekDates.GetYWFromDate(Date.Today)
        txtStartWeek.Text = clsYearWeekDates.AddToYearWeek(thisWeek, -8)
        txtEndWeek.Text = thisWeek
    End Sub

    ''' <summary>
    ''' Stamps the upload date on the child's fee transactions for one week and returns how many
    ''' rows were updated. The Is Null condition leaves stamped rows alone, so running the import
    ''' again returns 0 for weeks already marked. OLE DB matches the ? placeholders by position, so
    ''' the parameters must be added in this order.
    ''' </summary>
    Private Shared Function MarkWeek(childGuid As String, yearWeek As String, uploadedOn As Date) As Integer
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()),
              cmd As New OleDbCommand("Update AccountTransactions Set LatestAttendanceUploadToGovDate = ? Where EntryType = ? And YearWeek = ? And ChildGuid = ? And LatestAttendanceUploadToGovDate Is Null", cn)
            cmd.Parameters.AddWithValue("@UploadedOn", uploadedOn)
            cmd.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            cmd.Parameters.AddWithValue("@YearWeek", yearWeek)
            cmd.Parameters.AddWithValue("@ChildGuid", childGuid)
            cn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Async Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If Not clsYearWeekDates.ValidateYearWeek({txtStartWeek.Text.Trim, txtEndWeek.Text.Trim}) Then
            Me.ShowErrorMessage("Type the weeks as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        ' Report start dates are compared with the Mondays of the two weeks. A report in the last
        ' week that starts after its Monday therefore falls outside the range.
        Dim firstMonday = clsYearWeekDates.GetMondayDateFromYW(txtStartWeek.Text.Trim)
        Dim lastMonday = clsYearWeekDates.GetMondayDateFromYW(txtEndWeek.Text.Trim)

        Dim table As New DataTable
        table.Columns.Add("ChildName")
        table.Columns.Add("EnrolmentId")
        table.Columns.Add("WeekStarting", GetType(Date))
        table.Columns.Add("Status")
        table.Columns.Add("LastUpdated", GetType(Date))
        table.Columns.Add("TransactionsMarked", GetType(Integer))
        ' The table is bound before the loop, and the grid shows each row as it is added.
        grdReports.DataSource = table

        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            Dim client = Bootstrap.Container.Resolve(Of SessionReportsClient)()
            Dim generator As New AccountFeeGenerator
            ' Only enrolments that have an ID can be asked for at CCS. The join to Children
            ' supplies the family GUID needed for the re-summary and the name shown in the grid.
            Dim enrolments = gblDBConnector.GetDataTable("Select e.enrolmentID, e.childGuid, c.FamilyGuid, c.FirstName, c.Surname From CCSEnrolments As e Inner Join Children As c On e.childGuid = c.ChildrenGuid Where e.enrolmentID Is Not Null")
            For Each enrolment As DataRow In enrolments.Rows
                lblStatus.Text = $"Reading the session reports of enrolment {enrolment("enrolmentID")}..."
                ' The statuses are expanded because both the withdrawn test and the latest-status
                ' text read them.
                Dim reports = Await client.GetSessionReportsAsync($"{enrolment("enrolmentID")}", expandTo:={SessionReportsClient.ExpandOptions.Statuses})
                For Each report In reports.Where(Function(r) r.SessionReportStartDate.Date >= firstMonday AndAlso r.SessionReportStartDate.Date <= lastMonday).OrderBy(Function(r) r.SessionReportStartDate)
                    Dim standing As Boolean = Not CCSConstants.SessionReportRules.IsReportInWithdrawState(report.Statuses)
                    ' The update time is used when it is set (not the default value), otherwise
                    ' the initial submission time. A report never updated is stamped with its
                    ' submission time, converted to local time.
                    Dim lastUpdated As Date = If(report.UpdatedDateTime = Nothing, report.InitialSubmittedDateTime, report.UpdatedDateTime).LocalDateTime
                    Dim marked As Integer = 0
                    If standing Then
                        Dim yearWeek = clsYearWeekDates.GetYWFromDate(report.SessionReportStartDate)
                        marked = MarkWeek($"{enrolment("childGuid")}", yearWeek, lastUpdated)
                        ' The week is re-summarised only when rows were stamped, so weeks already
                        ' marked by an earlier run are not recomputed.
                        If marked > 0 Then generator.SummariseAccount($"{enrolment("childGuid")}", $"{enrolment("FamilyGuid")}", yearWeek)
                    End If
                    ' Every report in the range gets a grid row; withdrawn reports show 0
                    ' transactions marked.
                    table.Rows.Add($"{enrolment("Surname")}, {enrolment("FirstName")}", enrolment("enrolmentID"), report.SessionReportStartDate.Date,
                                   CCSConstants.SessionReportRules.GetLatestStatusDescription(report.Statuses), lastUpdated, marked)
                Next
            Next
            ' For example, 10 reports of which 3 stamped rows gives "10 session report(s) found, 3
            ' week(s) imported."
            lblStatus.Text = $"{table.Rows.Count} session report(s) found, {table.AsEnumerable().Count(Function(r) CInt(r("TransactionsMarked")) > 0)} week(s) imported."
        Catch ex As Exception
            ' Weeks stamped before an exception stay stamped, because each update runs on its own
            ' connection outside any transaction.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
