Imports System.Data.OleDb

''' <summary>
''' Queries CCMS for the IS case claims of a week ending (of a case, a claim ID or a status when
''' given); the claims found are kept in ISCaseClaim and listed. The claim selected can be
''' cancelled.
''' </summary>
Public Class frmQryISSv2

    Private Sub frmQryISSv2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The Union lists each case ID once, whether it appears in ISCase, ISCaseClaim or both.
        ' Blank IDs are skipped below.
        Dim caseIds = gblDBConnector.GetDataTable("Select ISCaseID From ISCase Union Select ISCaseID From ISCaseClaim")
        For Each row As DataRow In caseIds.Rows
            If $"{row("ISCaseID")}" <> "" Then cboCaseId.Items.Add($"{row("ISCaseID")}")
        Next
        cboStatus.Items.AddRange({"", "Submitted", "Processed", "Cancelled"})
        cboStatus.SelectedIndex = 0
        ' Defaults to the Sunday that ended last week.
        dtpWeekEnding.Value = clsYearWeekDates.GetMondayDateFromDate(Date.Today).AddDays(-1)
    End Sub

    Private Async Function QueryClaims() As Task
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Querying CCMS..."
            Dim claims As New DataTable
            ' No real claim has an empty ID, so this mostly just gives the table ISCaseClaim's
            ' columns for the sync to fill from CCMS.
            Using da As New OleDbDataAdapter("Select * From ISCaseClaim Where ISCaseClaimID = ?", gblDBConnector.GetConnectionString())
                da.SelectCommand.Parameters.AddWithValue("@ISCaseClaimID", "")
                da.Fill(claims)
            End Using
            ' The status is passed as text and is "" when no status is chosen, while a blank case
            ' or claim ID becomes Nothing.
            Dim message = Await New CCMSv2Operations().SyncronizeISSClaims(claims, If(cboCaseId.Text.Trim = "", Nothing, cboCaseId.Text.Trim),
                                                                           If(txtClaimId.Text.Trim = "", Nothing, txtClaimId.Text.Trim), dtpWeekEnding.Value.Date, $"{cboStatus.SelectedItem}")
            ' A non-empty message means failure, and nothing is saved.
            If message <> "" Then
                lblStatus.Text = ""
                Me.ShowErrorMessage(message, "Unsuccessful")
                Return
            End If
            ' New rows get this service's ID and a fresh GUID before they are saved.
            For Each claim In claims.AsEnumerable().Where(Function(r) r.RowState = DataRowState.Added)
                claim("ServiceId") = clsCentreDetails.CCSServiceID
                claim("ISCaseClaimGuid") = Guid.NewGuid().ToString()
            Next
            ' Saves to ISCaseClaim, with ISCaseClaimID named as the key column.
            DatabaseUtils.UpdateTableData(claims, "ISCaseClaim", {"ISCaseClaimID"})
            ' After saving, the rows are marked unchanged, so the bound table no longer shows them
            ' as added or modified.
            claims.AcceptChanges()
            grdClaims.DataSource = claims
            For Each column As DataGridViewColumn In grdClaims.Columns
                ' Hides the GUID columns from the grid.
                column.Visible = Not column.Name.EndsWith("Guid")
            Next
            lblStatus.Text = $"{claims.Rows.Count} claim(s) for the week ending {dtpWeekEnding.Value:dd/MM/yyyy}."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Function

    Private Async Sub btnQuery_Click(sender As Object, e As EventArgs) Handles btnQuery.Click
        Await QueryClaims()
    End Sub

    Private Async Sub btnCancelClaim_Click(sender As Object, e As EventArgs) Handles btnCancelClaim.Click
        If grdClaims.CurrentRow Is Nothing Then
            Me.ShowErrorMessage("Query the claims and select the one to cancel.", "Unsuccessful")
            Exit Sub
        End If
        Dim claim = DirectCast(grdClaims.CurrentRow.DataBoundItem, DataRowView)
        ' Nothing is sent to CCMS unless the user confirms.
        If Me.ShowConfirm($"Cancel the IS case claim {claim("ISCaseClaimID")}?", "Confirmation") <> DialogResult.Yes Then Exit Sub
        pnTop.Enabled = False
        Try
            ' An empty reply means the claim was cancelled.
            Dim message = Await New CCMSv2Operations().CancelISClaim($"{claim("ISCaseID")}", $"{claim("ISCaseClaimID")}")
            If message <> "" Then
                Me.ShowErrorMessage(message, "Unsuccessful")
                Return
            End If
            MessageBox.Show($"The IS case claim {claim("ISCaseClaimID")} was cancelled.", "Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Querying again refreshes the grid. QueryClaims re-enables the panel itself, and the
            ' Finally here does it again.
            Await QueryClaims()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
        End Try
    End Sub
End Class
