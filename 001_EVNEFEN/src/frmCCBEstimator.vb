''' <summary>
''' Estimates a week's Child Care Benefit for a child: the CCB percentage, nominated hours,
''' school age and CCR choice come from the child's current CCB details (and can be changed), the
''' weekly hours and fee are entered, and modCCBCalc works out the CCB, CCR and JET amounts and
''' the gap the family pays.
''' </summary>
Public Class frmCCBEstimator

    Private Sub frmCCBEstimator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim children As DataTable = gblDBConnector.GetDataTable("Select ID, FamilyID, Surname & ' ' & FirstName AS ChildName From Children Where Visible = " & gblDBConnector.GetBool(True) & " Order By Surname, FirstName")
        cmbChild.DisplayMember = "ChildName"
        cmbChild.ValueMember = "ID"
        cmbChild.DataSource = children
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Today)
        txtWeeklyHours.Text = "0"
        txtWeeklyFee.Text = "0"
        LoadChildsDetails()
    End Sub

    Private Sub cmbChild_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbChild.SelectionChangeCommitted
        LoadChildsDetails()
    End Sub

    Private Sub LoadChildsDetails()
        If cmbChild.SelectedItem Is Nothing OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then Exit Sub
        Dim child As DataRowView = CType(cmbChild.SelectedItem, DataRowView)
        Dim values As clsEstimatedCCBFields = GetEstimatedValues(txtYearWeek.Text, NumCheck(child("ID")), NumCheck(child("FamilyID")))
        txtCCBPercentage.Text = values.CCBPerentage.ToString
        txtNominatedHours.Text = values.MaxEligleHours.ToString
        chkSchoolAge.Checked = values.SchoolAge
        chkEstimateCCR.Checked = values.CCRRebate
    End Sub

    Private Sub butEstimate_Click(sender As Object, e As EventArgs) Handles butEstimate.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Exit Sub
        End If

        ' A blank week of the child's CCB summary, with the values entered.
        Dim summary As DataTable = gblDBConnector.GetDataTable("Select * From CCBSummary Where ID = 0")
        Dim row As DataRow = summary.NewRow
        For Each column As DataColumn In summary.Columns
            If column.DataType Is GetType(String) Then
                row(column) = ""
            ElseIf column.DataType Is GetType(Boolean) Then
                row(column) = False
            ElseIf column.DataType IsNot GetType(Date) Then
                row(column) = 0
            End If
        Next
        For Each column In {"AttendanceID", "AttendanceIDBSC", "AttendanceIDASC", "AttendanceIDVAC"}
            row(column) = ""
        Next
        row("YearWeek") = txtYearWeek.Text
        row("CCBPercentage") = DecCheck(txtCCBPercentage.Text)
        row("NominatedCCBHours") = DecCheck(txtNominatedHours.Text)
        row("SchoolAge") = chkSchoolAge.Checked
        row("EstimateCCR") = chkEstimateCCR.Checked
        ' The hours and fee go to the care type of the centre: OSHC centres (type 1) estimate
        ' after school care.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            row("WeeklyHoursASC") = DecCheck(txtWeeklyHours.Text)
            row("WeeklyFeeASC") = DecCheck(txtWeeklyFee.Text)
        Else
            row("WeeklyHours") = DecCheck(txtWeeklyHours.Text)
            row("WeeklyFee") = DecCheck(txtWeeklyFee.Text)
        End If

        CalculateCCB(row)

        Dim ccb As Decimal = DecCheck(row("CCBAmount")) + DecCheck(row("CCBAmountBSC")) + DecCheck(row("CCBAmountASC")) + DecCheck(row("CCBAmountVAC"))
        Dim ccr As Decimal = DecCheck(row("CCRAmount")) + DecCheck(row("CCRAmountBSC")) + DecCheck(row("CCRAmountASC")) + DecCheck(row("CCRAmountVAC"))
        Dim jet As Decimal = DecCheck(row("JetAmount")) + DecCheck(row("JetAmountBSC")) + DecCheck(row("JetAmountASC")) + DecCheck(row("JetAmountVAC"))
        txtCCBAmount.Text = ccb.ToString("0.00")
        txtCCRAmount.Text = ccr.ToString("0.00")
        txtJetAmount.Text = jet.ToString("0.00")
        txtGapFee.Text = (DecCheck(txtWeeklyFee.Text) - ccb - ccr - jet).ToString("0.00")
    End Sub

End Class
