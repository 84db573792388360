''' <summary>
''' Estimates CCS amounts for a list of sessions entered in a grid and for a single quick quote. On
''' load it fills the activity-hours choices and picks school-age or non-school-age caps from the
''' centre type. It also lists the financial years held in clsCCSCalculator.CCSHourlyRateCaps and
''' binds a sessions lookup to the grid's dropdown. Choosing a session in a row fills its name,
''' hours and cost, and then CalculateCCS recomputes every row, while QuickCalc works from the
''' quick-quote text boxes alone. Both read the family percentage and hourly cap from their text
''' boxes on each run and limit hours by HoursOfActivity, which only the activity-hours combo sets.
''' </summary>
Public Class frmCCSEstimator
    Dim FamilyPercentage As Decimal
    Dim FamilyIncome As Decimal
    Dim IsSchoolAge As Boolean
    Dim CostPerday As Decimal
    ''' <summary>
    ''' Fortnightly hour limit from cboHoursOfActivity; it stays 0 until a choice is made, so before
    ''' then both calculations limit hours to 0.
    ''' </summary>
    Dim HoursOfActivity As Integer
    Dim GovHourlyRateCap As Decimal
    Dim dt As DataTable
    Dim ds As New DataSet
    Dim NonSchoolAgeCap As Decimal = 0
    Dim SchoolAgeCap As Decimal = 0
    ''' <summary>
    ''' Rate-cap entry for the selected financial year, read late-bound for SchoolAgeCap and
    ''' NonSchoolAgeCap; Nothing until a year is selected.
    ''' </summary>
    Dim objHourlyRate = Nothing
    Dim financialYear = ""

    Private Sub frmCCSEstimator_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GovHourlyRateCap = DecCheck(txtGovHourlyRateCap.Text)
        ' Item order matters: cboHoursOfActivity_SelectedValueChanged maps indices 0 to 3 onto 24,
        ' 36, 72 and 100 hours.
        cboHoursOfActivity.Items.Add("0     hours to   8 hours")
        cboHoursOfActivity.Items.Add("8+   hours to 16 hours")
        cboHoursOfActivity.Items.Add("16+ hours to 48 hours")
        cboHoursOfActivity.Items.Add("More than 48 hours")

        ' Only long day care centres start with non-school-age caps.
        IsSchoolAge = True
        If clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
            IsSchoolAge = False
        End If
        ' This can raise chkSchoolAge_CheckedChanged before any rate entry is loaded, which is why
        ' that handler tests objHourlyRate for Nothing.
        chkSchoolAge.Checked = IsSchoolAge

        ' Years are added in reverse of the dictionary's order, so index 0 is its last entry.
        For Each yr As KeyValuePair(Of String, AdminCCSHourlyRateCap) In clsCCSCalculator.CCSHourlyRateCaps.Reverse()

            cmbFinancialYear.Items.Add(yr.Key)

        Next

        If cmbFinancialYear.Items.Count > 0 Then
            ' Setting the index also raises cmbFinancialYear_SelectedIndexChanged, which loads the
            ' same entry and recalculates.
            cmbFinancialYear.SelectedIndex = 0
            financialYear = cmbFinancialYear.Text
            objHourlyRate = clsCCSCalculator.CCSHourlyRateCaps.Item(financialYear)
            txtGovHourlyRateCap.Text = If(IsSchoolAge, objHourlyRate.SchoolAgeCap, objHourlyRate.NonSchoolAgeCap)
        Else
            txtGovHourlyRateCap.Text = 0
        End If


        ' Joins each session to its classification by GUID, limited to classifications of the
        ' class type; Hours and Cost later fill grid rows.
        dt = gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.SessionsGuid as SessionsGuid, Sessions.Name as SessName," _
                & "Classifications.Name as ClassName, Classifications.Code & ' - ' & Sessions.Name As SessionDescription, Hours, Start,Finish,Cost" _
                & " from Sessions,Classifications " _
                & " where Classifications.ClassificationsGUID = Sessions.ClassGuid and Classifications.TypeID = " _
                & CInt(TypeOfClassification.ClassType) & "  " _
                & " Order By Classifications.Name, Sessions.Name ")

        dt.TableName = "Sessions"
        dt.PrimaryKey = New DataColumn() {dt.Columns("SessionID")}
        ' Display name, filled below as "ClassName - SessName".
        dt.Columns.Add("SessionName", GetType(String))


        For Each dr As DataRow In dt.Rows
            dr("SessionName") = dr("ClassName") & " - " & dr("SessName")
        Next

        ' Marks the filled names as unchanged so the table holds no pending edits.
        dt.AcceptChanges()

        ds.Tables.Add(dt)

        CType(GridEXDisplay.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).SetDataBinding(ds, dt.TableName)
        CType(GridEXDisplay.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).AutoSizeColumns()

        ' Starts the grid with one empty row for entering a session.
        GridEXDisplay.AddItem()

    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        GridEXDisplay.AddItem()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim objRow As Janus.Windows.GridEX.GridEXRow = GridEXDisplay.CurrentRow
        ' Rows with a negative index are not data rows, so only a current data row is deleted.
        If objRow IsNot Nothing AndAlso objRow.RowIndex > -1 Then objRow.Delete()
    End Sub

    Private Sub btnDeleteAll_Click(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        GridEXDisplay.ClearItems()
    End Sub

    Private Sub GridEXDisplay_CellValueChanged(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXDisplay.CellValueChanged
        If e.Column.Key = "EntryGuid" Then

            Dim currentRow As Janus.Windows.GridEX.GridEXRow
            currentRow = GridEXDisplay.GetRow
            Dim sessionGuid As String = GridEXDisplay.GetValue(e.Column)


            ' Quotes are doubled so a GUID containing an apostrophe cannot break the filter
            ' expression.
            Dim results() As DataRow = ds.Tables("Sessions").Select("SessionsGuid  ='" & Replace(sessionGuid, "'", "''") & "'")
            If results.Length > 0 Then
                Dim dr As DataRow = results(0)

                GridEXDisplay.SetValue(GridEXDisplay.RootTable.Columns("SessionName"), dr("SessionName"))
                GridEXDisplay.SetValue(GridEXDisplay.RootTable.Columns("SessionHours"), dr("Hours"))
                GridEXDisplay.SetValue(GridEXDisplay.RootTable.Columns("Amount"), dr("Cost"))

            End If
            ' Recalculates even when no session matched, so the totals follow the grid's current
            ' values.
            CalculateCCS()

        End If


    End Sub


    Private Sub cboHoursOfActivity_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboHoursOfActivity.SelectedValueChanged


        ' Any other index, such as -1 when nothing is selected, leaves HoursOfActivity and the
        ' label unchanged.
        Select Case cboHoursOfActivity.SelectedIndex
            Case 0
                lblMaxCCSHours.Text = "24  hours per fortnight"
                HoursOfActivity = 24
            Case 1
                lblMaxCCSHours.Text = "36  hours per fortnight"
                HoursOfActivity = 36
            Case 2
                lblMaxCCSHours.Text = "72  hours per fortnight"
                HoursOfActivity = 72
            Case 3
                lblMaxCCSHours.Text = "100 hours per fortnight"
                HoursOfActivity = 100
        End Select
        CalculateCCS()
        QuickCalc()
    End Sub

    Private Sub chkSchoolAge_CheckedChanged(sender As Object, e As EventArgs) Handles chkSchoolAge.CheckedChanged
        If Not IsNothing(objHourlyRate) Then
            GovHourlyRateCap = IIf(chkSchoolAge.Checked, objHourlyRate.SchoolAgeCap, objHourlyRate.NonSchoolAgeCap)

            txtGovHourlyRateCap.Text = GovHourlyRateCap
            CalculateCCS()

            QuickCalc()
        End If

    End Sub
    ''' <summary>
    ''' Works in two passes over the grid rows. The first sums hours and fees to get the hourly rate
    ''' and capped hours used for every row. The second writes running totals, so each row's figures
    ''' cover that row and all rows above it, and the last row holds the whole estimate.
    ''' </summary>
    Private Sub CalculateCCS()
        Dim TotalSessionHours As Decimal
        Dim TotalSessionFees As Decimal
        Dim HoursEntered As Decimal = 0
        Dim ActivityFeesEntered As Decimal = 0
        Dim CalculatedFee As Decimal
        Dim ParentFee As Decimal
        Dim WithHold As Decimal


        FamilyPercentage = DecCheck(txtFamilyPercentage.Text)
        GovHourlyRateCap = DecCheck(txtGovHourlyRateCap.Text)

        For Each objRow As Janus.Windows.GridEX.GridEXRow In GridEXDisplay.GetRows

            TotalSessionHours += objRow.Cells("SessionHours").Value
            TotalSessionFees += objRow.Cells("Amount").Value

        Next

        ' Nothing is written unless both totals are positive, which also avoids dividing by zero
        ' hours.
        If TotalSessionHours > 0 AndAlso TotalSessionFees > 0 Then
            ' The average fee per hour, limited by the cap: $240 over 20 hours gives $12.00, and
            ' with a $13.50 cap cH stays $12.00, shown to three decimals.
            Dim cH = IIf((TotalSessionFees / TotalSessionHours) < GovHourlyRateCap, (TotalSessionFees / TotalSessionHours), GovHourlyRateCap)
            txtCentreHoulyRate.Text = Format(cH, "$#0.000")
            ' With 20 session hours and a 24-hour limit, cappedHours is 20; with 30 hours it would
            ' be 24.
            Dim cappedHours As Decimal = IIf(TotalSessionHours < HoursOfActivity, TotalSessionHours, HoursOfActivity)
            ' Reset so the second pass can rebuild the sums row by row.
            TotalSessionHours = 0
            TotalSessionFees = 0

            For Each objRow As Janus.Windows.GridEX.GridEXRow In GridEXDisplay.GetRows

                TotalSessionHours += objRow.Cells("SessionHours").Value
                TotalSessionFees += objRow.Cells("Amount").Value
                ' Receives running totals, so with two rows of 10 hours and $120 each, the first
                ' call sees 10 hours and $120 and the second 20 hours and $240.
                CalculatedFee = clsCCSCalculator.GetCCSAmount(FamilyPercentage, cH, cappedHours, TotalSessionHours, TotalSessionFees, TotalSessionHours, 1)

                ' Five percent of the relief is withheld and returned to the parent's share: $60
                ' relief on $100 fees gives $3 withheld and a parent fee of $100 - $57 = $43.
                WithHold = CalculatedFee * 0.05

                ParentFee = TotalSessionFees - (CalculatedFee - WithHold)

                With objRow
                    .BeginEdit()
                    .Cells("TotalCost").Value = TotalSessionFees
                    .Cells("FeeRelief").Value = CalculatedFee
                    .Cells("WithHolding").Value = WithHold
                    .Cells("ParentFee").Value = ParentFee
                    .EndEdit()

                End With

            Next

        End If

    End Sub

    Private Sub txtFamilyPercentage_TextChanged(sender As Object, e As EventArgs) Handles txtFamilyPercentage.TextChanged
        ' Only the quick quote is refreshed here; grid rows keep their figures until CalculateCCS
        ' runs again.
        QuickCalc()
    End Sub

    Private Sub txtQuickQuoteHours_TextChanged(sender As Object, e As EventArgs) Handles txtQuickQuoteHours.TextChanged
        QuickCalc()
    End Sub

    Private Sub txtQuickQuoteFees_TextChanged(sender As Object, e As EventArgs) Handles txtQuickQuoteFees.TextChanged
        QuickCalc()
    End Sub

    Private Sub txtCCRAmount_TextChanged(sender As Object, e As EventArgs) Handles txtQuickQuoteCCRAmount.TextChanged
        QuickCalc()
    End Sub

    Private Sub txtParentAmount_TextChanged(sender As Object, e As EventArgs) Handles txtQuickQuoteParentFee.TextChanged
        QuickCalc()
    End Sub

    ''' <summary>
    ''' Estimates one quote from the text boxes, apart from the grid, with the same hour limit, 5%
    ''' withholding and parent-fee rule as CalculateCCS, but it passes the hourly cap itself as the
    ''' rate rather than an averaged session rate.
    ''' </summary>
    Private Sub QuickCalc()
        Dim fm = DecCheck(txtFamilyPercentage.Text)

        Dim cHourlyRate As Decimal = DecCheck(txtGovHourlyRateCap.Text)

        Dim cHours = DecCheck(txtQuickQuoteHours.Text)
        Dim cFees = DecCheck(txtQuickQuoteFees.Text)
        Dim maxCcHours = DecCheck(lblMaxCCSHours.Text)
        ' Quote hours are limited by the activity limit: 30 hours with a 36-hour limit stay 30,
        ' and 40 become 36.
        maxCcHours = IIf(cHours < HoursOfActivity, cHours, HoursOfActivity)
        Dim calc = clsCCSCalculator.GetCCSAmount(fm, cHourlyRate, maxCcHours, cHours, cFees, cHours, 1)
        Dim wth = calc * 0.05
        Dim pFee As Double = cFees - calc

        ' Writing these outputs raises their own TextChanged handlers, which run QuickCalc again
        ' with the same inputs.
        txtQuickQuoteCCRAmount.Text = Format(calc, "#0.00")
        txtQuickQuoteWithHoldingAmount.Text = Format(wth, "#0.00")
        txtQuickQuoteParentFee.Text = Format(cFees - (calc - wth), "#0.00")


    End Sub

    Private Sub cmbFinancialYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFinancialYear.SelectedIndexChanged

        ' The cap follows the checkbox as it is now, not the value set on load.
        IsSchoolAge = chkSchoolAge.Checked
        If cmbFinancialYear.Items.Count > 0 Then
            financialYear = cmbFinancialYear.Text
        Else
            txtGovHourlyRateCap.Text = 0
        End If

        objHourlyRate = clsCCSCalculator.CCSHourlyRateCaps.Item(financialYear)
        txtGovHourlyRateCap.Text = If(IsSchoolAge, objHourlyRate.SchoolAgeCap, objHourlyRate.NonSchoolAgeCap)

        ' Both estimates are refreshed because the cap text has changed.
        CalculateCCS()
        QuickCalc()


    End Sub
End Class
