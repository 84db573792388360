''' <summary>
''' Queries CCMS for the processed IS innovative solutions case claims of a CCB approval
''' (updated since a date when one is ticked) and lists the claims and their payments.
''' </summary>
Public Class frmQryISInovationCases

    Private Sub frmQryISInovationCases_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the approval IDs that are filled in are offered. Blank IDs are skipped.
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        cmbApproval.Text = clsCentreDetails.GetAnyApprovalID()
        ' The query button is hidden when CCMS is deactivated for the centre.
        butQuery.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        If Trim(cmbApproval.Text) = "" Then
            MsgBox("Please select a CCB Approval ID", MsgBoxStyle.OkOnly, "CCB Approval")
            Exit Sub
        End If

        ' These columns are text by default. The amount and the two dates are added with their own
        ' types below.
        Dim cases As New DataTable("ISInnovationCases")
        For Each column In {"InnovationCaseId", "InnovationCaseClaimId", "CCBApprovalId", "CaseType", "CaseClaimStatus", "PaymentType"}
            cases.Columns.Add(column)
        Next
        cases.Columns.Add("ApprovedPaymentAmount", GetType(Decimal))
        cases.Columns.Add("CreateDate", GetType(Date))
        cases.Columns.Add("CancelDate", GetType(Date))
        Dim payments As DataTable = GetISPaymentDataTable()
        ' The payment table from GetISPaymentDataTable gets an extra GST-inclusive amount column
        ' for the sync to fill.
        payments.Columns.Add("GSTInclusiveAmount", GetType(Decimal))

        Cursor = Cursors.WaitCursor
        Try
            Dim message As String = ""
            ' The reply comes back in message, which is passed by reference. "OK" means success.
            SyncronizeISInovationsCases(Trim(cmbApproval.Text), message, cases, payments, If(dtpUpdatedSince.Checked, dtpUpdatedSince.Value.Date, Nothing))
            If message <> "OK" Then MsgBox(message, MsgBoxStyle.OkOnly, "Return Message From CCMS")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            Cursor = Cursors.Default
        End Try

        ' The grids are bound even after an error, showing whatever rows the sync managed to add.
        dgvCases.DataSource = cases
        dgvPayments.DataSource = payments
        lblStatus.Text = cases.Rows.Count & " case claim(s), " & payments.Rows.Count & " payment(s)"
    End Sub

End Class
