''' <summary>
''' Queries CCMS for the remittance advice of a clearing number (with the centre's payee sign-in)
''' and lists its payment lines and their total.
''' </summary>
Public Class frmRemittance

    Private Sub frmRemittance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The clearing numbers of the payments already downloaded, newest first.
        For Each row As DataRow In gblDBConnector.GetDataTable("Select Distinct DatePaid, ClearingNumber From CCMSPayments Where ClearingNumber Is Not Null And ClearingNumber <> '' Order By DatePaid Desc, ClearingNumber Desc").Rows
            If Not cmbClearingNumber.Items.Contains(row("ClearingNumber").ToString) Then cmbClearingNumber.Items.Add(row("ClearingNumber").ToString)
        Next
        butQuery.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        If Trim(cmbClearingNumber.Text) = "" Then
            MsgBox("Please enter a Clearing Number", MsgBoxStyle.OkOnly, "Clearing Number")
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim payments As DataTable
        Try
            payments = DownloadISSRemitance(Trim(cmbClearingNumber.Text), GetISPaymentDataTable())
        Finally
            Cursor = Cursors.Default
        End Try
        ' Nothing means the message was already shown.
        If payments Is Nothing Then Exit Sub

        dgvPayments.DataSource = payments
        Dim total As Decimal = 0
        For Each row As DataRow In payments.Rows
            total += DecCheck(row("GSTExclusiveAmount"))
        Next
        lblTotal.Text = payments.Rows.Count & " payment(s), total " & total.ToString("C")
    End Sub

End Class
