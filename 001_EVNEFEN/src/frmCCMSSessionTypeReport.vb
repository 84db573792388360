Imports System.Data.OleDb

''' <summary>
''' Prints the sessions CCMS holds for the attendances of a week, by session type, with each
''' child's times, hours and fee.
''' </summary>
Public Class frmCCMSSessionTypeReport

    Private Sub frmCCMSSessionTypeReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts on last week: the year-week of the date seven days before today.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            ' The label is filled only for a valid week. btnReport_Click reuses it as the date
            ' range printed in the WeekNumber formula.
            lblDates.Text = GetMondayDateFromYW(txtYearWeek.Text).ToString("dd/MM/yyyy") & " - " & GetMondayDateFromYW(txtYearWeek.Text).AddDays(6).ToString("dd/MM/yyyy")
        Else
            lblDates.Text = ""
        End If
    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        ' Stops before any query runs, so the report is never built from a week that can't be
        ' parsed.
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Exit Sub
        End If
        Dim monday As Date = GetMondayDateFromYW(txtYearWeek.Text)

        Dim table As New DataTable("CCMSSessions")
        ' The inner joins link each session to its attendance, then its enrolment, then its child,
        ' so a session missing any link is not printed. The sort order matches the report's
        ' grouping: session type, then child, then date.
        Using da As New OleDbDataAdapter("SELECT CCMSSessions.SessionType, Children.Surname & ' ' & Children.FirstName AS ChildFullName, CCMSSessions.SessionDate, " &
                                         "CCMSSessions.SessionStartTime, CCMSSessions.SessionEndTime, CCMSSessions.SessionHours, CCMSSessions.AttendedHours, " &
                                         "CCMSSessions.FeeCharged, CCMSAttendance.CCBApprovalId " &
                                         "FROM ((CCMSSessions INNER JOIN CCMSAttendance ON CCMSSessions.AttendanceID = CCMSAttendance.FaCSIAAttendanceID) " &
                                         "INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " &
                                         "INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " &
                                         "WHERE CCMSSessions.SessionDate BETWEEN ? AND ? " &
                                         "ORDER BY CCMSSessions.SessionType, Children.Surname, Children.FirstName, CCMSSessions.SessionDate", gblConnectionString)
            ' OleDb fills "?" placeholders by position, not by name, so FromDate must be added
            ' before ToDate.
            da.SelectCommand.Parameters.Add("@FromDate", OleDbType.Date).Value = monday
            ' BETWEEN includes both ends, so the range runs from Monday through Sunday.
            da.SelectCommand.Parameters.Add("@ToDate", OleDbType.Date).Value = monday.AddDays(6)
            da.Fill(table)
        End Using
        Dim ds As New DataSet
        ds.Tables.Add(table)

        Dim rpt As New crtCCMSSessionTypes
        rpt.SetDataSource(ds)
        ' Formula fields hold formula text, so the name is wrapped as a quoted string literal.
        ' Doubling any apostrophe keeps a name that contains one from ending the literal early.
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' Prints, for example, '2423   (Monday's date - Sunday's date)', taking the range from
        ' lblDates.
        rpt.DataDefinition.FormulaFields.Item("WeekNumber").Text = "'" & txtYearWeek.Text & "   (" & lblDates.Text & ")'"

        ' The viewer is shown modeless, so this form stays usable for another week.
        Dim vFrm As New frmReportsViewer(rpt, "CCMS Session Types")
        vFrm.Show()
    End Sub

End Class
