' Lets the user pick a range of year-week numbers, shows the first and last dates of that range,
' and prints a week-by-week financial summary for it. The load handler fills both boxes with the
' week before the centre's current week. Each box's change handler checks the text and updates its
' date label. The print handler checks both boxes again, then sums the CCBSummary columns once for
' each week number from start to end on one shared connection. It adds one row per week with any
' non-zero figure to a dsEOW dataset, gives that dataset to crtSummaryByWeek and shows the report
' in a modal viewer.
Imports EVNEFEN.clsYearWeekDates
Public Class frmFinancialSummary

    ''' <summary>
    ''' Setting txtStartYW.Text and txtEndYW.Text here raises their TextChanged handlers, which set
    ''' the date labels and can show the message box if the box is not focused. The last two lines
    ''' then set both labels again, so the values shown on opening are the ones assigned here.
    ''' </summary>
    Private Sub frmEOWSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtStartYW.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        txtEndYW.Text = txtStartYW.Text
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)
        ' The end label shows the Monday of the start week plus six days, which is the last day of
        ' that same week, because both boxes start on one week.
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtStartYW.Text))
    End Sub


    ''' <summary>
    ''' This runs on every edit; the message box shows only when the box is not being typed in, so
    ''' a partly typed week number raises none.
    ''' </summary>
    Private Sub txtStartYW_TextChanged(sender As Object, e As EventArgs) Handles txtStartYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            End If
            lblStartDate.Text = ""

        Else
            ' When the week is valid, the label shows that week's Monday.
            lblStartDate.Text = DateCheck(GetMondayDateFromYW(txtStartYW.Text))

        End If
    End Sub

    ''' <summary>
    ''' Follows the same focus rule as the start box. The label shows the Monday of the end week
    ''' plus six days, so the range covers the whole of the last week.
    ''' </summary>
    Private Sub txtEndYW_TextChanged(sender As Object, e As EventArgs) Handles txtEndYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            End If
            lblEndDate.Text = ""
        Else

            lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))

        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Both boxes are checked again here because the change handlers only clear the labels and
        ' do not stop a print with a bad week.
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) AndAlso clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            ' cnt is the loop counter and goes up by one on each pass. Every whole number from the
            ' start week to the end week is queried as a YearWeek value.
            Dim cnt As Integer = NumCheck(txtStartYW.Text)
            Dim EndYW As Integer = NumCheck(txtEndYW.Text)
            Dim yw As Integer = 0
            ' prCnt counts only the weeks whose query returned a row. It drives the progress bar,
            ' so its value stays within the maximum set below.
            Dim prCnt As Integer = 0
            ProgressBar1.Visible = True
            ' The loop is inclusive, so there are EndYW - cnt + 1 weeks and the bar runs from 0 to
            ' EndYW - cnt. For example, start 100 and end 103 give a maximum of 3, four weeks and
            ' values 0 to 3. If the end is before the start, the maximum is held at 0 and no week
            ' is queried.
            ProgressBar1.Maximum = Math.Max(0, EndYW - cnt)
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            lblProgress.Visible = True
            Dim dsReport As New dsEOW
            dsReport.dtCentreDetails.Clear()
            ' Fills the dataset's centre details table with every column of CentreDetails. The
            ' whole dataset, including this table, goes to the report.
            gblDBConnector.FillDataTable(dsReport.dtCentreDetails, "select * from CentreDetails")
            ' Adds a single header row with the range. FromDate is the start week's Monday and
            ' ToDate is the end week's Monday plus six days, both in "dd MMM yyyy" form. The week
            ' numbers are stored in brackets, for example "(" & text & ")".
            Dim dr As dsEOW.ReportDataRow = dsReport.ReportData.NewRow
            dr.FromDate = GetMondayDateFromYW(txtStartYW.Text).ToString("dd MMM yyyy")
            dr.FromYW = "(" & txtStartYW.Text & ")"
            dr.ToDate = (GetMondayDateFromYW(txtEndYW.Text).AddDays(6)).ToString("dd MMM yyyy")
            dr.ToYW = "(" & txtEndYW.Text & ")"
            dsReport.ReportData.AddReportDataRow(dr)
            Dim cn As IDbConnection
            ' One connection serves every week's query. The reader is closed at the end of each
            ' pass so the next query can open a new reader on it.
            cn = gblDBConnector.GetDbConnection
            Dim rd As IDataReader
            Dim line As dsEOW.DataRow

            Do Until cnt > EndYW
                yw = cnt
                ' Str gives a leading space for a positive number, so the label shows the week
                ' with a space before it. The query trims that space before putting the week into
                ' the WHERE clause.
                lblProgress.Text = Str(yw)
                Dim strSQL As String
                ' A ProgramConverted value with any text chooses the newer column set. That set
                ' has BSC, ASC and Vac session columns and splits surcharges and credits into CCB
                ' Yes and No. Otherwise the older Before, After and Vac columns with a single
                ' Surcharges figure are used. The aliases each branch creates are the only names
                ' the reading code below may use.
                If dbNullCheck(clsCentreDetails.ProgramConverted) > "" Then
                    'New Week + Program B4/Aft
                    strSQL = " Select Sum(WeeklyFee)   as SumWeeklyFee, " &
                                    "Sum(WeeklyFeeBSC)  as SumWeeklyFeeBefore,  " &
                                    "Sum(WeeklyFeeASC)  as SumWeeklyFeeAfter,  " &
                                    "Sum(WeeklyFeeVac)  as SumWeeklyFeeVac, " &
                                    " " &
                                    "Sum(CCBAmount)   as SumCCBAmount, " &
                                    "Sum(CCBAmountBSC)  as SumCCBAmountBefore,  " &
                                    "Sum(CCBAmountASC)  as SumCCBAmountAfter,  " &
                                    "Sum(CCBAmountVac)  as SumCCBAmountVac, " &
                                    " " &
                                    "Sum(CCRAmount)   as SumCCRAmount, " &
                                    "Sum(CCRAmountBSC)  as SumCCRAmountBefore,  " &
                                    "Sum(CCRAmountASC)  as SumCCRAmountAfter,  " &
                                    "Sum(CCRAmountVac)  as SumCCRAmountVac, " &
                                    " " &
                                    "Sum(JETAmount)   as SumJetAmount, " &
                                    "Sum(JetAmountBSC)  as SumJetAmountBefore,  " &
                                    "Sum(JetAmountASC)  as SumJetAmountAfter,  " &
                                    "Sum(JetAmountVac)  as SumJetAmountVac, " &
                                    " " &
                                    "Sum(CCBSpecial)  as SumSpecial,  " &
                                    " Sum(CCBSpecialBSC) as SumCCBSpecialBefore, " &
                                    "Sum(CCBSpecialASC) as SumCCBSpecialAfter, " &
                                    "Sum(CCBSpecialVac) as SumCCBSpecialVac,  " &
                                    " " &
                                    "Sum(AmountDue)   as SumAmountDue, " &
                                    "Sum(AmountDueBSC)  as SumAmountDueBefore,  " &
                                    "Sum(AmountDueASC)  as SumAmountDueAfter,  " &
                                    "Sum(AmountDueVac)  as SumAmountDueVac,  " &
                                    " " &
                                    "Sum(AmountPaid)  as SumAmountPaid,  " &
                                    "Sum(RefundGiven) as SumRefundGiven, " &
                                    " " &
                                    "Sum(SurchargesCCBYes) as SumSurchargesCCBYes, " &
                                    "Sum(SurchargesCCBNo) as SumSurchargesCCBNo, " &
                                    "Sum(SurchargesCCBYesBSC) as SumSurchargesCCBYesBSC, " &
                                    "Sum(SurchargesCCBNoBSC) as SumSurchargesCCBNoBSC, " &
                                    "Sum(SurchargesCCBYesASC) as SumSurchargesCCBYesASC, " &
                                    "Sum(SurchargesCCBNoASC) as SumSurchargesCCBNoASC, " &
                                    "Sum(SurchargesCCBYesVAC) as SumSurchargesCCBYesVAC, " &
                                    "Sum(SurchargesCCBNoVAC) as SumSurchargesCCBNoVAC, " &
                                    " " &
                                    "Sum(CreditsCCBYes)    as SumCreditsCCBYes,    " &
                                    "Sum(CreditsCCBNo)    as SumCreditsCCBNo,    " &
                                    "Sum(CreditsCCBYesBSC)    as SumCreditsCCBYesBSC,    " &
                                    "Sum(CreditsCCBNoBSC)    as SumCreditsCCBNoBSC,    " &
                                    "Sum(CreditsCCBYesASC)    as SumCreditsCCBYesASC,    " &
                                    "Sum(CreditsCCBNoASC)    as SumCreditsCCBNoASC,    " &
                                    "Sum(CreditsCCBYesVAC)    as SumCreditsCCBYesVAC,    " &
                                    "Sum(CreditsCCBNoVAC)    as SumCreditsCCBNoVAC    " &
                                "  From CCBSummary  Where YearWeek  =  '" & Trim(Str(yw)) & "'"
                Else
                    'Old style
                    strSQL = " select Sum(WeeklyFee) as SumWeeklyFee, " &
                                    "Sum(CCBAmount) as SumCCBAmount," &
                                    "Sum(CCRAmount) as SumCCRAmount," &
                                    "Sum(JETAmount) as SumJetAmount," &
                                    "Sum(CCBSpecial) as SumSpecial," &
                                    "Sum(Surcharges) as SumSurcharges," &
                                    "Sum(AmountDue) as SumAmountDue," &
                                    "Sum(AmountPaid) as SumAmountPaid," &
                                    "Sum(RefundGiven) as SumRefundGiven," &
                                    "Sum(WeeklyFeeBefore) as SumWeeklyFeeBefore," &
                                    "Sum(WeeklyFeeAfter) as SumWeeklyFeeAfter, " &
                                    "Sum(WeeklyFeeVac) as SumWeeklyFeeVac," &
                                    "Sum(CCBAmountBefore) as SumCCBAmountBefore," &
                                    "Sum(CCBAmountAfter) as SumCCBAmountAfter," &
                                    "Sum(CCBAmountVac) as SumCCBAmountVac," &
                                    "Sum(CCRAmountBefore) as SumCCRAmountBefore," &
                                    "Sum(CCRAmountAfter) as SumCCRAmountAfter," &
                                    "Sum(CCRAmountVac) as SumCCRAmountVac," &
                                    "Sum(JetAmountBefore) as SumJetAmountBefore," &
                                    "Sum(JetAmountAfter) as SumJetAmountAfter," &
                                    "Sum(JetAmountVac) as SumJetAmountVac," &
                                    "Sum(CCBSpecialBefore) as SumCCBSpecialBefore," &
                                    "Sum(CCBSpecialAfter) as SumCCBSpecialAfter," &
                                    "Sum(CCBSpecialVac) as SumCCBSpecialVac," &
                                    "Sum(SurchargesBefore) as SumSurchargesBefore," &
                                    "Sum(SurchargesAfter) as SumSurchargesAfter," &
                                    "Sum(SurchargesVac) as SumSurchargesVac," &
                                    "Sum(AmountDueBefore) as SumAmountDueBefore," &
                                    "Sum(AmountDueAfter) as SumAmountDueAfter," &
                                    "Sum(AmountDueVac) as SumAmountDueVac " &
                                    " From CCBSummary Where YearWeek =  '" & Trim(Str(yw)) & "'"


                End If

                ' Lets the form repaint the progress label and bar between queries, since the
                ' whole loop runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()

                rd = gblDBConnector.GetDataReader(strSQL, cn)

                ' An aggregate query with no matching rows still returns one row, with null sums.
                ' So Read normally succeeds even for a week that has no data, and such weeks are
                ' usually dropped by the all-zero test further down.
                If rd.Read Then
                    line = dsReport.Data.NewRow
                    ' The bar is set before prCnt goes up, so the first week read shows 0. With
                    ' four weeks the values are 0 to 3, which matches the maximum of EndYW - cnt.
                    ProgressBar1.Value = prCnt
                    prCnt = prCnt + 1


                    ' Repeats the query-branch test so each rd(...) name matches an alias from the
                    ' query just run. Reading, for example, SumSurchargesCCBYesBSC after the
                    ' old-style query would name a column that is not there.
                    If dbNullCheck(clsCentreDetails.ProgramConverted) > "" Then
                        'New Week + Program B4/Aft
                        Select Case clsCentreDetails.CentreType
                            ' OSHC centres build each figure by adding the BSC, ASC and Vac parts.
                            ' Surcharge is all surcharges minus all credits over the three
                            ' sessions. For example, surcharges of 10 + 5 + 0 (CCB Yes) and 2 + 0
                            ' + 0 (CCB No), minus credits of 3, give 14. Paid is payments less
                            ' refunds: 100 paid with 20 refunded gives 80.
                            Case TypeOfCentre.OSHC
                                line.CCB = DecCheck(rd("SumCCBAmountBefore")) + DecCheck(rd("SumCCBAmountAfter")) + DecCheck(rd("SumCCBAmountVac"))
                                line.Fees = DecCheck(rd("SumWeeklyFeeBefore")) + DecCheck(rd("SumWeeklyFeeAfter")) + DecCheck(rd("SumWeeklyFeeVac"))
                                line.Jet = DecCheck(rd("SumJetAmountBefore")) + DecCheck(rd("SumJetAmountAfter")) + DecCheck(rd("SumJetAmountVac"))
                                line.SpecialCCB = DecCheck(rd("SumCCBSpecialBefore")) + DecCheck(rd("SumCCBSpecialAfter")) + DecCheck(rd("SumCCBSpecialVac"))
                                line.Surcharge = DecCheck(rd("SumSurchargesCCBYesBSC")) + DecCheck(rd("SumSurchargesCCBYesASC")) + DecCheck(rd("SumSurchargesCCBYesVAC"))
                                line.Surcharge += DecCheck(rd("SumSurchargesCCBNoBSC")) + DecCheck(rd("SumSurchargesCCBNoASC")) + DecCheck(rd("SumSurchargesCCBNoVAC"))
                                line.Surcharge -= DecCheck(rd("SumCreditsCCBYesBSC")) + DecCheck(rd("SumCreditsCCBYesASC")) + DecCheck(rd("SumCreditsCCBYesVAC"))
                                line.Surcharge -= DecCheck(rd("SumCreditsCCBNoBSC")) + DecCheck(rd("SumCreditsCCBNoASC")) + DecCheck(rd("SumCreditsCCBNoVAC"))
                                line.Paid = DecCheck(rd("SumAmountPaid")) - DecCheck(rd("SumRefundGiven"))
                                line.CCR = DecCheck(rd("SumCCRAmountBefore")) + DecCheck(rd("SumCCRAmountAfter")) + DecCheck(rd("SumCCRAmountVac"))
                                line.WeekBalance = DecCheck(rd("SumAmountDueBefore")) + DecCheck(rd("SumAmountDueAfter")) + DecCheck(rd("SumAmountDueVac"))
                            ' Other centre types use the whole-week totals. Surcharge is still
                            ' surcharges Yes plus No, minus credits Yes plus No, as one
                            ' expression.
                            Case Else
                                line.CCB = DecCheck(rd("SumCCBAmount"))
                                line.Fees = DecCheck(rd("SumWeeklyFee"))
                                line.Jet = DecCheck(rd("SumJetAmount"))
                                line.SpecialCCB = DecCheck(rd("SumSpecial"))
                                line.Surcharge = DecCheck(rd("SumSurchargesCCBYes")) + DecCheck(rd("SumSurchargesCCBNo")) - (DecCheck(rd("SumCreditsCCBYes")) + DecCheck(rd("SumCreditsCCBNo")))
                                line.Paid = DecCheck(rd("SumAmountPaid")) - DecCheck(rd("SumRefundGiven"))
                                line.CCR = DecCheck(rd("SumCCRAmount"))
                                line.WeekBalance = DecCheck(rd("SumAmountDue"))

                        End Select
                    Else
                        ' The old-style query has one Surcharges column per session and no credit
                        ' columns, so Surcharge here is just the sum of those figures with nothing
                        ' taken off.
                        Select Case clsCentreDetails.CentreType
                            Case TypeOfCentre.OSHC
                                line.CCB = DecCheck(rd("SumCCBAmountBefore")) + DecCheck(rd("SumCCBAmountAfter")) + DecCheck(rd("SumCCBAmountVac"))
                                line.Fees = DecCheck(rd("SumWeeklyFeeBefore")) + DecCheck(rd("SumWeeklyFeeAfter")) + DecCheck(rd("SumWeeklyFeeVac"))
                                line.Jet = DecCheck(rd("SumJetAmountBefore")) + DecCheck(rd("SumJetAmountAfter")) + DecCheck(rd("SumJetAmountVac"))
                                line.SpecialCCB = DecCheck(rd("SumCCBSpecialBefore")) + DecCheck(rd("SumCCBSpecialAfter")) + DecCheck(rd("SumCCBSpecialVac"))
                                line.Surcharge = DecCheck(rd("SumSurchargesBefore")) + DecCheck(rd("SumSurchargesAfter")) + DecCheck(rd("SumSurchargesVac"))
                                line.Paid = DecCheck(rd("SumAmountPaid")) - DecCheck(rd("SumRefundGiven"))
                                line.CCR = DecCheck(rd("SumCCRAmountBefore")) + DecCheck(rd("SumCCRAmountAfter")) + DecCheck(rd("SumCCRAmountVac"))
                                line.WeekBalance = DecCheck(rd("SumAmountDueBefore")) + DecCheck(rd("SumAmountDueAfter")) + DecCheck(rd("SumAmountDueVac"))
                            ' The single SumSurcharges total is used as it stands for non-OSHC
                            ' centres under the old column set.
                            Case Else
                                line.CCB = DecCheck(rd("SumCCBAmount"))
                                line.Fees = DecCheck(rd("SumWeeklyFee"))
                                line.Jet = DecCheck(rd("SumJetAmount"))
                                line.SpecialCCB = DecCheck(rd("SumSpecial"))
                                line.Surcharge = DecCheck(rd("SumSurcharges"))
                                line.Paid = DecCheck(rd("SumAmountPaid")) - DecCheck(rd("SumRefundGiven"))
                                line.CCR = DecCheck(rd("SumCCRAmount"))
                                line.WeekBalance = DecCheck(rd("SumAmountDue"))

                        End Select
                    End If
                    ' Str keeps its leading space here, so the YearWeek stored in the report row
                    ' starts with a space.
                    line.YearWeek = Str(yw)


                    ' A week is left out only when all seven figures are zero. WeekBalance is not
                    ' tested, so a week whose only non-zero figure is the balance is also left
                    ' out.
                    If line.Fees = 0 And line.CCB = 0 And line.CCR = 0 And line.Jet = 0 And line.SpecialCCB = 0 And line.Surcharge = 0 And line.Paid = 0 Then

                    Else

                        'Build DataSet Here
                        dsReport.Data.AddDataRow(line)

                    End If
                End If
                ' The reader is closed and cnt moves on even when Read found no row, so a week
                ' with no result neither ends the loop nor repeats.
                rd.Close()
                cnt = cnt + 1
            Loop
            ProgressBar1.Visible = False
            ' At this point the dataset holds the centre details, the single range header row and
            ' one Data row per week kept. That is what the report is bound to.
            Dim crt As New crtSummaryByWeek()
            crt.SetDataSource(dsReport)


            Dim RptViewer As New frmReportsViewer(crt, "Summary By Week")
            ' ShowDialog blocks until the viewer is closed, so the report and dataset stay in use
            ' for the whole time it is open.
            RptViewer.ShowDialog()
        Else
            ' Shown when either box fails validation. In that case nothing is queried and no
            ' report is built.
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
        End If
    End Sub
End Class
