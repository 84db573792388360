Imports System.Data.OleDb

''' <summary>
''' Downloads from EziDebit the outcome of the payments frmEziUploadPayment uploaded for the CCMS
''' accounts (EziPayment rows marked UPLOADED). A settled payment is booked as a receipt with its
''' transactions through CreateOrUpdateTransaction; a dishonoured or failed one is marked so; one
''' still pending stays UPLOADED.
''' </summary>
Public Class frmEziDownload

    Private Sub frmEziDownload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadPayments()
    End Sub

    Private Sub LoadPayments()
        ' One line per reference and family, oldest upload first, with the rows' EziPaymentAmount
        ' summed.
        grdPayments.DataSource = gblDBConnector.GetDataTable("Select EziPaymentReference, FamilyReference, Sum(EziPaymentAmount) as Amount, Min(EziUploadDate) as Uploaded " &
                                                             "From EziPayment Where EziKMStatus = 'UPLOADED' Group By EziPaymentReference, FamilyReference Order By Min(EziUploadDate)")
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        btnDownload.Enabled = False
        Dim settled = 0, failed = 0, pending = 0
        Try
            ' Distinct makes each payment asked once, however many child rows it has.
            Dim uploaded = gblDBConnector.GetDataTable("Select Distinct EziPaymentReference From EziPayment Where EziKMStatus = 'UPLOADED'")
            For Each payment As DataRow In uploaded.Rows
                Dim reference = $"{payment("EziPaymentReference")}"
                lblStatus.Text = "Downloading " & reference
                ' DoEvents repaints the label, since the loop runs on the UI thread.
                Application.DoEvents()
                Dim details As DataTable = EziGetPaymentDetailsV3_5(reference)
                ' When no details come back, the payment is not counted and stays UPLOADED.
                If details Is Nothing OrElse details.Rows.Count = 0 Then Continue For
                Dim detail = details.Rows(0)
                Dim status = Trim(UCase($"{detail("PaymentStatus")}"))
                Select Case status
                    Case "S"
                        ' Today is used when the answer has no SettlementDate column or its value
                        ' is not a date.
                        Dim settlementDate As Date = If(details.Columns.Contains("SettlementDate") AndAlso IsDate(detail("SettlementDate")), CDate(detail("SettlementDate")), Today)
                        ' SetStatus must run before BookPayment, because BookPayment selects only
                        ' rows of the reference already marked DOWNLOADED.
                        SetStatus(reference, "DOWNLOADED", status)
                        BookPayment(reference, settlementDate)
                        settled += 1
                    Case "F", "D"
                        SetStatus(reference, "DISHONOURED", status)
                        failed += 1
                    Case Else
                        ' The rows are left as they are, so the next download asks again.
                        pending += 1
                End Select
            Next
            lblStatus.Text = $"Settled {settled}, dishonoured {failed}, still pending {pending}"
        Catch ex As Exception
            ' An exception ends the loop before the counts are shown. References already handled
            ' keep their new status.
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            btnDownload.Enabled = True
            LoadPayments()
        End Try
    End Sub

    Private Shared Sub SetStatus(reference As String, kmStatus As String, paymentStatus As String)
        ' The UPLOADED condition means rows already downloaded or dishonoured are never changed
        ' again.
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Update EziPayment Set EziKMStatus = ?, EziPaymentStatus = ? Where EziPaymentReference = ? And EziKMStatus = 'UPLOADED'", cn)
            cmd.Parameters.AddWithValue("@EziKMStatus", kmStatus)
            cmd.Parameters.AddWithValue("@EziPaymentStatus", paymentStatus)
            cmd.Parameters.AddWithValue("@EziPaymentReference", reference)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' One receipt for the payment, with a transaction per child, as frmEziUploadPayment books a
    ''' settled payment: the receipt number is handed from child to child.
    ''' </summary>
    Private Shared Sub BookPayment(reference As String, settlementDate As Date)
        Dim rows As New DataTable
        Using da As New OleDbDataAdapter("Select * From EziPayment Where EziPaymentReference = ? And EziKMStatus = 'DOWNLOADED'", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@EziPaymentReference", reference)
            da.Fill(rows)
        End Using
        ' Both start at 0 and are passed to each CreateOrUpdateTransaction call in row order.
        Dim receiptId As Integer = 0, receiptNo As Integer = 0
        ' The transactions are booked in the week of the settlement date.
        Dim yearWeek = clsYearWeekDates.getYearWeekNumber(settlementDate, 0)
        For Each row As DataRow In rows.Rows
            ' Rows without a positive child and family id are not booked, but they stay
            ' DOWNLOADED.
            If NumCheck(row("ChildID")) > 0 AndAlso NumCheck(row("FamilyID")) > 0 Then
                CreateOrUpdateTransaction(CInt(row("ID")), NumCheck(row("TransactionID")), receiptId, receiptNo, NumCheck(row("ChildID")), NumCheck(row("FamilyID")), yearWeek,
                                          DecCheck(row("EziPaymentAmount")), reference, settlementDate)
            End If
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
