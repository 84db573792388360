' Builds and shows a kindergarten bookings report for the date range chosen on the form. Clicking
' print first calls CreateReportData, which queries booked sessions with preschool hours in the
' range and folds them into one summary row per child in the shared dtReportDataTable field. That
' table then becomes the report's data source, and the heading formulas are set before the report
' is shown in a modal viewer. CreateReportData must run before SetDataSource, because until then
' the field holds the previous table or Nothing.
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmKindergartenBookings

    Dim dsReportDataSet As New DataSet
    Dim dtReportDataTable As DataTable

    Dim MondaysDate As Date

    Dim YearWeek1 As String
    Dim YearWeek2 As String

    Private Sub frmKindergartenBookings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only the start date is reset when the form opens.
        dtpStartDate.Value = Today

    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click

        ' Create the Table
        CreateReportData()

        Dim crReport As ReportDocument = New crtKindergartenBookings
        crReport.SetDataSource(dtReportDataTable)
        ' Crystal formula text must be a quoted literal, so the centre name is wrapped in single
        ' quotes and any apostrophe in it is doubled.
        crReport.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        crReport.DataDefinition.FormulaFields("SubHeading").Text = "'Kindergarten Bookings Report'"
        crReport.DataDefinition.FormulaFields("SubSubHeading").Text = "'From:   " & Format(dtpStartDate.Value, "dd/MM/yyyy") _
                    & "  -   To: " & Format(dtpEndDate.Value, "dd/MM/yyyy") & "'"

        Try

            ' The viewer is modal, and it is disposed afterwards because a form shown with
            ' ShowDialog is not disposed when it closes. Errors from building or showing the
            ' viewer appear in a message box and are not passed on.
            Dim rptViewer As New frmReportsViewer(crReport, "Kindergarten Bookings Report")
            rptViewer.ShowDialog()
            rptViewer.Dispose()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub CreateReportData()

        ' Guid.Empty marks that no child has been seen yet, so the first row always starts a new
        ' summary and nothing is saved for an empty result.
        Dim strTempChildGuid As String = Guid.Empty.ToString
        Dim strStartDate As String = SqlDate(dtpStartDate.Value)
        Dim strEndDate As String = SqlDate(dtpEndDate.Value)
        dtReportDataTable = New dsReportsRolls.KindergartenDaysDataTable

        ' Only entry type 2 rows with positive preschool hours in the inclusive range are taken.
        ' Ordering by child and then date lets the loop below group rows by comparing each one
        ' with the previous row.
        Dim strSQL As String _
            = " Select AccountTransactions.EntryType, AccountTransactions.TransDate, AccountTransactions.Absent " _
                         & " ,  AccountTransactions.PreSchoolHours, AccountTransactions.PreSchoolIndicator, " _
                         & "        Children.ChildrenGuid, Surname & '  ' & Firstname & iif(Children.Visible = -1,'','(Del)') AS ChildsFullName " _
                         & "   From   Children INNER Join ((AccountTransactions INNER Join Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid) " _
                         & "INNER Join Classifications On Sessions.ClassGuid = Classifications.ClassificationsGuid) ON Children.ChildrenGuid = AccountTransactions.ChildGuid " _
                         & String.Format(" WHERE AccountTransactions.EntryType = 2 and AccountTransactions.TransDate between {0} And {1} and AccountTransactions.PreSchoolHours > 0  ", strStartDate, strEndDate) _
                         & " ORDER BY Children.Surname, Children.FirstName, AccountTransactions.ChildGuid, AccountTransactions.TransDate "

        Dim dtTempTable As DataTable = Vars.gblDBConnector.GetDataTable(strSQL)

        ' Extract Data from all transactions for the selected kindergartnerer in the current week

        Dim drRow1 As dsReportsRolls.KindergartenDaysRow = dtReportDataTable.NewRow
        Dim dtDay As Date = Nothing

        ' Each row falls into one of three cases: the same child and date as the previous row, the
        ' same child on a new date, or a new child. Example: a child absent and then present on
        ' one day, then absent the next day, gives Absent 1, Attended 1 and DaysBooked 2.
        For Each dr As DataRow In dtTempTable.Rows

            If strTempChildGuid = dr("ChildrenGuid") And dtDay = dr("TransDate") Then
                ' A repeat row for a day adds no booked day. When it is not absent, it turns one
                ' counted absence into attendance.
                If drRow1("Absent") > 0 Then
                    If dr("Absent") = False Then
                        drRow1("Absent") -= 1
                        drRow1("Attended") += 1
                    End If
                End If
            ElseIf strTempChildGuid = dr("ChildrenGuid") Then
                If dr("Absent") Then
                    drRow1("Absent") += 1
                Else
                    drRow1("Attended") += 1
                End If
                drRow1("DaysBooked") += 1
                ' The date is remembered so that further rows for the same day take the first
                ' branch.
                Date.TryParse(dr("TransDate").ToString, dtDay)
            Else
                ' The previous child's summary is finished before the next one starts; this is
                ' skipped on the first row.
                If strTempChildGuid <> Guid.Empty.ToString Then
                    dtReportDataTable.Rows.Add(drRow1)
                End If
                strTempChildGuid = dr("ChildrenGuid")
                Date.TryParse(dr("TransDate").ToString, dtDay)
                ' Prepare New Summary Row
                drRow1 = dtReportDataTable.NewRow
                drRow1("ChildsFullName") = dr("ChildsFullName")
                drRow1("ChildrenGuid") = strTempChildGuid
                ' DateBooked holds the first booked date in the range for that child.
                drRow1("DateBooked") = dtDay
                If dr("Absent") = True Then
                    drRow1("Absent") += 1
                Else
                    drRow1("Attended") += 1
                End If
                drRow1("DaysBooked") += 1
            End If

        Next

        ' Save the last kindergartener in the data
        If strTempChildGuid <> Guid.Empty.ToString Then
            dtReportDataTable.Rows.Add(drRow1)
        End If

    End Sub

  
  
End Class
