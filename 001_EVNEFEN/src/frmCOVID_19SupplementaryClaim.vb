' Builds an attendance summary per enrolment for a range of year-week codes and prints it through
' a Crystal report. On load the form shows the provider and service identifiers and puts the
' current week in both week boxes. Display reads fee-generated transactions with entry type 2 and
' groups them by enrolment and week, or gives one row per transaction in detailed mode. It then
' binds the result to the grid and stores it in the form-level dataset that Print reads. Print is
' enabled only after Display has run, and changing the detailed option disables it again.
Imports CrystalDecisions.CrystalReports.Engine
Imports EVNEFEN.clsCentreDetails
Public Class frmCOVID_19SupplementaryClaim
    ''' <summary>
    ''' Holds the one table built by the last Display, which Print uses as the report's data source.
    ''' </summary>
    Dim dsBCP As New DataSet
    Private Sub frmCOVID_19SupplementaryClaim_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtProviderCRN.Text = CCSProviderId
        txtServiceCRN.Text = CCSServiceID
        butPrint.Enabled = False
        ' Setting these texts raises the TextChanged handler, which fills the matching date
        ' labels.
        txtFromWeekNo.Text = CentreYearWeek
        txtToWeekNo.Text = CentreYearWeek
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        Dim dt As New DataTable With {
            .TableName = "BCPSuppEverdence"
        }
        dt.Columns.Add("EnrolmentID", GetType(String))
        dt.Columns.Add("HoursOfAttendance", GetType(Decimal))
        dt.Columns.Add("HoursCharged", GetType(Decimal))
        dt.Columns.Add("AbsentDays", GetType(Integer))
        dt.Columns.Add("ChildsName", GetType(String))


        Dim dStartDate = lblFromDate.Text
        Dim dEndDate = lblToDate.Text
        If clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text) = False Then
            MsgBox("Not a Valid Starting Week Number", , "Sorry")
            Return
        End If
        If clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text) = False Then
            MsgBox("Not a Valid Ending Week Number", , "Sorry")
            Return
        End If

        Dim strSQL As String
        strSQL = " Select AccountTransactions.YearWeek, AccountTransactions.TransDate, AccountTransactions.SignedTimeIn, AccountTransactions.SignedTimeOut, " &
            " AccountTransactions.SessionHours, AccountTransactions.EntryType, AccountTransactions.Absent, AccountTransactions.ChildGUID, CCSEnrolments.enrolmentID, " &
            " Children.Surname & ' ' & Children.FirstName as ChildsName " &
             " From (AccountTransactions INNER Join CCSEnrolments On AccountTransactions.ChildGUID = CCSEnrolments.childGuid) " &
             " INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID "
        ' Week codes are compared as text with an inclusive Between, and single quotes are doubled
        ' so the typed text stays inside the SQL literal.
        strSQL &= String.Format(" Where AccountTransactions.YearWeek Between '{0}' and '{1}' And AccountTransactions.EntryType = 2  and FeeGenerated = True",
                          txtFromWeekNo.Text.Replace("'", "''"), txtToWeekNo.Text.Replace("'", "''"))
        strSQL &= " Order By YearWeek, CCSEnrolments.enrolmentID "

        Dim dtEverdence As DataTable = gblDBConnector.GetDataTable(strSQL)

        dtEverdence.Columns.Add("HoursOfAttendance", GetType(Decimal))

        Dim dTotalHoursOfAttendance As New TimeSpan
        ' "000" marks that no row has been read yet, so the first valid row only starts
        ' accumulating and emits nothing.
        Dim PreviousId As String = "000"
        Dim PreviousWeek As String = ""
        Dim dHoursOfAttendance As Decimal
        Dim dHoursCharged As Decimal
        Dim dAbsentDays As Integer
        Dim ChildFullName As String
        Dim bInsertRowInHoursTable As Boolean = False
        ' A group is written out only when the next row arrives, so the Order By on week then
        ' enrolment is what keeps each group together. For example, rows (1827,A), (1827,A),
        ' (1827,B) give one A row holding both transactions, and B is written after the loop.
        For Each row As DataRow In dtEverdence.Rows()
            ' Rows with an empty enrolment id are skipped and leave the running totals untouched.
            If row?("EnrolmentID").ToString.Length > 0 Then
                If PreviousId <> "000" Then
                    ' In detailed mode every new row flushes the previous one, so each transaction
                    ' becomes its own output row.
                    If chkDetailed.Checked Then
                        bInsertRowInHoursTable = True
                    ElseIf PreviousId <> row("EnrolmentID") OrElse PreviousWeek <> row("YearWeek").ToString Then
                        bInsertRowInHoursTable = True
                    Else
                        bInsertRowInHoursTable = False
                    End If
                    If bInsertRowInHoursTable Then
                        Dim dataRw As DataRow = dt.NewRow()
                        dataRw("EnrolmentID") = PreviousId
                        dataRw("HoursOfAttendance") = Math.Round(dHoursOfAttendance, 2).ToString("N2")
                        dataRw("HoursCharged") = dHoursCharged.ToString("N2")
                        dataRw("AbsentDays") = dAbsentDays
                        dataRw("ChildsName") = ChildFullName
                        dt.Rows.Add(dataRw)
                        ' Resets the totals so the next group starts from zero.
                        dTotalHoursOfAttendance = Nothing
                        dHoursOfAttendance = Nothing
                        dHoursCharged = Nothing
                        dAbsentDays = Nothing
                        ChildFullName = ""
                    End If
                End If
                PreviousId = row?("EnrolmentID")
                PreviousWeek = row("YearWeek").ToString
                ' Attendance hours are added only when both sign times are present, while charged
                ' hours and absences are still counted. For example, 8:30 to 15:00 adds 6.5 hours.
                If Not IsDBNull(row("SignedTimeOut")) And Not IsDBNull(row("SignedTimeIn")) Then
                    dTotalHoursOfAttendance = row("SignedTimeOut") - row("SignedTimeIn")
                    dHoursOfAttendance += dTotalHoursOfAttendance.TotalHours
                End If
                dHoursCharged += row("SessionHours")
                ' Each transaction flagged Absent adds one absent day.
                dAbsentDays += If(row("Absent"), 1, 0)
                ChildFullName = row?("ChildsName")
            End If
        Next
        ' Writes out the final group, which no following row was left to flush.
        If PreviousId <> "000" Then
            Dim lastRw As DataRow = dt.NewRow()
            lastRw("EnrolmentID") = PreviousId
            lastRw("HoursOfAttendance") = Math.Round(dHoursOfAttendance, 2).ToString("N2")
            lastRw("HoursCharged") = dHoursCharged.ToString("N2")
            lastRw("AbsentDays") = dAbsentDays
            lastRw("ChildsName") = ChildFullName
            dt.Rows.Add(lastRw)
        End If
        grdAttendances.DataSource = dt
        ' Clears all tables so the dataset holds only the newest result under the name the report
        ' expects.
        If dsBCP.Tables.Contains("BCPSuppEverdence") Then
            dsBCP.Tables.Clear()
        End If
        dsBCP.Tables.Add(dt)
        butPrint.Enabled = True
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        Dim rpt As New ReportDocument

        rpt = New crtCOVID19Supplementary
        rpt.SetDataSource(dsBCP)
        ' Formula text must be a quoted report string, so quotes in the centre name are doubled.
        rpt.DataDefinition.FormulaFields().Item("CentreName").Text = "'" & CentreName.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields().Item("ProviderCRN").Text = "'" & CCSProviderId.ToString & "'"
        rpt.DataDefinition.FormulaFields().Item("ServiceCRN").Text = "'" & CCSServiceID.ToString & "'"
        rpt.DataDefinition.FormulaFields().Item("PrintRange").Text = String.Format("'From {0}  -  To {1} '", lblFromDate.Text, lblToDate.Text)

        '     ReportObjects name    ChildsName1 Text10
        rpt.ReportDefinition.ReportObjects.Item("ChildsName1").ObjectFormat.EnableSuppress = Not chkPrintChildsName.Checked
        rpt.ReportDefinition.ReportObjects.Item("Text10").ObjectFormat.EnableSuppress = Not chkPrintChildsName.Checked


        Dim vwr As New frmReportsViewer(rpt, "BCP")
        vwr.ShowDialog()
        vwr.Dispose()
    End Sub
    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        ' Serves both week boxes, so it branches on the sender's name.
        Dim s As String = sender.Text.ToString
        If s.Trim().Length = 4 Then
            If sender.name = "txtFromWeekNo" Then
                ' This is a text comparison of four-character codes, so "1826" is rejected. It
                ' returns before the label is set, which leaves the old date showing.
                If s < "1827" Then
                    MsgBox("Report not available prior to 1827")
                    Return
                End If
            End If
            ' Only codes strictly between 0801 and 2252 get a date. The end date is the week's
            ' Monday plus six days.
            If (s > "0801") And (s < "2252") Then
                Select Case sender.name
                    Case "txtFromWeekNo"
                        lblFromDate.Text = GetMondayDateFromYW(s)
                    Case "txtToWeekNo"
                        lblToDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(s))
                End Select
            End If
        Else
            ' Any length other than four clears that box's date label.
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = ""
                Case "txtToWeekNo"
                    lblToDate.Text = ""
            End Select
        End If
    End Sub

    Private Sub chkDetailed_CheckedChanged(sender As Object, e As EventArgs) Handles chkDetailed.CheckedChanged
        ' The stored table no longer matches the selected mode, so printing waits for a new
        ' Display.
        butPrint.Enabled = False
    End Sub
End Class
