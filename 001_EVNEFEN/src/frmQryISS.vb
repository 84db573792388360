Imports System.Data.OleDb

''' <summary>
''' Queries CCMS for the IS case claims of a week (of one case, one claim or one status when
''' given), keeps them in ISCaseClaim and lists them. The claim selected can be cancelled.
''' </summary>
Public Class frmQryISS

    Private Sub frmQryISS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        cmbApproval.Text = clsCentreDetails.GetAnyApprovalID()
        ' The blank first item means no status filter; QueryClaims passes Nothing for it.
        cmbStatus.Items.AddRange({"", "Submitted", "Processed", "Cancelled"})
        cmbStatus.SelectedIndex = 0
        ' Defaults to the week that contains the date seven days ago.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        butQuery.Visible = Not clsCentreDetails.DeactivateCCMS
        butCancelClaim.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            ' The week ends on Sunday, six days after its Monday.
            lblWeekEnding.Text = "Week Ending " & GetMondayDateFromYW(txtYearWeek.Text).AddDays(6).ToString("dd/MM/yyyy")
        Else
            lblWeekEnding.Text = ""
        End If
    End Sub

    Private Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        QueryClaims()
    End Sub

    Private Sub QueryClaims()
        If Trim(cmbApproval.Text) = "" OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Please select the CCB Approval and a valid Year Week", MsgBoxStyle.OkOnly, "Query IS Claims")
            Exit Sub
        End If
        Dim weekEnding As Date = GetMondayDateFromYW(txtYearWeek.Text).AddDays(6)

        Cursor = Cursors.WaitCursor
        Try
            ' Loads the claims already stored for this week, so the sync can change existing rows
            ' and add new ones to the same table.
            Using da As New OleDbDataAdapter("Select * From ISCaseClaim Where WeekEnding = ?", gblConnectionString)
                da.SelectCommand.Parameters.Add("@WeekEnding", OleDbType.Date).Value = weekEnding
                ' The command builder generates the insert and update commands from the Select,
                ' which da.Update needs.
                Dim builder As New OleDbCommandBuilder(da)
                Dim claims As New DataTable
                da.Fill(claims)
                Dim message As String = ""
                ' Blank case ID, claim ID or status become Nothing, so that filter is not applied.
                SyncronizeISSClaims(claims, Trim(cmbApproval.Text), message, If(Trim(txtCaseID.Text) = "", Nothing, Trim(txtCaseID.Text)),
                                    If(Trim(txtClaimID.Text) = "", Nothing, Trim(txtClaimID.Text)), weekEnding, If(cmbStatus.Text = "", Nothing, cmbStatus.Text))
                ' Any non-empty reply is shown, but the rows are still saved afterwards.
                If message <> "" Then MsgBox(message, MsgBoxStyle.OkOnly, "Return Message From CCMS")
                For Each claim As DataRow In claims.Rows
                    ' Only new rows get a GUID. Rows loaded from the database keep their existing
                    ' one.
                    If claim.RowState = DataRowState.Added Then claim("ISCaseClaimGuid") = Guid.NewGuid().ToString()
                Next
                ' Writes the added and changed rows back to ISCaseClaim before they are shown.
                da.Update(claims)
                dgvClaims.DataSource = claims
                lblStatus.Text = claims.Rows.Count & " claim(s) for the week ending " & weekEnding.ToString("dd/MM/yyyy")
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub butCancelClaim_Click(sender As Object, e As EventArgs) Handles butCancelClaim.Click
        If dgvClaims.CurrentRow Is Nothing Then
            MsgBox("Please select the claim to cancel", MsgBoxStyle.OkOnly, "Cancel IS Claim")
            Exit Sub
        End If
        Dim claim As DataRowView = CType(dgvClaims.CurrentRow.DataBoundItem, DataRowView)
        ' Nothing is sent to CCMS unless the user answers Yes.
        If MsgBox("Cancel claim " & claim("ISCaseClaimID").ToString & "?", MsgBoxStyle.YesNo, "Cancel IS Claim") <> MsgBoxResult.Yes Then Exit Sub
        Dim message As String = ""
        ' On success the week is queried again so the grid shows the claim's new status. On
        ' failure the grid is left unchanged.
        If CancelISClaim(claim("CCBApprovalID").ToString, claim("ISCaseID").ToString, claim("ISCaseClaimID").ToString, message) Then
            QueryClaims()
        Else
            MsgBox(message, MsgBoxStyle.OkOnly, "Claim Not Cancelled")
        End If
    End Sub

End Class
