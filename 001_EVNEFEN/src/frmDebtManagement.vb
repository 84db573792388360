Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters

''' <summary>
''' The debts CCS raised against the provider and the provider's alternative payment arrangements;
''' an arrangement for the selected debt is submitted through the alternative payment dialog.
''' </summary>
Public Class frmDebtManagement

    Private Async Sub frmDebtManagement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Await RefreshDebts()
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Await RefreshDebts()
    End Sub

    ''' <summary>
    ''' Reads both lists from CCS for the centre's provider and rebuilds both grids from them. It is
    ''' awaited on Load, on Refresh and after an arrangement is submitted.
    ''' </summary>
    Private Async Function RefreshDebts() As Task
        Try
            ' The top panel stays disabled until the Finally block, so Refresh and Submit cannot
            ' start a second read while one is running.
            pnTop.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = "Reading the debts from CCS..."
            ' The client is resolved from the Autofac container on each refresh rather than held
            ' by the form.
            Dim client = Bootstrap.Container.Resolve(Of DebtClient)()
            ' Debts are read first and arrangements second; a failure in either skips both grids
            ' and goes to the Catch.
            Dim debts = Await client.GetDebtsAsync(DataFilter.Create(Of DebtDataFilter).WithProviderId(clsCentreDetails.CCSProviderId))
            Dim arrangements = Await client.GetAlternativePaymentArrangementsAsync(DataFilter.Create(Of AlternativePaymentArrangementDataFilter).WithProviderId(clsCentreDetails.CCSProviderId))

            Dim debtsTable As New DataTable
            debtsTable.Columns.Add("DebtId")
            debtsTable.Columns.Add("ServiceId")
            debtsTable.Columns.Add("Status")
            debtsTable.Columns.Add("TotalAmount", GetType(Decimal))
            debtsTable.Columns.Add("OutstandingBalance", GetType(Decimal))
            debtsTable.Columns.Add("DueDate", GetType(Date))
            For Each debt In debts
                ' A debt with no due date gets DBNull, because the Date column cannot take
                ' Nothing.
                debtsTable.Rows.Add(debt.DebtId, debt.ServiceId, debt.Status, debt.TotalAmount, debt.OutstandingBalance, If(debt.DueDate, CObj(DBNull.Value)))
            Next
            grdDebts.DataSource = debtsTable

            Dim arrangementsTable As New DataTable
            arrangementsTable.Columns.Add("AlternativePaymentId")
            arrangementsTable.Columns.Add("ArrangementType")
            arrangementsTable.Columns.Add("StartDate", GetType(Date))
            arrangementsTable.Columns.Add("PaymentPeriod")
            arrangementsTable.Columns.Add("OffsettingServiceId")
            arrangementsTable.Columns.Add("OffsettingPercentage")
            arrangementsTable.Columns.Add("Status")
            For Each arrangement In arrangements
                ' Fields are added in the order of the columns above. Only StartDate is typed; the
                ' other columns are plain strings.
                arrangementsTable.Rows.Add(arrangement.AlternativePaymentId, arrangement.PaymentArrangementType, arrangement.ArrangementStartDate, arrangement.EvenAmountsPaymentPeriod,
                                           arrangement.OffsettingArrangementServiceId, arrangement.OffsettingArrangementPercentage, arrangement.Status)
            Next
            grdArrangements.DataSource = arrangementsTable
            ' For example, three debts and no arrangements read "3 debt(s), 0 payment
            ' arrangement(s)."
            lblStatus.Text = $"{debtsTable.Rows.Count} debt(s), {arrangementsTable.Rows.Count} payment arrangement(s)."
        Catch ex As Exception
            ' The reading message is cleared after a failure, and the grids keep what they last
            ' showed.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Function

    Private Async Sub btnSubmitArrangement_Click(sender As Object, e As EventArgs) Handles btnSubmitArrangement.Click
        If grdDebts.CurrentRow Is Nothing Then
            Me.ShowErrorMessage("Select the debt to arrange payment of.", "Unsuccessful")
            Exit Sub
        End If
        ' The grid is bound to a DataTable, so the current row's bound item is a DataRowView.
        Dim debt = DirectCast(grdDebts.CurrentRow.DataBoundItem, DataRowView)
        ' A debt of the provider as a whole names no service; the centre's service is offered then.
        Dim serviceId As String = If($"{debt("ServiceId")}" = "", clsCentreDetails.CCSServiceID, $"{debt("ServiceId")}")
        ' The amounts come from the Decimal columns, and the dialog gets the service chosen above.
        frmCCSDebtSubmitAlternativePaymentDialog.ShowSubmitDialog(CDec(debt("TotalAmount")), CDec(debt("OutstandingBalance")), serviceId)
        ' The lists are read again after the dialog call so that a new arrangement shows.
        Await RefreshDebts()
    End Sub
End Class
