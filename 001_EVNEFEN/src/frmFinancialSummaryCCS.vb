Imports System.Data.OleDb

''' <summary>
''' The CCS financial summary: for a start and end year week, one line per week with the fees
''' charged, the CCS fee relief, net surcharges, net payments and the amount due, summed from the
''' children's AccountSummary rows, printed with the same summary report as frmFinancialSummary.
''' </summary>
Public Class frmFinancialSummaryCCS

    Private Sub frmFinancialSummaryCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both boxes default to the week before the centre's current week.
        txtStartYW.Text = clsYearWeekDates.GetPreviousYW(clsCentreDetails.CentreYearWeek)
        txtEndYW.Text = txtStartYW.Text
    End Sub

    Private Sub txtStartYW_TextChanged(sender As Object, e As EventArgs) Handles txtStartYW.TextChanged
        lblStartDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtStartYW.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtStartYW.Text)), "")
    End Sub

    Private Sub txtEndYW_TextChanged(sender As Object, e As EventArgs) Handles txtEndYW.TextChanged
        lblEndDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtEndYW.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtEndYW.Text).AddDays(6)), "")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If

        Dim dsReport As New dsEOW
        gblDBConnector.FillDataTable(dsReport.dtCentreDetails, "select * from CentreDetails")
        ' The range header: the Monday of the start week to the Sunday of the end week.
        Dim dr As dsEOW.ReportDataRow = dsReport.ReportData.NewRow
        dr.FromDate = clsYearWeekDates.GetMondayDateFromYW(txtStartYW.Text).ToString("dd MMM yyyy")
        dr.FromYW = "(" & txtStartYW.Text & ")"
        dr.ToDate = clsYearWeekDates.GetMondayDateFromYW(txtEndYW.Text).AddDays(6).ToString("dd MMM yyyy")
        dr.ToYW = "(" & txtEndYW.Text & ")"
        dsReport.ReportData.AddReportDataRow(dr)

        Dim dtWeeks As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" SELECT YearWeek, Sum(WeeklyFee) AS SumWeeklyFee, Sum(CCSAmount) AS SumCCSAmount, " &
                                             " Sum(SurchargesCCSYes) AS SumSurchargesCCSYes, Sum(SurchargesCCSNo) AS SumSurchargesCCSNo, " &
                                             " Sum(CreditsCCSYes) AS SumCreditsCCSYes, Sum(CreditsCCSNo) AS SumCreditsCCSNo, " &
                                             " Sum(AmountPaid) AS SumAmountPaid, Sum(RefundGiven) AS SumRefundGiven, Sum(AmountDue) AS SumAmountDue " &
                                             " FROM AccountSummary WHERE YearWeek Between ? And ? GROUP BY YearWeek ORDER BY YearWeek ", cn)
                da.SelectCommand.Parameters.AddWithValue("@StartYW", txtStartYW.Text)
                da.SelectCommand.Parameters.AddWithValue("@EndYW", txtEndYW.Text)
                da.Fill(dtWeeks)
            End Using
        End Using

        For Each rd As DataRow In dtWeeks.Rows
            Dim line As dsEOW.DataRow = dsReport.Data.NewRow
            line.YearWeek = rd("YearWeek").ToString
            line.Fees = DecCheck(rd("SumWeeklyFee"))
            ' The summary's subsidy column carries the CCS fee relief.
            line.CCB = DecCheck(rd("SumCCSAmount"))
            ' Excursions are already in the weekly fee; credits are held against the surcharges.
            line.Surcharge = DecCheck(rd("SumSurchargesCCSYes")) + DecCheck(rd("SumSurchargesCCSNo")) - DecCheck(rd("SumCreditsCCSYes")) - DecCheck(rd("SumCreditsCCSNo"))
            line.Paid = DecCheck(rd("SumAmountPaid")) - DecCheck(rd("SumRefundGiven"))
            line.WeekBalance = DecCheck(rd("SumAmountDue"))
            ' A week with nothing charged, relieved or paid is left off, as in frmFinancialSummary.
            If line.Fees <> 0 OrElse line.CCB <> 0 OrElse line.Surcharge <> 0 OrElse line.Paid <> 0 Then
                dsReport.Data.AddDataRow(line)
            End If
        Next

        Dim crt As New crtSummaryByWeek()
        crt.SetDataSource(dsReport)
        Dim RptViewer As New frmReportsViewer(crt, "Summary By Week")
        RptViewer.ShowDialog()
    End Sub
End Class
