Imports System.Data.OleDb
Imports KindyManager.Services.PaymentGateways
Imports KindyManager.Services.PaymentGateways.Primitives

''' <summary>
''' Downloads the outcome of the payments uploaded to the current payment gateway. A paid payment
''' becomes a receipt for the family with one entry per child (PaymentManager) and the family's
''' week is summarised again; a failed one is marked Failed; one still being collected stays
''' Uploaded and is checked again on the next download.
''' </summary>
Public Class frmEziDebitPayments

    ''' <summary>
    ''' Set once in Load from the centre's current gateway. Every query and status call below is
    ''' filtered by its GatewayType or sent through it, so rows uploaded to another gateway type are
    ''' never shown or changed here.
    ''' </summary>
    Private mGateway As IPaymentGatewayService

    Private Sub frmEziDebitPayments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mGateway = Bootstrap.GetCurrentPaymentGateway()
        ' Without a gateway the form is closed through RunOnLoaded and LoadPayments is never
        ' reached, so no query below runs with a null gateway.
        If mGateway Is Nothing Then
            Me.ShowErrorMessage("No payment gateway is set up in the centre details.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        lblGateway.Text = "Payments uploaded to " & mGateway.GatewayType
        LoadPayments()
    End Sub

    ''' <summary>
    ''' One row per uploaded payment (its reference), newest first.
    ''' </summary>
    Public Sub LoadPayments()
        Dim payments As New DataTable
        ' Each child of a payment has its own row under one EziKmReference. Grouping folds them
        ' into one grid line per reference, as long as the rows agree on the other grouped
        ' columns, and Amount adds up the children's UploadedAmount. For example, rows of 40 and
        ' 60 show as 100.00.
        Using da As New OleDbDataAdapter("Select t.EziKmReference, t.EziPaymentId, t.FamilyGuid, f.GuardiansSurname & ' ' & f.GuardiansFirstName as FamilyName, t.EziDebitDate, Sum(t.UploadedAmount) as Amount, t.KMStatus, t.EziPaymentStatus, t.KMReceiptId " &
                                         "From EziDebitTransactions as t Left Join Families as f On f.FamilyGuid = t.FamilyGuid " &
                                         "Where t.GatewayType = ? " &
                                         "Group By t.EziKmReference, t.EziPaymentId, t.FamilyGuid, f.GuardiansSurname, f.GuardiansFirstName, t.EziDebitDate, t.KMStatus, t.EziPaymentStatus, t.KMReceiptId " &
                                         "Order By t.EziDebitDate Desc", gblConnectionString)
            ' OleDb placeholders are positional, so the parameter name is ignored and this value
            ' fills the single ? mark.
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
            da.Fill(payments)
        End Using
        grdPayments.DataSource = payments
        grdPayments.Columns("FamilyGuid").Visible = False
        grdPayments.Columns("Amount").DefaultCellStyle.Format = "N2"
    End Sub

    Private Async Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click
        Await DownloadPayments()
    End Sub

    Public Async Function DownloadPayments() As Task
        ' The button stays off while the awaits run, so a second click cannot start a download
        ' alongside this one. Finally turns it back on.
        btnDownload.Enabled = False
        lbxProgress.Items.Clear()
        Try
            Dim uploaded As New DataTable
            Using da As New OleDbDataAdapter("Select t.*, c.FirstName & ' ' & c.Surname as ChildName, f.GuardiansSurname & ' ' & f.GuardiansFirstName as FamilyName " &
                                             "From (EziDebitTransactions as t Left Join Children as c On c.ChildrenGuid = t.ChildGuid) Left Join Families as f On f.FamilyGuid = t.FamilyGuid " &
                                             "Where t.GatewayType = ? And t.KMStatus = 'Uploaded'", gblConnectionString)
                da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
                da.Fill(uploaded)
            End Using
            ' SaveUpload writes the same EziKmReference and EziPaymentId on every child row of a
            ' payment, so one gateway call per group is enough and the first row stands for the
            ' rest. A null reference interpolates to an empty string, so all such rows fall into
            ' one group.
            For Each payment In uploaded.AsEnumerable().GroupBy(Function(r) $"{r("EziKmReference")}")
                Dim first = payment.First()
                ' Payments are asked one at a time. Each await hands the UI thread back until the
                ' gateway answers.
                Dim response = Await mGateway.GetPaymentStatusAsync($"{first("EziPaymentId")}")
                ' When the call fails, the rows are left Uploaded and unchanged, so this payment
                ' is asked for again on the next download.
                If Not response.WasSuccessful Then
                    AddProgress($"{first("FamilyName")}: the gateway answered {response.ErrorCode} {response.ErrorMessage}")
                    Continue For
                End If
                Select Case response.Result
                    Case PaymentStatuses.Paid
                        ' payment.Key is the reference string. The whole group is passed on so
                        ' that each child gets its own receipt item.
                        ProcessPaidPayment(payment.Key, payment.ToList())
                    Case PaymentStatuses.Failed
                        UpdateStatus(payment.Key, "Failed", PaymentStatuses.Failed, Nothing)
                        AddProgress($"{first("FamilyName")}: payment failed")
                    Case Else
                        ' KMStatus stays Uploaded, but EziPaymentStatus records the gateway's
                        ' latest answer, which the grid then shows.
                        UpdateStatus(payment.Key, "Uploaded", response.Result, Nothing)
                        AddProgress($"{first("FamilyName")}: payment not yet paid ({response.Result})")
                End Select
            Next
            AddProgress("Download complete.")
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnDownload.Enabled = True
            ' The grid is reloaded in every case, so statuses written before a failure are shown.
            LoadPayments()
        End Try
    End Function

    Private Sub ProcessPaidPayment(reference As String, rows As List(Of DataRow))
        ' The family comes from the first row because every row of a reference carries one family.
        ' The receipt is dated today rather than by the gateway. TotalAmount equals the sum of the
        ' items added below, e.g. 40 + 60 = 100.
        Dim details As New EziDebitPaymentDetails With {
            .FamilyGuid = $"{rows(0)("FamilyGuid")}",
            .FamilyName = $"{rows(0)("FamilyName")}",
            .EziDebitPaymentReference = reference,
            .PaymentDate = Today,
            .TotalAmount = rows.Sum(Function(r) DecCheck(r("UploadedAmount")))}
        For Each row In rows
            details.PaymentItens.Add(New EziDebitPaymentItem With {.ChildGuid = $"{row("ChildGuid")}", .ChildName = $"{row("ChildName")}", .Amount = DecCheck(row("UploadedAmount"))})
        Next
        Dim result As EziDebitPaymentResult
        ' This manager books the receipt and forwards its ProgressStatus messages into the
        ' progress list. Its result supplies the week and the receipt number used in the next two
        ' steps.
        Using manager As New PaymentManager
            AddHandler manager.ProgressStatus, AddressOf AddProgress
            result = manager.ProcessPayment(details)
        End Using
        ' Summarising comes after booking, so the family's week is worked out with the new receipt
        ' included.
        Using manager As New PaymentManager
            manager.SummariseFamilyAccount(details.FamilyGuid, result.YearWeek)
        End Using
        ' The status is written last. If booking or summarising throws, the rows stay Uploaded and
        ' the payment is checked again on a later download.
        UpdateStatus(reference, "Paid", PaymentStatuses.Paid, result.ReceiptNumber)
    End Sub

    Private Sub UpdateStatus(reference As String, kmStatus As String, paymentStatus As String, receiptNumber As String)
        Using cn As New OleDbConnection(gblConnectionString)
            ' With a receipt number, the settlement fields are set too, and EziPaymentAmount is
            ' copied from each row's own UploadedAmount. Without one, only the two statuses and
            ' ModifiedOn change.
            Dim sql = "Update EziDebitTransactions Set KMStatus = ?, EziPaymentStatus = ?, ModifiedOn = ?" &
                      If(receiptNumber Is Nothing, "", ", KMReceiptId = ?, EziSettlementDate = ?, EziPaymentAmount = UploadedAmount") &
                      " Where EziKmReference = ?"
            Using cmd As New OleDbCommand(sql, cn)
                ' Parameters fill the ? marks in the order they are added. The two optional ones
                ' sit between ModifiedOn and the reference both in the text and here, so the order
                ' must stay matched.
                cmd.Parameters.AddWithValue("@KMStatus", kmStatus)
                cmd.Parameters.AddWithValue("@EziPaymentStatus", paymentStatus)
                cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                If receiptNumber IsNot Nothing Then
                    cmd.Parameters.AddWithValue("@KMReceiptId", receiptNumber)
                    cmd.Parameters.Add("@EziSettlementDate", OleDbType.Date).Value = Today
                End If
                cmd.Parameters.AddWithValue("@EziKmReference", reference)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub AddProgress(message As String)
        lbxProgress.Items.Add(message)
        ' DoEvents lets the list repaint between messages while a long download runs on the UI
        ' thread.
        Application.DoEvents()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
