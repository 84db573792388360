''' <summary>
''' Queries CCMS for the processed innovative solutions case claims of the service (updated since a
''' date, of a case or claim when given) and lists them with the payments of the claim selected.
''' </summary>
Public Class frmQryISInnovationCasesv2

    ''' <summary>
    ''' Kept at form level so ShowPayments can filter it again each time the selection changes. It
    ''' is Nothing until the first query.
    ''' </summary>
    Private payments As DataTable

    ''' <summary>
    ''' Each spec is "Name" or "Name:Type". The type is looked up as System.&lt;Type&gt;, so
    ''' "CreateDate:DateTime" becomes System.DateTime, and a spec with no suffix becomes a String
    ''' column.
    ''' </summary>
    Private Shared Function CreateTable(ParamArray columns As String()) As DataTable
        Dim table As New DataTable
        For Each column In columns
            Dim parts = column.Split(":"c)
            table.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
        Next
        Return table
    End Function

    Private Async Sub btnQuery_Click(sender As Object, e As EventArgs) Handles btnQuery.Click
        ' The panel is disabled so a second query cannot start while one is awaited.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Querying CCMS..."
            Dim cases = CreateTable("InnovationCaseId", "InnovationCaseClaimId", "CCBApprovalId", "CaseType", "CaseClaimStatus", "PaymentType",
                                    "ApprovedPaymentAmount:Decimal", "CreateDate:DateTime", "CancelDate:DateTime")
            payments = CreateTable("CaseId", "CaseClaimId", "CCBApprovalId", "PaymentLineItemId", "ClearingNumber", "PayeeId", "DatePaid:DateTime", "FinancialYear",
                                   "InvoiceNumber", "OrganisationInvoiceNumber", "PaymentType", "RemittanceDescription", "ProcessingDate:DateTime",
                                   "GSTExclusiveAmount:Decimal", "GSTInclusiveAmount:Decimal", "PaymentOrRefund", "OffsetIndicator")
            ' An unticked date passes Nothing. Case and claim IDs are passed trimmed, and may be
            ' empty.
            Dim message = Await New CCMSv2Operations().SyncronizeISInovationsCases(cases, payments, If(dtpUpdatedSince.Checked, dtpUpdatedSince.Value.Date, Nothing),
                                                                                   txtCaseId.Text.Trim, txtClaimId.Text.Trim)
            ' Any reply other than "OK" is treated as a failure, and both grids keep their
            ' previous contents.
            If message <> "OK" Then
                lblStatus.Text = ""
                Me.ShowErrorMessage(message, "Unsuccessful")
                Return
            End If
            grdCases.DataSource = cases
            ' Called after binding so the payment filter uses the new table's current row.
            ShowPayments()
            lblStatus.Text = $"{cases.Rows.Count} case claim(s), {payments.Rows.Count} payment(s)."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub ShowPayments()
        If payments Is Nothing Then Return
        ' With no row selected, the claim ID is "", so the filter matches only payments whose
        ' CaseClaimId is empty.
        Dim claimId As String = If(grdCases.CurrentRow Is Nothing, "", $"{DirectCast(grdCases.CurrentRow.DataBoundItem, DataRowView)("InnovationCaseClaimId")}")
        ' Single quotes are doubled so an ID containing an apostrophe cannot break the RowFilter
        ' expression.
        grdPayments.DataSource = New DataView(payments, $"CaseClaimId = '{claimId.Replace("'", "''")}'", "", DataViewRowState.CurrentRows)
    End Sub

    Private Sub grdCases_SelectionChanged(sender As Object, e As EventArgs) Handles grdCases.SelectionChanged
        ShowPayments()
    End Sub
End Class
