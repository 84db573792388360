Imports System.Data.OleDb

''' <summary>
''' Selection screen for the bookings against entitlements report: for the fortnight starting at
''' the week entered, each child's booked session hours beside the hours a fortnight its CCS
''' enrolment is entitled to. It implements IPrint, so the roll selector's Print builds and shows
''' the report.
''' </summary>
Public Class CtrlBookingsVsEntitlements
    Implements IPrint

    Private SelectedWeek As String = ""

    Public Sub Print() Implements IPrint.Print

        If SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If

        Dim SecondWeek As String = clsYearWeekDates.AddToYW(SelectedWeek, 1)

        ' Bookings are tied to their enrolment, so each child is listed once per enrolment; a
        ' booking with no enrolment shows no entitlement.
        Dim dtReport As DataTable = QueryTable(" Select Children.Surname & '  ' & Children.FirstName AS ChildsName, CCSEnrolments.enrolmentID AS EnrolmentID, " &
                                               " CCSEnrolments.EntitlementMaximumHours AS EntitledHours, Sum(AccountTransactions.SessionHours) AS BookedHours " &
                                               " FROM (AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) " &
                                               " LEFT JOIN CCSEnrolments ON AccountTransactions.EnrolmentGuid = CCSEnrolments.EnrolmentGuid " &
                                               " WHERE AccountTransactions.EntryType = ? And AccountTransactions.YearWeek In (?, ?) And Children.Visible = -1 " &
                                               " GROUP BY Children.Surname, Children.FirstName, Children.ChildrenGuid, CCSEnrolments.enrolmentID, CCSEnrolments.EntitlementMaximumHours " &
                                               " ORDER BY Children.Surname, Children.FirstName ", CInt(EntryTypes.Fees), SelectedWeek, SecondWeek)
        dtReport.TableName = "BookingsVsEntitlements"
        dtReport.Columns.Add("HoursOver", GetType(Decimal))
        For Each row As DataRow In dtReport.Rows
            ' Hours booked past the fortnight's entitlement get no subsidy.
            If Not IsDBNull(row("EntitledHours")) AndAlso DecCheck(row("BookedHours")) > DecCheck(row("EntitledHours")) Then
                row("HoursOver") = DecCheck(row("BookedHours")) - DecCheck(row("EntitledHours"))
            End If
        Next

        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtReport)
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Bookings Vs Entitlements  Weeks " & SelectedWeek & " - " & SecondWeek & "   " & lblWeekEndingDate.Text & "'"

        Try
            Dim ReportView As New frmReportsViewer(rpt, "Bookings Vs Entitlements")
            ReportView.ShowDialog()
            ReportView.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        SelectedWeek = ""
        lblWeekEndingDate.Text = ""
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                Exit Sub
            End If
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(txtWeekNo.Text)
            ' The entitlement is for a fortnight, so the range runs to the second Sunday.
            lblWeekEndingDate.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 13, MondaysDate)
            SelectedWeek = txtWeekNo.Text
        End If
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

End Class
