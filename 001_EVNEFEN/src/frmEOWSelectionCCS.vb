' Lets the user pick a range of year-week numbers and an optional account flag, then builds an
' end-of-week financial report with one row per child. Both week boxes validate themselves
' whenever their text changes and show a date beside them: the Monday of the start week, and six
' days after the Monday of the end week. The load handler fills both boxes with the week before
' the centre's current week and fills the flag combo. The print handler reads the children, runs
' an opening-balance query and a range-total query for each child, drops rows by balance, and
' passes the dataset to a report shown modally.
Imports EVNEFEN.dsCCSFinancialReports
Imports EVNEFEN.clsYearWeekDates

Public Class frmEOWSelectionCCS
    Private StartWeek As String
    Private EndWeek As String
    Private AccountingFlagGuid As String
    Private Sub txtStartYW_TextChanged(sender As Object, e As EventArgs) Handles txtStartYW.TextChanged
        ' The message is shown only when the box does not have focus, so a half-typed week does
        ' not raise a message on every keystroke. Text set from code, as in the load handler,
        ' still fires this handler.
        If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblStartDate.Text = ""
        Else
            ' The label shows the Monday of the week.
            lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)
        End If


    End Sub

    Private Sub txtEndYW_TextChanged(sender As Object, e As EventArgs) Handles txtEndYW.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) = False Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblEndDate.Text = ""
        Else
            ' The end label is six days after that week's Monday, the last day of the week. The
            ' Monday value goes through DateCheck before the days are added.
            lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
        End If

    End Sub
    Private FormIsLoading As Object = False
    Private Sub frmEOWSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The week values are strings, so this floor is a string comparison. It orders correctly
        ' only when both values have the same number of characters.
        StartWeek = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        ' data has been removed 
        If StartWeek < "1827" Then StartWeek = "1827"
        EndWeek = StartWeek
        ' Setting these texts fires the TextChanged handlers, which fill the labels. The two lines
        ' after this then set the labels again.
        txtStartYW.Text = StartWeek
        txtEndYW.Text = EndWeek
        lblStartDate.Text = GetMondayDateFromYW(StartWeek)
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(EndWeek))

        Try
            FormIsLoading = True


            ' Load the account flag combobox
            Dim dt As DataTable = gblDBConnector.GetDataTable("Select ID, Name, ListGuid From List Where Type = 5 ")
            ' With no flags, the combo and its caption are hidden. SelectedValue then stays empty,
            ' so printing applies no flag filter.
            If dt.Rows.Count = 0 Then
                cmbAccountFlag.Visible = False
                lblFilter.Visible = False
            Else
                ' A blank row is put at the top so the first choice is "no flag". Its ListGuid is
                ' DBNull, which becomes an empty string when interpolated.
                Dim dr As DataRow = dt.NewRow()
                dt.Rows.InsertAt(dr, 0)
                cmbAccountFlag.DataSource = dt
                cmbAccountFlag.DisplayMember = "Name"
                cmbAccountFlag.ValueMember = "ListGuid"

            End If

        Catch ex As Exception
            ' do nothing
        End Try

        End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        StartWeek = txtStartYW.Text
        EndWeek = txtEndYW.Text
        ' This prefix marks children whose Visible field is false, that is, deleted children shown
        ' in the report.
        Dim ChildPrefix As String = "***"


        Dim sSQL As String = ""
        AccountingFlagGuid = ""

        If clsYearWeekDates.ValidateYearWeek(StartWeek) AndAlso
                clsYearWeekDates.ValidateYearWeek(EndWeek) Then


            ' Another string comparison. A start week after the end week, or below the floor,
            ' stops the print.
            If StartWeek > EndWeek Or StartWeek < "1827" Then
                MsgBox("Year Week Number", , "Really?")
                Exit Sub
            End If

            ProgressBar1.Visible = True

            AccountingFlagGuid = $"{cmbAccountFlag.SelectedValue}"

            ' The filter is built from both options. Hiding deleted children adds Visible = true,
            ' and a chosen flag adds the flag match. With deleted children shown and no flag, sSQL
            ' stays empty and every child is read.
            If chkShowDeletedChildren.Checked = False Then
                sSQL = $" Where Visible = {gblDBConnector.GetBool(True)}"
                If AccountingFlagGuid > "" Then
                    ' Single quotes in the value are doubled so the literal stays closed.
                    sSQL = $"{sSQL} and AccountingFlagGuid = '{Replace(AccountingFlagGuid, "'", "''")}'"
                End If
            Else
                If AccountingFlagGuid > "" Then
                    sSQL = $"{sSQL} Where AccountingFlagGuid = '{Replace(AccountingFlagGuid, "'", "''")}'"
                End If
            End If

            Dim dt As DataTable = gblDBConnector.GetDataTable("Select ChildrenGuid,SurName,FirstName, Visible from Children  " & sSQL & " order by Surname,Firstname")

            ' The bar's maximum is the child count, and it moves by one for each child.
            ProgressBar1.Maximum = dt.Rows.Count
            ProgressBar1.Value = 0

            Dim ds As New dsCCSFinancialReports()

            ds.dtCentreDetails.Clear()
            gblDBConnector.FillDataTable(ds.dtCentreDetails, "select Name as CentreName from CentreDetails")

            Dim ExcludeZeroBalance As Boolean = chkExcludeZeroBalance.Checked

            Dim ChildGuid As String
            Dim r As dtEndOfWeekReportRow

            ' The connection is opened before the loop and closed in Finally, even when a query
            ' throws.
            Dim cn As IDbConnection = gblDBConnector.GetDBConnection
            Try
                cn.Open()
                For Each Item As DataRow In dt.Rows

                    ProgressBar1.Increment(1)
                    ChildGuid = Item("ChildrenGuid").ToString

                    ' get the last balance before start of report
                    Dim YW As String = clsYearWeekDates.AddToYearWeek(StartWeek, -1)
                    ' The opening balance sums all weeks strictly before the start week. For
                    ' example, due 100, paid 80 and refund 5 give 100 - 80 + 5 = 25.
                    Dim OpeningBalance As Decimal = DecCheck(gblDBConnector.GetSQLValue($"Select SUM(AmountDue - AmountPaid + RefundGiven) As Balance From AccountSummary Where ChildGuid = '{ChildGuid}' and YearWeek < '" & Replace(StartWeek, "'", "''") & "'"))

                    Dim strChildName As String = $"{UCase(Item("Surname").ToString)} {Item("Firstname").ToString}"

                    ' For example, a hidden child becomes "***SMITH Jane", while a visible one
                    ' stays "SMITH Jane".
                    strChildName = CStr(IIf(BoolCheck(Item("Visible")) = False, $"{ChildPrefix}{strChildName}", strChildName))

                    lblProgress.Text = strChildName

                    ' DoEvents lets the name label and the progress bar repaint during this long
                    ' loop.
                    Application.DoEvents()


                    ' BETWEEN includes both end weeks, and GROUP BY gives at most one row. A child
                    ' with no weeks in the range returns no rows and takes the Else branch.
                    Dim sql As String =
                      $" SELECT  AccountSummary.ChildGUID," &
                      $"  Sum(AccountSummary.WeeklyFee)          AS SumOfWeeklyFee," &
                      $"  Sum(AccountSummary.CCSAmount)          AS SumOfCCSAmount," &
                      $"  Sum(AccountSummary.SurchargesCCSYes)   AS SumOfSurchargesCCSYes," &
                      $"  Sum(AccountSummary.SurchargesCCSNo)    AS SumOfSurchargesCCSNo," &
                      $"  Sum(AccountSummary.CreditsCCSYes)      AS SumOfCreditsCCSYes," &
                      $"  Sum(AccountSummary.CreditsCCSNo)       AS SumOfCreditsCCSNo," &
                      $"  Sum(AccountSummary.ExcursionsCCSYes)   AS SumOfExcursionsCCSYes," &
                      $"  Sum(AccountSummary.ExcursionsCCSNo)    AS SumOfExcursionsCCSNo," &
                      $"  Sum(AccountSummary.AmountPaid)         AS SumOfAmountPaid," &
                      $"  Sum(AccountSummary.RefundGiven)        AS SumOfRefundGiven," &
                      $"  Sum(AccountSummary.ThirdPartyAmount)   AS SumOfThirdPartyAmount," &
                      $"  Sum(AccountSummary.AmountDue)          AS SumOfAmountDue " &
                      $" FROM AccountSummary " &
                      $" Where AccountSummary.YearWeek Between '" & Replace(StartWeek, "'", "''") & "' and '" & Replace(EndWeek, "'", "''") & "' " &
                      $" AND AccountSummary.ChildGUID = '" & ChildGuid & "' " &
                      $" GROUP BY  AccountSummary.ChildGUID "


                    Dim dtAmount As DataTable = gblDBConnector.GetDataTable(sql)

                    Dim Balance As Decimal = 0D
                    If dtAmount.Rows.Count > 0 Then

                        Dim drDetails As DataRow = dtAmount.Rows(0)

                        r = ds.dtEndOfWeekReport.NewRow()

                        r.ChildsName = strChildName
                        r.OpeningBalance = OpeningBalance
                        r.FeeRelief = DecCheck(drDetails("SumOfCCSAmount"))
                        r.Fees = DecCheck(drDetails("SumOfWeeklyFee"))

                        r.Surcharges = DecCheck(drDetails("SumOfSurchargesCCSNo")) + DecCheck(drDetails("SumOfSurchargesCCSYes")) -
                            DecCheck(drDetails("SumOfCreditsCCSNo")) - DecCheck(drDetails("SumOfCreditsCCSYes"))

                        r.Excursions = DecCheck(drDetails("SumOfExcursionsCCSYes")) + DecCheck(drDetails("SumOfExcursionsCCSNo"))
                        ' The net surcharge is both surcharge sums less both credit sums. For
                        ' example, 30 + 10 - 15 = 25. Excursions are kept in their own field.
                        r.Surcharges = DecCheck(drDetails("SumOfSurchargesCCSYes")) + DecCheck(drDetails("SumOfSurchargesCCSNo"))
                        ' Surcharges includes excersions and annual fee charge as well as credits
                        ' As excursions are already added into total fees and Annual fees are already included into the weekly amount billed
                        ' and credits are now held in the surcharge feild
                        r.Surcharges -= DecCheck(drDetails("SumOfCreditsCCSYes")) + DecCheck(drDetails("SumOfCreditsCCSNo"))
                        ' Payments are net of refunds. For example, paid 200 and refunded 20 gives
                        ' 180.
                        r.Payments = DecCheck(drDetails("SumOfAmountPaid")) - DecCheck(drDetails("SumOfRefundGiven"))
                        r.FeeRelief = DecCheck(drDetails("SumOfCCSAmount"))
                        r.ThirdParty = DecCheck(drDetails("SumOfThirdPartyAmount"))

                        r.AmountDue = DecCheck(drDetails("SumOfAmountDue"))


                    Else
                        ' A child with no activity in the range still gets a row. It carries the
                        ' opening balance, with zero payments and zero amount due.
                        r = ds.dtEndOfWeekReport.NewRow()
                        r.ChildsName = strChildName
                        r.OpeningBalance = OpeningBalance
                        r.Payments = 0

                        r.AmountDue = 0

                    End If
                    ' Closing balance is opening plus due less net payments. For example, 25 + 150
                    ' - 180 = -5, which is a credit.
                    Balance = OpeningBalance + r.AmountDue - r.Payments

                    Dim IncludeChildInList As Boolean = True

                    ' A negative (credit) balance drops the child when this box is ticked. The -5
                    ' above would be left out.
                    If chkExcludeCredit.Checked = True Then

                        If Balance < 0 Then
                            IncludeChildInList = False
                        End If
                    End If

                    ' This check is separate from the credit check, so both can drop children in
                    ' the same run.
                    If chkExcludeZeroBalance.Checked = True Then

                        If Balance = 0 Then
                            IncludeChildInList = False
                        End If
                    End If

                    If IncludeChildInList Then
                        ds.dtEndOfWeekReport.Rows.Add(r)
                    End If

                Next
            Catch ex As Exception
                ' An error ends the loop early and shows its message. The report is still built
                ' from the rows gathered so far.
                MsgBox(ex.Message)

            Finally
                cn.Close()
            End Try


            ProgressBar1.Visible = False

            Dim rpt As New crtCCSEndOfWeekReport()

            rpt.SetDataSource(ds)
            ' The text is wrapped in single quotes so Crystal Reports reads the formula as a
            ' string literal.
            rpt.DataDefinition.FormulaFields("FromWeek").Text = $"'From: {StartWeek}  {lblStartDate.Text}'"
            rpt.DataDefinition.FormulaFields("ToWeek").Text = $"'To:     {EndWeek}   {lblEndDate.Text}'"

            Dim reportViewer As New frmReportsViewer(rpt, "End of Week")

            ' ShowDialog blocks until the viewer closes. Only then are the viewer and the report
            ' disposed.
            reportViewer.ShowDialog()
            reportViewer.Dispose()
            rpt.Dispose()


        Else
            ' This runs when either week number fails validation.
            MsgBox("Not a Valid Week Number", , "Year Week Number")

        End If

    End Sub

End Class
