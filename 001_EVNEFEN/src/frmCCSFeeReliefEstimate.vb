''' <summary>
''' The children whose account holds an estimated CCS fee relief for a week. The estimates of the
''' children ticked are removed: the week is marked not to be estimated again (the actual subsidy
''' is known) and the account summarised.
''' </summary>
Public Class frmCCSFeeReliefEstimate

    ''' <summary>
    ''' The week the grid was listed for. The removal uses this week, not the text box, so editing
    ''' the box after listing cannot move the removal to another week.
    ''' </summary>
    Private listedYearWeek As String

    Private Sub frmCCSFeeReliefEstimate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The week offered by default is the one that held the date two weeks ago.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-14))
    End Sub

    ''' <summary>
    ''' Estimated fee relief transactions of the week are summed per child and family. For example,
    ''' estimates of 50 and 30 for one child show as 80. The parameters are added in the order of
    ''' the ? marks: entry type first, then week.
    ''' </summary>
    Private Sub LoadEstimates()
        listedYearWeek = txtYearWeek.Text.Trim
        Dim estimates As New DataTable
        Using da As New OleDb.OleDbDataAdapter("Select t.ChildGuid, t.FamilyGuid, c.FirstName, c.Surname, Sum(t.Amount) As EstimatedAmount
                                                 From AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid
                                                 Where t.EntryType = ? And t.IsEstimatedFeeRelief = True And t.YearWeek = ?
                                                 Group By t.ChildGuid, t.FamilyGuid, c.FirstName, c.Surname
                                                 Order By c.Surname, c.FirstName", gblDBConnector.GetConnectionString())
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.CCB))
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", listedYearWeek)
            da.Fill(estimates)
        End Using
        Dim table As New DataTable
        ' Selected is typed Boolean so it shows as a check box. The guid columns carry the keys
        ' the removal needs.
        table.Columns.Add("Selected", GetType(Boolean))
        table.Columns.Add("ChildName")
        table.Columns.Add("EstimatedAmount", GetType(Decimal))
        table.Columns.Add("ChildGuid")
        table.Columns.Add("FamilyGuid")
        For Each row As DataRow In estimates.Rows
            ' Every child starts ticked.
            table.Rows.Add(True, $"{row("Surname")}, {row("FirstName")}", DecCheck(row("EstimatedAmount")), row("ChildGuid"), row("FamilyGuid"))
        Next
        grdEstimates.DataSource = table
        For Each column As DataGridViewColumn In grdEstimates.Columns
            ' Only the tick can be changed. The guid columns are hidden but stay in the table.
            column.ReadOnly = column.Name <> "Selected"
            column.Visible = Not column.Name.EndsWith("Guid")
        Next
        lblStatus.Text = $"{table.Rows.Count} child(ren) with estimated fee relief in week {listedYearWeek}."
    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        ' The week is checked only when listing. listedYearWeek therefore always comes from a week
        ' that passed this check.
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text.Trim) Then
            Me.ShowErrorMessage("Type the week as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        LoadEstimates()
    End Sub

    Private Sub btnRemoveEstimates_Click(sender As Object, e As EventArgs) Handles btnRemoveEstimates.Click
        Dim table = TryCast(grdEstimates.DataSource, DataTable)
        ' EndEdit commits a tick just clicked before the ticked rows are read.
        grdEstimates.EndEdit()
        Dim selected = If(table Is Nothing, New List(Of DataRow), table.AsEnumerable().Where(Function(r) BoolCheck(r("Selected"))).ToList())
        If selected.Count = 0 Then
            Me.ShowErrorMessage("List the week and tick the children whose estimates are to be removed.", "Unsuccessful")
            Exit Sub
        End If
        If Me.ShowConfirm($"Remove the estimated fee relief of {selected.Count} child(ren) in week {listedYearWeek}?", "Confirmation") <> DialogResult.Yes Then Exit Sub
        Try
            UseWaitCursor = True
            For Each row In selected
                lblStatus.Text = $"Removing the estimate of {row("ChildName")}..."
                ' DoEvents lets the status label repaint during this synchronous loop.
                Application.DoEvents()
                ' Each child's record is written for the listed week, with a note dated dd/MM/yy.
                clsCCSCalculator.AddRecordToNotEstimateFeeRelief($"{row("ChildGuid")}", $"{row("FamilyGuid")}", listedYearWeek, $"Estimate removed ({Date.Today:dd/MM/yy}).")
            Next
            ' The estimates are listed again, so the grid shows what the database holds after the
            ' removal.
            LoadEstimates()
            lblStatus.Text = $"The estimates of {selected.Count} child(ren) were removed."
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            UseWaitCursor = False
        End Try
    End Sub
End Class
