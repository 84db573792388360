' Lets the user choose a start and an end year-week, shows the Monday of the start week and the
' last day of the end week beside them, and prints an end-of-week statement with one row per
' child. On load, both weeks are set to the week before the centre's current year-week. On print,
' both weeks are checked and the child list is loaded. Then, for each child, the CCBSummary rows
' in the week range are summed over a second connection, the opening balance, week balance and
' amount due are worked out, and rows that pass the exclusion checkboxes are added to a dsEOW
' dataset. That dataset, with the centre details and a header row of dates, is bound to the crtEOW
' report and shown modally.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports EVNEFEN.clsYearWeekDates

Public Class frmEOWSelection
    ''' <summary>
    ''' An invalid week clears the label but leaves the bad text in the box. The print button checks
    ''' both boxes again, so a report never runs with it.
    ''' </summary>
    Private Sub txtStartYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartYW.Validated
        ' This runs when the field is left, so a partly typed week is not checked before typing is
        ' finished.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            lblStartDate.Text = ""
        Else
            ' The label shows the Monday of this week.
            lblStartDate.Text = DateCheck(GetMondayDateFromYW(txtStartYW.Text))
        End If
    End Sub

    ''' <summary>
    ''' The label shows the Monday of the end week plus 6 days, the last day of that week. For a
    ''' Monday of 4 Mar it shows 10 Mar, so the two labels bracket the whole range.
    ''' </summary>
    Private Sub txtEndYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndYW.Validated
        If Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            lblEndDate.Text = ""
        Else
            lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
        End If
    End Sub

    Private Sub frmEOWSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'get last weeks year week
        txtStartYW.Text = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        ' The end week starts equal to the start week, so an unchanged form reports on a single
        ' week.
        txtEndYW.Text = txtStartYW.Text
        ' Both labels come from the start week because the end week was just copied from it.
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtStartYW.Text))
    End Sub

    ''' <summary>
    ''' Builds the report data in memory, one child at a time, and opens the viewer only after the
    ''' loop has finished or stopped on an error.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim dtChildren As DataTable
        ' The end week is checked before the start week. Either one failing shows the same message
        ' and runs no query.
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
                ProgressBar1.Visible = True

                ' Four queries cover the two checkboxes. Ordering by family uses an INNER JOIN to
                ' Families, so a child whose FamilyID matches no Families row is left out of that
                ' ordering.
                If chkOrderbyFamilyName.Checked Then
                    ' When deleted children are shown there is no Visible filter; otherwise only
                    ' children whose Visible equals GetBool(True) are read.
                    If chkShowDeletedChildren.Checked Then
                        dtChildren = gblDBConnector.GetDataTable("Select Children.ID, Children.SurName, Children.FirstName, Families.GuardiansSurname from Children INNER JOIN Families ON Children.FamilyID = Families.ID Order by  Families.GuardiansSurname, Children.Surname,Children.Firstname")
                    Else
                        dtChildren = gblDBConnector.GetDataTable("Select Children.ID, Children.SurName, Children.FirstName, Families.GuardiansSurname from Children INNER JOIN Families ON Children.FamilyID = Families.ID Where Children.Visible = " & gblDBConnector.GetBool(True) & " order by  Families.GuardiansSurname, Children.Surname,Children.Firstname")
                    End If
                Else
                    If chkShowDeletedChildren.Checked Then
                        dtChildren = gblDBConnector.GetDataTable("Select ID,SurName,FirstName from Children Order by Surname,Firstname")
                    Else
                        dtChildren = gblDBConnector.GetDataTable("Select ID,SurName,FirstName from Children Where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,Firstname")
                    End If
                End If
                ' The bar's maximum is the number of children and each child adds one, so the bar
                ' is full when the loop ends. With no children the loop never runs and an empty
                ' report is shown.
                ProgressBar1.Maximum = dtChildren.Rows.Count
                ProgressBar1.Value = 0
                'create dataset
                'pass the data off to the cr report
                Dim ds As New dsEOW
                ds.dtCentreDetails.Clear()
                ' The centre details fill their own table in the dataset for the report to use.
                gblDBConnector.FillDataTable(ds.dtCentreDetails, "select * from CentreDetails")
                ' One ReportData row carries the header. FromDate is the start week's Monday and
                ' ToDate is the end week's Monday plus 6 days, both in "dd MMM yyyy" form, and
                ' each year-week is wrapped in parentheses, so week text 202410 shows as
                ' "(202410)".
                Dim rDataRow As dsEOW.ReportDataRow = ds.ReportData.NewRow
                rDataRow.FromDate = GetMondayDateFromYW(txtStartYW.Text).ToString("dd MMM yyyy")
                rDataRow.FromYW = "(" & txtStartYW.Text & ")"
                rDataRow.ToDate = GetMondayDateFromYW(txtEndYW.Text).AddDays(6).ToString("dd MMM yyyy")
                rDataRow.ToYW = "(" & txtEndYW.Text & ")"
                ds.ReportData.AddReportDataRow(rDataRow)
                ' The week before the start is passed to Calc_OB_FromSummary for each child's
                ' opening balance. The sums below then cover only the weeks from start to end.
                Dim sPreviousYW As String = GetPreviousYW(txtStartYW.Text)
                ' A separate connection is opened once and shared by every child's reader. Finally
                ' closes it even when a query fails part way.
                Dim gblConn2 As IDbConnection = gblDBConnector.GetDbConnection
                Try

                    gblConn2.Open()
                    For Each dr As DataRow In dtChildren.Rows
                        ProgressBar1.Increment(1)
                        Dim ChildID As Integer = dr("ID")
                        Dim dDataRow = ds.Data.NewDataRow
                        ' The opening balance is fetched before the row's amounts, since Due and
                        ' the no-activity test below both use it.
                        dDataRow.OpeningBalance = Calc_OB_FromSummary(ChildID, sPreviousYW)
                        lblProgress.Text = UCase(dr("SurName").ToString) & " " & dr("Firstname").ToString
                        dDataRow.ChildName = UCase(dr("SurName").ToString) & " " & dr("Firstname").ToString
                        ' DoEvents lets the name label and the progress bar repaint while the long
                        ' loop runs on the UI thread.
                        Application.DoEvents()
                        Dim sSQL As String
                        ' A non-empty ProgramConverted picks the column layout with BSC, ASC and
                        ' Vac columns and separate CCB Yes/No surcharges and credits. Otherwise
                        ' the Before, After and Vac layout with a single surcharge column is used.
                        ' The reading code below must follow the same test, so that it only asks
                        ' for column aliases the chosen query returns.
                        If dbNullCheck(clsCentreDetails.ProgramConverted) > "" Then

                            ' The child's ID and the week text are joined straight into the SQL.
                            ' BETWEEN includes both the start and end weeks.
                            sSQL = " Select Sum(WeeklyFee)   as SumWeeklyFee, Sum(WeeklyFeeBSC)  as SumWeeklyFeeBefore, " &
                                    " Sum(WeeklyFeeASC)  as SumWeeklyFeeAfter,  Sum(WeeklyFeeVac)  as SumWeeklyFeeVac,  Sum(CCBAmount)   as SumCCBAmount," &
                                    " Sum(CCBAmountBSC)  as SumCCBAmountBefore,  Sum(CCBAmountASC)  as SumCCBAmountAfter,  Sum(CCBAmountVac)  as SumCCBAmountVac, " &
                                    " Sum(CCRAmount)   as SumCCRAmount, Sum(CCRAmountBSC)  as SumCCRAmountBefore,  Sum(CCRAmountASC)  as SumCCRAmountAfter, " &
                                    " Sum(CCRAmountVac)  as SumCCRAmountVac,  Sum(JETAmount)   as SumJetAmount, Sum(JetAmountBSC)  as SumJetAmountBefore, " &
                                    " Sum(JetAmountASC)  as SumJetAmountAfter,  Sum(JetAmountVac)  as SumJetAmountVac,  Sum(CCBSpecial)  as SumSpecial, " &
                                    "  Sum(CCBSpecialBSC) as SumCCBSpecialBefore, Sum(CCBSpecialASC) as SumCCBSpecialAfter, Sum(CCBSpecialVac) as SumCCBSpecialVac, " &
                                    "  Sum(AmountDue)   as SumAmountDue, Sum(AmountDueBSC)  as SumAmountDueBefore,  Sum(AmountDueASC)  as SumAmountDueAfter,  Sum(AmountDueVac)  as SumAmountDueVac, " &
                                    "  Sum(AmountPaid)  as SumAmountPaid,  Sum(RefundGiven) as SumRefundGiven, " &
                                    " Sum(SurchargesCCBYes) as SumSurchargesCCBYes, Sum(SurchargesCCBNo) as SumSurchargesCCBNo, " &
                                    " Sum(SurchargesCCBYesBSC) as SumSurchargesCCBYesBSC, Sum(SurchargesCCBNoBSC) as SumSurchargesCCBNoBSC, " &
                                    " Sum(SurchargesCCBYesASC) as SumSurchargesCCBYesASC, Sum(SurchargesCCBNoASC) as SumSurchargesCCBNoASC, " &
                                    " Sum(SurchargesCCBYesVAC) as SumSurchargesCCBYesVAC, Sum(SurchargesCCBNoVAC) as SumSurchargesCCBNoVAC, " &
                                    " Sum(CreditsCCBYes)    as SumCreditsCCBYes,    Sum(CreditsCCBNo)    as SumCreditsCCBNo, " &
                                     " Sum(CreditsCCBYesBSC)    as SumCreditsCCBYesBSC,    Sum(CreditsCCBNoBSC)    as SumCreditsCCBNoBSC, " &
                                          " Sum(CreditsCCBYesASC)    as SumCreditsCCBYesASC,    Sum(CreditsCCBNoASC)    as SumCreditsCCBNoASC, " &
                                               " Sum(CreditsCCBYesVAC)    as SumCreditsCCBYesVAC,    Sum(CreditsCCBNoVAC)    as SumCreditsCCBNoVAC     " &
                                                " from CCBSummary where ChildID = " & ChildID & " and YearWeek Between '" & txtStartYW.Text & "' and '" & txtEndYW.Text & "'"

                        Else
                            sSQL = "select Sum(WeeklyFee) as SumWeeklyFee, Sum(CCBAmount) as SumCCBAmount,Sum(CCRAmount) as SumCCRAmount,Sum(JETAmount) as SumJetAmount,Sum(CCBSpecial) as SumSpecial,Sum(Surcharges) as SumSurcharges,Sum(AmountDue) as SumAmountDue,Sum(AmountPaid) as SumAmountPaid,Sum(RefundGiven) as SumRefundGiven,Sum(WeeklyFeeBefore) as SumWeeklyFeeBefore,Sum(WeeklyFeeAfter) as SumWeeklyFeeAfter, Sum(WeeklyFeeVac) as SumWeeklyFeeVac,Sum(CCBAmountBefore) as SumCCBAmountBefore,Sum(CCBAmountAfter) as SumCCBAmountAfter,Sum(CCBAmountVac) as SumCCBAmountVac,Sum(CCRAmountBefore) as SumCCRAmountBefore,Sum(CCRAmountAfter) as SumCCRAmountAfter,Sum(CCRAmountVac) as SumCCRAmountVac,Sum(JetAmountBefore) as SumJetAmountBefore,Sum(JetAmountAfter) as SumJetAmountAfter,Sum(JetAmountVac) as SumJetAmountVac,Sum(CCBSpecialBefore) as SumCCBSpecialBefore,Sum(CCBSpecialAfter) as SumCCBSpecialAfter,Sum(CCBSpecialVac) as SumCCBSpecialVac,Sum(SurchargesBefore) as SumSurchargesBefore,Sum(SurchargesAfter) as SumSurchargesAfter,Sum(SurchargesVac) as SumSurchargesVac,Sum(AmountDueBefore) as SumAmountDueBefore,Sum(AmountDueAfter) as SumAmountDueAfter,Sum(AmountDueVac) as SumAmountDueVac from CCBSummary where ChildID = " & ChildID & " and YearWeek Between '" & txtStartYW.Text & "' and '" & txtEndYW.Text & "'"
                        End If


                        ' These sums have no GROUP BY, so a child with no rows in the range gets
                        ' NULL sums. Every value read below passes through DecCheck.
                        Dim i As IDataReader = gblDBConnector.GetDataReader(sSQL, gblConn2)

                        If i.Read Then
                            If dbNullCheck(clsCentreDetails.ProgramConverted) > "" Then
                                ' For OSHC centres the three session columns are added together.
                                ' Other centre types read the whole-week totals.
                                Select Case clsCentreDetails.CentreType
                                    Case TypeOfCentre.OSHC
                                        dDataRow.CCB = DecCheck(i("SumCCBAmountBefore")) + DecCheck(i("SumCCBAmountAfter")) + DecCheck(i("SumCCBAmountVac"))
                                        dDataRow.Fees = DecCheck(i("SumWeeklyFeeBefore")) + DecCheck(i("SumWeeklyFeeAfter")) + DecCheck(i("SumWeeklyFeeVac"))
                                        dDataRow.Jet = DecCheck(i("SumJetAmountBefore")) + DecCheck(i("SumJetAmountAfter")) + DecCheck(i("SumJetAmountVac"))
                                        dDataRow.SpecialCCB = DecCheck(i("SumCCBSpecialBefore")) + DecCheck(i("SumCCBSpecialAfter")) + DecCheck(i("SumCCBSpecialVac"))
                                        ' Surcharge is the CCB Yes and No surcharges minus the CCB
                                        ' Yes and No credits across all three sessions. For
                                        ' example, surcharges of 10 + 5 and credits of 3 give 12.
                                        dDataRow.Surcharge = DecCheck(i("SumSurchargesCCBYesBSC")) + DecCheck(i("SumSurchargesCCBYesASC")) + DecCheck(i("SumSurchargesCCBYesVAC"))
                                        dDataRow.Surcharge += DecCheck(i("SumSurchargesCCBNoBSC")) + DecCheck(i("SumSurchargesCCBNoASC")) + DecCheck(i("SumSurchargesCCBNoVAC"))
                                        dDataRow.Surcharge -= DecCheck(i("SumCreditsCCBYesBSC")) + DecCheck(i("SumCreditsCCBYesASC")) + DecCheck(i("SumCreditsCCBYesVAC"))
                                        dDataRow.Surcharge -= DecCheck(i("SumCreditsCCBNoBSC")) + DecCheck(i("SumCreditsCCBNoASC")) + DecCheck(i("SumCreditsCCBNoVAC"))
                                        ' Paid is net of refunds, so 100 paid with a 20 refund
                                        ' gives 80.
                                        dDataRow.Paid = DecCheck(i("SumAmountPaid")) - DecCheck(i("SumRefundGiven"))
                                        dDataRow.CCR = DecCheck(i("SumCCRAmountBefore")) + DecCheck(i("SumCCRAmountAfter")) + DecCheck(i("SumCCRAmountVac"))
                                        dDataRow.WeekBalance = DecCheck(i("SumAmountDueBefore")) + DecCheck(i("SumAmountDueAfter")) + DecCheck(i("SumAmountDueVac"))
                                    Case Else
                                        dDataRow.CCB = DecCheck(i("SumCCBAmount"))
                                        dDataRow.Fees = DecCheck(i("SumWeeklyFee"))
                                        dDataRow.Jet = DecCheck(i("SumJetAmount"))
                                        dDataRow.SpecialCCB = DecCheck(i("SumSpecial"))
                                        ' Same netting as the OSHC case, but using the whole-week
                                        ' totals.
                                        dDataRow.Surcharge = DecCheck(i("SumSurchargesCCBYes")) + DecCheck(i("SumSurchargesCCBNo"))
                                        dDataRow.Surcharge -= DecCheck(i("SumCreditsCCBYes")) + DecCheck(i("SumCreditsCCBNo"))
                                        dDataRow.Paid = DecCheck(i("SumAmountPaid")) - DecCheck(i("SumRefundGiven"))
                                        dDataRow.CCR = DecCheck(i("SumCCRAmount"))
                                        dDataRow.WeekBalance = DecCheck(i("SumAmountDue"))
                                End Select
                            Else
                                Select Case clsCentreDetails.CentreType
                                    Case TypeOfCentre.OSHC
                                        dDataRow.CCB = DecCheck(i("SumCCBAmountBefore")) + DecCheck(i("SumCCBAmountAfter")) + DecCheck(i("SumCCBAmountVac"))
                                        dDataRow.Fees = DecCheck(i("SumWeeklyFeeBefore")) + DecCheck(i("SumWeeklyFeeAfter")) + DecCheck(i("SumWeeklyFeeVac"))
                                        dDataRow.Jet = DecCheck(i("SumJetAmountBefore")) + DecCheck(i("SumJetAmountAfter")) + DecCheck(i("SumJetAmountVac"))
                                        dDataRow.SpecialCCB = DecCheck(i("SumCCBSpecialBefore")) + DecCheck(i("SumCCBSpecialAfter")) + DecCheck(i("SumCCBSpecialVac"))
                                        ' This layout has no credit columns, so Surcharge is the
                                        ' surcharges alone.
                                        dDataRow.Surcharge = DecCheck(i("SumSurchargesBefore")) + DecCheck(i("SumSurchargesAfter")) + DecCheck(i("SumSurchargesVac"))
                                        dDataRow.Paid = DecCheck(i("SumAmountPaid")) - DecCheck(i("SumRefundGiven"))
                                        dDataRow.CCR = DecCheck(i("SumCCRAmountBefore")) + DecCheck(i("SumCCRAmountAfter")) + DecCheck(i("SumCCRAmountVac"))
                                        dDataRow.WeekBalance = DecCheck(i("SumAmountDueBefore")) + DecCheck(i("SumAmountDueAfter")) + DecCheck(i("SumAmountDueVac"))
                                    Case Else
                                        dDataRow.CCB = DecCheck(i("SumCCBAmount"))
                                        dDataRow.Fees = DecCheck(i("SumWeeklyFee"))
                                        dDataRow.Jet = DecCheck(i("SumJetAmount"))
                                        dDataRow.SpecialCCB = DecCheck(i("SumSpecial"))
                                        dDataRow.Surcharge = DecCheck(i("SumSurcharges"))
                                        dDataRow.Paid = DecCheck(i("SumAmountPaid")) - DecCheck(i("SumRefundGiven"))
                                        dDataRow.CCR = DecCheck(i("SumCCRAmount"))
                                        dDataRow.WeekBalance = DecCheck(i("SumAmountDue"))
                                End Select

                            End If
                            ' Due is the week balance plus the opening balance minus the net paid.
                            ' For example, 150 + 40 - 80 gives 110.
                            dDataRow.Due = dDataRow.WeekBalance + dDataRow.OpeningBalance - dDataRow.Paid
                            ' The exclusion checks only set Hide. More than one can apply, and any
                            ' of them keeps the row out of the report.
                            If chkExcludeCredit.Checked = True Then
                                If dDataRow.Due < 0 Then dDataRow.Hide = True
                            End If
                            If chkExcludeZeroBalance.Checked = True Then
                                If dDataRow.Due = 0 Then dDataRow.Hide = True
                            End If
                            ' No activity needs Due, WeekBalance, Paid and Fees all to be zero. A
                            ' child with a zero due but some fees still shows.
                            If chkExcludeNoActivity.Checked = True And dDataRow.Due = 0 And dDataRow.WeekBalance = 0 And dDataRow.Paid = 0 And dDataRow.Fees = 0 Then
                                dDataRow.Hide = True
                            End If

                        Else
                            ' With no summary row every amount is zero and Due equals the opening
                            ' balance. Here only the no-activity box is applied, and it hides the
                            ' row just when the opening balance is also zero.
                            dDataRow.CCB = 0.0
                            dDataRow.Fees = 0.0
                            dDataRow.Jet = 0.0
                            dDataRow.SpecialCCB = 0.0
                            dDataRow.Surcharge = 0.0
                            dDataRow.Paid = 0.0
                            dDataRow.CCR = 0.0
                            dDataRow.WeekBalance = 0.0
                            dDataRow.Due = dDataRow.WeekBalance + dDataRow.OpeningBalance - dDataRow.Paid
                            If chkExcludeNoActivity.Checked And dDataRow.OpeningBalance = 0 Then dDataRow.Hide = True
                        End If
                        ' The reader is closed before the next child's query runs on the same
                        ' connection.
                        i.Close()

                        ' Hidden rows are never added, so they do not appear in the report data.
                        If dDataRow.Hide = False Then ds.Data.AddDataRow(dDataRow)
                    Next
                Catch ex As Exception
                    ' Any error stops the loop and shows its message. The report is still built
                    ' below from the rows added so far.
                    MsgBox(ex.Message)
                Finally
                    gblConn2.Close()
                End Try
                ProgressBar1.Visible = False
                ' The filled dataset is bound to the report and shown in a modal viewer, so this
                ' handler returns only after the viewer closes.
                Dim crpt As New crtEOW
                crpt.SetDataSource(ds)
                Dim frm = New frmReportsViewer(crpt, "End of Week")
                frm.ShowDialog()
            Else
                ' Reached when the end week is valid but the start week is not.
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
        Else
            ' Reached when the end week is invalid; the start week is not checked.
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
        End If
    End Sub
End Class
