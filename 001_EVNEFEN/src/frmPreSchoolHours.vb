' Lets the user pick a start and end year-week, shows the matching dates, and on Print builds a
' report dataset. The dataset holds the centre details, one header row with the date range, and
' one row for each child in each week, with PreSchoolHours summed per weekday. The rows come from
' one query, which reads Transactions or AccountTransactions depending on the centre type. The
' dataset is then bound to crtStatPreSchoolHours and shown in a modal viewer. The grouping loop
' only works because the query sorts rows by week and then by child name.
Imports EVNEFEN.clsYearWeekDates
Public Class frmPreSchoolHours

    ''' <summary>
    ''' Both boxes start at the week before the centre's current week, and the end label is that
    ''' week's Monday plus 6 days.
    ''' </summary>
    Private Sub frmPreSchoolHours_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtStartYW.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        txtEndYW.Text = txtStartYW.Text
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtStartYW.Text))
    End Sub

    Private Sub txtStartYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            ' While the user is typing, a partly entered week is expected, so the message only
            ' appears when the text changes without focus, for example when code sets it.
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblStartDate.Text = ""
            Exit Sub
        End If
        lblStartDate.Text = DateCheck(GetMondayDateFromYW(txtStartYW.Text))
    End Sub

    Private Sub txtEndYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblEndDate.Text = ""
            Exit Sub
        End If
        ' The end label shows the last day of the end week, which is its Monday plus 6 days.
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim strSQL As String
        Dim dsMyDataSet As dsStats_AttendancesReport

        ' Both weeks must pass validation; if either fails, nothing is queried and the message at
        ' the end is shown.
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) AndAlso clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            Dim intStart As Integer = NumCheck(txtStartYW.Text)
            Dim intMaxLoops As Integer = NumCheck(txtEndYW.Text)
            Dim intCount As Integer = 0
            ProgressBar1.Visible = True
            ' The bar counts the numeric span of the weeks: start 100 and end 102 give a maximum
            ' of 3. Math.Max keeps the maximum at 0 when the end comes before the start.
            ProgressBar1.Maximum = Math.Max(intMaxLoops - intStart + 1, 0)
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            lblProgress.Visible = True

            dsMyDataSet = New dsStats_AttendancesReport
            dsMyDataSet.dtCentreDetails.Clear()
            Vars.gblDBConnector.FillDataTable(dsMyDataSet.dtCentreDetails, "select * from CentreDetails")

            ' A single ReportData row carries the range: the Monday of the start week to the
            ' Monday of the end week plus 6 days, formatted dd MMM yyyy, with each week number in
            ' parentheses.
            Dim drNewRow As dsStats_AttendancesReport.ReportDataRow = dsMyDataSet.ReportData.NewRow()
            drNewRow.FromDate = GetMondayDateFromYW(txtStartYW.Text).ToString("dd MMM yyyy")
            drNewRow.FromYW = "(" & txtStartYW.Text & ")"
            drNewRow.ToDate = GetMondayDateFromYW(txtEndYW.Text).AddDays(6).ToString("dd MMM yyyy")
            drNewRow.ToYW = "(" & txtEndYW.Text & ")"
            dsMyDataSet.ReportData.AddReportDataRow(drNewRow)

            Dim drNewDetailRow As dsStats_AttendancesReport.dtPreSchoolHoursRow = Nothing
            Dim objDBConn As OleDb.OleDbConnection = Vars.gblDBConnector.GetDbConnection()
            intCount = intStart
            lblProgress.Text = Str(intCount)
            strSQL = ""

            ' Single quotes are doubled because the week text is placed inside SQL string
            ' literals.
            Dim strStartYW As String = txtStartYW.Text.Replace("'", "''")
            Dim strEndYW As String = txtEndYW.Text.Replace("'", "''")
            ' PreSchool centres read Transactions joined on integer IDs, and other centres read
            ' AccountTransactions joined on GUID columns. Both queries return the same columns in
            ' the same order, so the loop below handles either. The ORDER BY keeps each child's
            ' rows for a week next to each other.
            If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
                strSQL = " SELECT Transactions.YearWeek, Ucase(Trim(SurName)) & ' ' & Trim(FirstName) as ChildFullName, Children.Visible, Transactions.Amount, Transactions.PreSchoolIndicator, Transactions.PreSchoolHours, Transactions.EntryType, Transactions.TransDate, Classifications.Name " &
                     " FROM ((Sessions INNER JOIN Transactions ON Sessions.ID = Transactions.EntryID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID " &
                     " WHERE YearWeek Between  '" & strStartYW & "'  and '" & strEndYW & "' ORDER BY Transactions.YearWeek, Children.Surname, Children.FirstName "
            Else
                strSQL = " SELECT AccountTransactions.YearWeek, Ucase(Trim(SurName)) & ' ' & Trim(FirstName) as ChildFullName, Children.Visible, AccountTransactions.Amount, AccountTransactions.PreSchoolIndicator, AccountTransactions.PreSchoolHours, AccountTransactions.EntryType, AccountTransactions.TransDate, Classifications.Name " &
                     " FROM ((Sessions INNER JOIN AccountTransactions ON Sessions.SessionsGuid = AccountTransactions.EntryGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                     " WHERE YearWeek Between  '" & strStartYW & "'  and '" & strEndYW & "' ORDER BY AccountTransactions.YearWeek, Children.Surname, Children.FirstName "
            End If
            ' Lets the form repaint the progress bar and label before the query runs.
            Windows.Forms.Application.DoEvents()
            Dim dtrTemp As OleDb.OleDbDataReader = Vars.gblDBConnector.GetDataReader(strSQL, objDBConn)
            Dim dtbTemp As DataTable = Vars.gblDBConnector.GetDataTable(strSQL)
            dtrTemp.Close()
            objDBConn.Close()

            ' These are running Decimal totals for the current child-and-week group; they are
            ' written out and reset whenever the group changes.
            Dim intMon As Decimal = 0
            Dim intTue As Decimal = 0
            Dim intWed As Decimal = 0
            Dim intThu As Decimal = 0
            Dim intFri As Decimal = 0
            Dim intTotal As Decimal = 0
            Dim strYearWeek As String = ""
            Dim strChildName As String = ""

            For Each dtrow As DataRow In dtbTemp.Rows
                ' The first row seeds the group key, so no empty row is written before the data
                ' starts.
                If strYearWeek = "" Then
                    strYearWeek = dtrow("YearWeek")
                    strChildName = dtrow("ChildFullName") & IIf(dtrow("Visible") = True, "", " (Deleted)")
                End If
                intCount = NumCheck(dtrow("YearWeek"))
                lblProgress.Text = Str(intCount)
                ' The bar position is the row's week minus the start week plus 1, so rows from
                ' week 101 with start 100 put the bar at 2.
                ProgressBar1.Value = intCount - intStart + 1
                Windows.Forms.Application.DoEvents()
                ' The group key is the week plus the displayed name. That name includes "
                ' (Deleted)" for hidden children, so a change in either one closes the finished
                ' group and starts a new one.
                If strYearWeek <> dtrow("YearWeek") Or strChildName <> dtrow("ChildFullName") & IIf(dtrow("Visible") = True, "", " (Deleted)") Then
                    drNewDetailRow = dsMyDataSet.dtPreSchoolHours.NewRow()
                    drNewDetailRow("YearWeek") = strYearWeek
                    drNewDetailRow("ChildName") = strChildName
                    drNewDetailRow("Mon") = intMon
                    drNewDetailRow("Tue") = intTue
                    drNewDetailRow("Wed") = intWed
                    drNewDetailRow("Thu") = intThu
                    drNewDetailRow("Fri") = intFri
                    drNewDetailRow("WeeklyTotal") = intTotal

                    dsMyDataSet.Tables("dtPreSchoolHours").Rows.Add(drNewDetailRow)
                    intMon = 0
                    intTue = 0
                    intWed = 0
                    intThu = 0
                    intFri = 0
                    intTotal = 0
                    strYearWeek = dtrow("YearWeek")
                    strChildName = dtrow("ChildFullName") & IIf(dtrow("Visible") = True, "", " (Deleted)")
                End If

                ' A day cell adds the hours of every row for that day, as the total adds every
                ' row; Monday rows of 3 and 2 give Mon 5 and a total of 5.
                Select Case Vars.GetDayOfWeek(dtrow("TransDate"))
                    Case "Mon"
                        intMon += DecCheck(dtrow("PreSchoolHours"))
                    Case "Tue"
                        intTue += DecCheck(dtrow("PreSchoolHours"))
                    Case "Wed"
                        intWed += DecCheck(dtrow("PreSchoolHours"))
                    Case "Thu"
                        intThu += DecCheck(dtrow("PreSchoolHours"))
                    Case "Fri"
                        intFri += DecCheck(dtrow("PreSchoolHours"))
                End Select
                ' The total adds every row, while the Select has no Saturday or Sunday case. A
                ' 2-hour Saturday row therefore raises WeeklyTotal by 2 without appearing in any
                ' day cell.
                intTotal += DecCheck(dtrow("PreSchoolHours"))
            Next
            ' Writes out the last group, which the loop never closes. If the query returned no
            ' rows, this still adds one row with an empty week and name and zero hours.
            drNewDetailRow = dsMyDataSet.dtPreSchoolHours.NewRow()
            drNewDetailRow("YearWeek") = strYearWeek
            drNewDetailRow("ChildName") = strChildName
            drNewDetailRow("Mon") = intMon
            drNewDetailRow("Tue") = intTue
            drNewDetailRow("Wed") = intWed
            drNewDetailRow("Thu") = intThu
            drNewDetailRow("Fri") = intFri
            drNewDetailRow("WeeklyTotal") = intTotal

            dsMyDataSet.Tables("dtPreSchoolHours").Rows.Add(drNewDetailRow)
            intStart = intStart + 1

            ProgressBar1.Visible = False
            lblProgress.Visible = False
            Dim rptReportObject As New crtStatPreSchoolHours
            rptReportObject.SetDataSource(dsMyDataSet)
            Dim frmNewForm As New frmReportsViewer(rptReportObject, "PreSchool Hours")
            ' The centre name goes inside a formula string literal, so apostrophes are removed to
            ' keep them from ending the literal early.
            rptReportObject.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
            rptReportObject.DataDefinition.FormulaFields("txtReportHeading").Text = "'PreSchool Hours Report'"
            ' When chkShowChildren is unchecked, both sections are suppressed and blnPrintYearWeek
            ' gets the text True. When it is checked, the sections are shown and the text is
            ' False.
            rptReportObject.Section3.SectionFormat.EnableSuppress = Not chkShowChildren.Checked
            rptReportObject.GroupHeaderSection1.SectionFormat.EnableSuppress = Not chkShowChildren.Checked
            rptReportObject.DataDefinition.FormulaFields("blnPrintYearWeek").Text = Not chkShowChildren.Checked
            ' The viewer opens modally, so this handler waits until the report window is closed.
            Call frmNewForm.ShowDialog()
        Else
            ' Reached when either week fails validation, with the same text the boxes show.
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
        End If
    End Sub
End Class
