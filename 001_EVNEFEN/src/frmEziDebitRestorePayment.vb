Imports System.Data.OleDb
Imports KindyManager.Services.PaymentGateways
Imports KindyManager.Services.PaymentGateways.Primitives

''' <summary>
''' Puts a payment the gateway reported as failed back among the uploaded payments, so that the
''' next download asks the gateway for it again and books it when it has been paid.
''' </summary>
Public Class frmEziDebitRestorePayment

    ''' <summary>
    ''' Holds the centre's current gateway. Its GatewayType limits both the list and, through the
    ''' reference, the rows restored.
    ''' </summary>
    Private mGateway As IPaymentGatewayService

    Private Sub frmEziDebitRestorePayment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mGateway = Bootstrap.GetCurrentPaymentGateway()
        If mGateway Is Nothing Then
            Me.ShowErrorMessage("No payment gateway is set up in the centre details.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        LoadPayments()
    End Sub

    Private Sub LoadPayments()
        Dim payments As New DataTable
        ' Only Failed rows of the current gateway are listed, one line per reference, with the
        ' children's UploadedAmount summed into Amount.
        Using da As New OleDbDataAdapter("Select t.EziKmReference, f.GuardiansSurname & ' ' & f.GuardiansFirstName as FamilyName, t.EziDebitDate, Sum(t.UploadedAmount) as Amount, t.EziPaymentStatus " &
                                         "From EziDebitTransactions as t Left Join Families as f On f.FamilyGuid = t.FamilyGuid " &
                                         "Where t.GatewayType = ? And t.KMStatus = 'Failed' " &
                                         "Group By t.EziKmReference, f.GuardiansSurname, f.GuardiansFirstName, t.EziDebitDate, t.EziPaymentStatus " &
                                         "Order By t.EziDebitDate Desc", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
            da.Fill(payments)
        End Using
        grdPayments.DataSource = payments
        grdPayments.Columns("Amount").DefaultCellStyle.Format = "N2"
    End Sub

    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        ' With no row selected there is nothing to restore.
        If grdPayments.CurrentRow Is Nothing Then Exit Sub
        Dim reference = $"{grdPayments.CurrentRow.Cells("EziKmReference").Value}"
        Dim family = $"{grdPayments.CurrentRow.Cells("FamilyName").Value}"
        If Me.ShowConfirm($"Restore the payment of {family} so that the next download checks it again?", "Restore Payment") = DialogResult.No Then Exit Sub
        ' The KMStatus = 'Failed' condition leaves alone any reference that was restored or
        ' changed after the grid was loaded. Restoring the same reference twice changes nothing
        ' more.
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Update EziDebitTransactions Set KMStatus = 'Uploaded', EziPaymentStatus = ?, ModifiedOn = ?, ModifiedBy = ? Where EziKmReference = ? And KMStatus = 'Failed'", cn)
            ' Back at Uploaded with a Pending status, DownloadPayments picks the rows up again.
            ' The upload form's UploadedNotDownloaded then counts these amounts again against what
            ' the children owe.
            cmd.Parameters.AddWithValue("@EziPaymentStatus", PaymentStatuses.Pending)
            cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
            cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
            cmd.Parameters.AddWithValue("@EziKmReference", reference)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        lblStatus.Text = $"The payment of {family} is restored."
        ' The restored payment drops out of the reloaded list because it is no longer Failed.
        LoadPayments()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
