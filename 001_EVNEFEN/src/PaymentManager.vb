' Records gateway payments and refunds in the Receipt, Refunds and AccountTransactions tables.
' ProcessPayment and ProcessRefund each open a connection and transaction through
' InitializeConnection. Each then writes one header row (a receipt or a refund), then one
' AccountTransactions row per child item, and commits only after every row is written. The private
' save methods share mConnection and mTransaction, and each does a select-then-upsert through a
' DataAdapter keyed on the gateway reference, so repeating a call for the same reference updates
' the stored rows instead of adding new ones. Callers must Dispose the manager, which rolls back a
' transaction left pending by an exception.
Imports System.Data.OleDb


Public Class PaymentManager
    Implements IDisposable

    ''' <summary>
    ''' Set by InitializeConnection and shared by every save method; Dispose closes and disposes
    ''' both fields.
    ''' </summary>
    Private mConnection As OleDbConnection

    Private mTransaction As OleDbTransaction

    ''' <summary>
    ''' Raised before and after each step of ProcessPayment and ProcessRefund, so a listener sees
    ''' the steps in the order they run.
    ''' </summary>
    Public Event ProgressStatus(ByVal message As String)

    ''' <summary>
    ''' Assigns a fresh connection to mConnection, replacing any from InitializeConnection, then
    ''' hands the receipt to SaveEziDebitReceipt.
    ''' </summary>
    Private Function SaveReceipt(ByVal receipt As ReceiptItem) As Integer
        Me.mConnection = New OleDbConnection(gblConnectionString)
        Return Me.SaveEziDebitReceipt(receipt)
    End Function

    ''' <summary>
    ''' Upserts the Receipt row for receipt.EziPaymentReference and writes the resulting ReceiptNo
    ''' and ReceiptGuid back into receipt, which SavePaymentTransactionInternal later reads.
    ''' </summary>
    Private Function SaveEziDebitReceipt(ByVal receipt As ReceiptItem) As Integer

        Dim command As OleDbCommand = Me.mConnection.CreateCommand
        command.CommandText = String.Format("Select * From Receipt Where EziPaymentReference = '{0}'", GenericExtensions.EscapeToSql(receipt.EziPaymentReference))

        ' OleDb refuses to run a command on a connection with a pending transaction unless the
        ' command carries it; the command builder's generated insert and update take it from this
        ' select.
        If Me.mTransaction IsNot Nothing Then
            command.Transaction = Me.mTransaction
        End If

        Dim adapter As New OleDbDataAdapter(command)
        ' OverwriteChanges makes the generated UPDATE match rows by primary key alone, so the
        ' select must return the table's key column and the new values overwrite whatever is
        ' stored.
        Dim builder As New OleDbCommandBuilder(adapter) With {
            .ConflictOption = ConflictOption.OverwriteChanges
        }
        Dim ds As New DataSet()

        adapter.Fill(ds, "Receipt")

        ' If several rows share the reference, only the first returned is updated.
        Dim rsReceiptRow As DataRow = ds.Tables("Receipt").AsEnumerable.FirstOrDefault
        Dim receiptId = receipt.ReceiptNo

        If rsReceiptRow Is Nothing Then

            rsReceiptRow = ds.Tables("Receipt").NewRow
            ds.Tables("Receipt").Rows.Add(rsReceiptRow)
            ' The number is Max(ReceiptNo) + 1, read through gblDBConnector rather than this
            ' transaction, e.g. a highest stored number of 41 gives 42.
            receiptId = GetNextReceiptId()
            receipt.ReceiptGuid = Guid.NewGuid.ToString

        Else

            ' An existing row keeps its number and Guid, so reprocessing the same reference leaves
            ' receipt 42 as 42.
            receiptId = CInt(rsReceiptRow("ReceiptNo"))
            receipt.ReceiptGuid = CStr(rsReceiptRow("ReceiptGuid"))

        End If

        ' Covers an existing row whose stored ReceiptNo is zero or negative.
        If receiptId <= 0 Then
            receiptId = GetNextReceiptId()
        End If

        If String.IsNullOrEmpty(receipt.ReceiptGuid) Then
            receipt.ReceiptGuid = Guid.NewGuid.ToString
        End If


        rsReceiptRow("ReceiptGuid") = receipt.ReceiptGuid
        rsReceiptRow("ReceiptNo") = receiptId
        rsReceiptRow("ReceiptDate") = receipt.ReceiptDate
        rsReceiptRow("FamilyGuid") = receipt.FamilyGuid
        rsReceiptRow("PaymentType") = receipt.PaymentTypeId
        rsReceiptRow("PaymentTypeGuid") = receipt.PaymentTypeGuid
        rsReceiptRow("TotalAmount") = receipt.TotalAmount
        rsReceiptRow("Reference") = receipt.Reference
        rsReceiptRow("YearWeek") = receipt.YearWeek
        rsReceiptRow("Description") = receipt.Description
        rsReceiptRow("EziPaymentReference") = receipt.EziPaymentReference
        ' Stamped on every save, whether the row is new or updated.
        rsReceiptRow("ModifiedOn") = Date.Now
        rsReceiptRow("ModifiedBy") = clsCentreDetails.KMLoginFullName

        ' Inserts the added row or updates the changed one inside the transaction; other readers
        ' see it only after Commit.
        adapter.Update(ds, "Receipt")

        ' Written back so ProcessPayment can report it and SavePaymentTransactionInternal can put
        ' it in the description.
        receipt.ReceiptNo = receiptId
        Return receiptId
    End Function

    ''' <summary>
    ''' Upserts one Payment entry per child and payment reference. EntryGuid copies
    ''' receiptItem.ReceiptGuid, so this must run after SaveEziDebitReceipt has filled it in.
    ''' </summary>
    Private Function SavePaymentTransactionInternal(ByVal receiptItem As ReceiptItem, ByVal paymentItem As EziDebitPaymentItem) As Boolean

        Dim command As OleDbCommand = Me.mConnection.CreateCommand

        command.CommandText = String.Format("Select * From AccountTransactions Where EntryType = {0} And ChildGuid = '{1}' And EziPaymentReference = '{2}'",
                                             CInt(EntryTypes.Payment), EscapeToSql(paymentItem.ChildGuid), EscapeToSql(receiptItem.EziPaymentReference))

        If Me.mTransaction IsNot Nothing Then
            command.Transaction = Me.mTransaction
        End If

        Dim adapter As New OleDbDataAdapter(command)
        Dim builder As New OleDbCommandBuilder(adapter) With {
            .ConflictOption = ConflictOption.OverwriteChanges
        }
        Dim ds As New DataSet()

        adapter.Fill(ds, "AccountTransactions")
        Dim rsAccountTransaction As DataTable = ds.Tables("AccountTransactions")

        Dim rsAccountTransactionRow As DataRow = rsAccountTransaction.AsEnumerable.FirstOrDefault

        If rsAccountTransactionRow Is Nothing Then
            rsAccountTransactionRow = rsAccountTransaction.NewRow
            ' Only a new row gets a Guid; an existing row keeps its AccountTransactionsGuid.
            rsAccountTransactionRow("AccountTransactionsGuid") = Guid.NewGuid.ToString
            rsAccountTransaction.Rows.Add(rsAccountTransactionRow)
        End If

        rsAccountTransactionRow("ModifiedBy") = clsCentreDetails.KMLoginFullName
        rsAccountTransactionRow("ModifiedOn") = Date.Now
        rsAccountTransactionRow("ChildGuid") = paymentItem.ChildGuid
        rsAccountTransactionRow("FamilyGuid") = receiptItem.FamilyGuid
        rsAccountTransactionRow("YearWeek") = receiptItem.YearWeek
        rsAccountTransactionRow("TransDate") = receiptItem.ReceiptDate
        rsAccountTransactionRow("EntryGuid") = receiptItem.ReceiptGuid
        rsAccountTransactionRow("EntryType") = CInt(EntryTypes.Payment)
        rsAccountTransactionRow("Amount") = paymentItem.Amount
        ' For receipt 42 this gives "Receipt #42 (<gateway type> Payment)".
        rsAccountTransactionRow("Description") = String.Format("Receipt #{0} ({1} Payment)", receiptItem.ReceiptNo, clsCentreDetails.PaymentGatewayType)
        rsAccountTransactionRow("EziPaymentReference") = receiptItem.EziPaymentReference

        ' Update returns the count of rows written, so no change yields False.
        Return adapter.Update(ds, "AccountTransactions") > 0

    End Function

    ''' <summary>
    ''' Order matters: the receipt is saved first, then each child's transaction, then the commit.
    ''' An exception before Commit leaves the transaction pending for Dispose to roll back, so no
    ''' partial receipt is kept.
    ''' </summary>
    Public Function ProcessPayment(ByVal paymentDetails As EziDebitPaymentDetails) As EziDebitPaymentResult

        InitializeConnection()

        Dim receiptItem As New ReceiptItem
        receiptItem.Description = String.Format("({0} Payment)", clsCentreDetails.PaymentGatewayType)
        receiptItem.ReceiptDate = paymentDetails.PaymentDate
        receiptItem.FamilyGuid = paymentDetails.FamilyGuid
        receiptItem.PaymentTypeGuid = GetEziDebitPaymentTypeGuid()
        receiptItem.PaymentTypeId = GetEziDebitPaymentTypeID()
        ' The week derived from the payment date is shared by the receipt and every transaction
        ' row.
        receiptItem.YearWeek = clsYearWeekDates.GetYWFromDate(paymentDetails.PaymentDate)
        receiptItem.EziPaymentReference = paymentDetails.EziDebitPaymentReference
        receiptItem.TotalAmount = paymentDetails.TotalAmount

        RaiseProgressStatus("Generating receipt for the family.")

        SaveEziDebitReceipt(receiptItem)


        ' n2 gives two decimals with group separators of the current culture, e.g. 1234.5 shows as
        ' 1,234.50 under an English culture.
        RaiseProgressStatus(String.Format("Receipt #{0} for value of $ {1:n2} generated.", receiptItem.ReceiptNo, receiptItem.TotalAmount))

        ' The receipt total comes from paymentDetails.TotalAmount as given; item amounts are
        ' written separately and are not compared with it here.
        For Each paymentItem As EziDebitPaymentItem In paymentDetails.PaymentItens

            RaiseProgressStatus(String.Format("Updating transaction record for the child {0}", paymentItem.ChildName))

            'Save transaction
            SavePaymentTransactionInternal(receiptItem, paymentItem)

            RaiseProgressStatus("Transaction updated.")

        Next

        RaiseProgressStatus("Commiting the changes...")
        ' After Commit the transaction has no Connection, so Dispose skips the rollback.
        mTransaction.Commit()
        RaiseProgressStatus("Changes committed.")
        Return New EziDebitPaymentResult With {.ReceiptNumber = CStr(receiptItem.ReceiptNo),
                                               .YearWeek = receiptItem.YearWeek}

    End Function

    ''' <summary>
    ''' Follows the same steps as ProcessPayment for a refund, and fills refundDetails.YearWeek,
    ''' RefundGuid and RefundNumber in place.
    ''' </summary>
    Public Function ProcessRefund(ByVal refundDetails As RefundDetails) As RefundProcessResult

        Me.InitializeConnection()

        refundDetails.YearWeek = clsYearWeekDates.GetYWFromDate(refundDetails.RefundDate)

        RaiseProgressStatus("Generating refund for the family.")

        CreateRefund(refundDetails)

        ' Amount is a Double formatted without a fixed scale, so 50.5 shows as 50.5.
        RaiseProgressStatus(String.Format("Refund #{0} of value of $ {1} generated.", refundDetails.RefundNumber, refundDetails.Amount))

        For Each refundItem As RefundDetailsItem In refundDetails.Items

            RaiseProgressStatus(String.Format("Updating transaction record for child {0}", refundItem.ChildName))

            Me.CreateRefundTransaction(refundDetails, refundItem)

            RaiseProgressStatus("Transaction updated")

        Next

        RaiseProgressStatus("Commiting the changes...")

        mTransaction.Commit()

        RaiseProgressStatus("Changes committed")

        Return New RefundProcessResult With {.RefundNumber = CStr(refundDetails.RefundNumber),
                                             .YearWeek = refundDetails.YearWeek}

    End Function

    ''' <summary>
    ''' Runs outside this class's connection and transaction: for each visible child of the family
    ''' it asks AccountFeeGenerator to summarise that week; a family with no visible children does
    ''' nothing.
    ''' </summary>
    Public Sub SummariseFamilyAccount(ByVal familyGuid As String, ByVal yearWeek As String)

        Dim childrenGuids As DataTable = Vars.gblDBConnector.GetDataTable($"Select ChildrenGuid From Children Where FamilyGuid = '{EscapeToSql(familyGuid)}' And Visible = True")
        Dim feeGenerator As New AccountFeeGenerator()

        For Each row As DataRow In childrenGuids.Rows
            ' Interpolation yields a string even when the column holds DBNull, which becomes an
            ' empty string.
            Dim childGuid As String = $"{row("ChildrenGuid")}"
            feeGenerator.SummariseAccount(childGuid, familyGuid, yearWeek)
        Next
    End Sub

    ''' <summary>
    ''' Any exception from rollback or close is caught and discarded, and the Finally block still
    ''' disposes both objects.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try

            ' A committed or rolled-back transaction has no Connection, so only a transaction
            ' still pending is rolled back here.
            If Me.mTransaction?.Connection IsNot Nothing Then
                Me.mTransaction.Rollback()
            End If

            ' Close runs only on an open connection.
            If Me.mConnection IsNot Nothing AndAlso Me.mConnection.State = ConnectionState.Open Then
                Me.mConnection.Close()
            End If

        Catch ex As Exception
        Finally
            Me.mTransaction?.Dispose()
            Me.mConnection?.Dispose()
        End Try
    End Sub

    Private Sub RaiseProgressStatus(ByVal message As String)
        ' ProgressStatusEvent is the delegate field VB creates for the event; it is Nothing while
        ' no handler is attached.
        If Me.ProgressStatusEvent IsNot Nothing Then
            RaiseEvent ProgressStatus(message)
        End If
    End Sub

    ''' <summary>
    ''' Must run before the save methods, which create commands on mConnection and attach
    ''' mTransaction.
    ''' </summary>
    Private Sub InitializeConnection()
        Me.mConnection = New OleDbConnection(gblConnectionString)
        Me.mConnection.Open()
        Me.mTransaction = Me.mConnection.BeginTransaction()
    End Sub

    ''' <summary>
    ''' Upserts the Refunds row whose GeneralReference equals refund.PaymentReference, mirroring the
    ''' receipt logic, and stores the gateway refund type from ClassificationsManager.
    ''' </summary>
    Private Function CreateRefund(ByVal refund As RefundDetails) As Integer
        Dim command As OleDbCommand = Me.mConnection.CreateCommand
        command.CommandText = $"Select * From Refunds Where GeneralReference = '{EscapeToSql(refund.PaymentReference)}'"

        If Me.mTransaction IsNot Nothing Then
            command.Transaction = Me.mTransaction
        End If

        Dim adapter As New OleDbDataAdapter(command)
        Dim builder As New OleDbCommandBuilder(adapter) With {
            .ConflictOption = ConflictOption.OverwriteChanges
        }
        Dim ds As New DataSet()

        adapter.Fill(ds, "Refunds")
        Dim rsRefunds As DataTable = ds.Tables("Refunds")

        Dim rsRefundsRow As DataRow = rsRefunds.AsEnumerable.FirstOrDefault

        ' Stays 0 for a new row, so the check below assigns GetNextRefundId, e.g. a highest
        ' RefundNo of 17 gives 18.
        Dim refundNumber As Integer

        If rsRefundsRow Is Nothing Then

            rsRefundsRow = rsRefunds.NewRow
            rsRefunds.Rows.Add(rsRefundsRow)
            refund.RefundGuid = Guid.NewGuid.ToString

        Else

            refundNumber = CInt(rsRefundsRow("RefundNo"))
            refund.RefundGuid = CStr(rsRefundsRow("RefundsGuid"))

        End If

        If refundNumber <= 0 Then
            refundNumber = GetNextRefundId()
        End If

        If String.IsNullOrEmpty(refund.RefundGuid) Then
            refund.RefundGuid = Guid.NewGuid().ToString()
        End If

        rsRefundsRow("RefundsGuid") = refund.RefundGuid
        rsRefundsRow("RefundNo") = refundNumber
        rsRefundsRow("RefundDate") = refund.RefundDate
        rsRefundsRow("FamilyGuid") = refund.FamilyGuid
        rsRefundsRow("TotalAmount") = refund.Amount
        rsRefundsRow("YearWeek") = refund.YearWeek
        rsRefundsRow("Description") = refund.Description
        rsRefundsRow("RefundTypeGuid") = ClassificationsManager.GetGatewayRefundTypeGuid()
        rsRefundsRow("GeneralReference") = refund.PaymentReference
        rsRefundsRow("ModifiedOn") = DateTime.Now()
        rsRefundsRow("ModifiedBy") = clsCentreDetails.KMLoginFullName

        adapter.Update(ds, "Refunds")

        refund.RefundNumber = refundNumber

        Return refundNumber

    End Function

    ''' <summary>
    ''' Upserts one PaymentRefund entry per child and payment reference; EntryGuid copies
    ''' refund.RefundGuid and the description uses RefundNumber, so CreateRefund must run first.
    ''' </summary>
    Private Function CreateRefundTransaction(ByVal refund As RefundDetails, ByVal refundItem As RefundDetailsItem) As Boolean
        Dim command As OleDbCommand = Me.mConnection.CreateCommand
        ' The filter reads EntryType = 3 (PaymentRefund), matching the value written below.
        command.CommandText =
            $"Select * From AccountTransactions Where EntryType = {CInt(EntryTypes.PaymentRefund)} And ChildGuid = '{EscapeToSql(refundItem.ChildGuid)}' And EziPaymentReference = '{EscapeToSql(refund.PaymentReference)}'"

        If Me.mTransaction IsNot Nothing Then
            command.Transaction = Me.mTransaction
        End If

        Dim adapter As New OleDbDataAdapter(command)
        Dim builder As New OleDbCommandBuilder(adapter) With {
            .ConflictOption = ConflictOption.OverwriteChanges
        }
        Dim ds As New DataSet()

        adapter.Fill(ds, "AccountTransactions")

        Dim rsAccountTransaction As DataTable = ds.Tables("AccountTransactions")

        Dim rsAccountTransactionRow As DataRow = rsAccountTransaction.AsEnumerable.FirstOrDefault

        If rsAccountTransactionRow Is Nothing Then
            rsAccountTransactionRow = rsAccountTransaction.NewRow
            rsAccountTransactionRow("AccountTransactionsGuid") = Guid.NewGuid.ToString
            rsAccountTransaction.Rows.Add(rsAccountTransactionRow)
        End If

        rsAccountTransactionRow("ModifiedBy") = clsCentreDetails.KMLoginFullName
        rsAccountTransactionRow("ModifiedOn") = Date.Now
        rsAccountTransactionRow("ChildGuid") = refundItem.ChildGuid
        rsAccountTransactionRow("FamilyGuid") = refund.FamilyGuid
        rsAccountTransactionRow("YearWeek") = refund.YearWeek
        rsAccountTransactionRow("TransDate") = refund.RefundDate
        rsAccountTransactionRow("EntryGuid") = refund.RefundGuid
        rsAccountTransactionRow("EntryType") = CInt(EntryTypes.PaymentRefund)
        ' The item amount is stored as given; its sign is not changed here.
        rsAccountTransactionRow("Amount") = refundItem.Amount
        rsAccountTransactionRow("Description") = $"Refund #{refund.RefundNumber} ({clsCentreDetails.PaymentGatewayType} refund)"
        rsAccountTransactionRow("EziPaymentReference") = refund.PaymentReference

        Return adapter.Update(ds, "AccountTransactions") > 0
    End Function

    ''' <summary>
    ''' Shared and read through gblDBConnector, so it works without an instance; a highest stored
    ''' number of 41 returns 42.
    ''' </summary>
    Public Shared Function GetNextReceiptId() As Integer
        Return NumCheck(Vars.gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt")) + 1
    End Function

    ''' <summary>
    ''' Same rule for Refunds, e.g. a highest RefundNo of 17 returns 18.
    ''' </summary>
    Public Shared Function GetNextRefundId() As Integer
        Return NumCheck(Vars.gblDBConnector.GetSQLValue("Select Max(RefundNo) From Refunds")) + 1
    End Function

End Class

Public Class ReceiptItem
    Public Property ReceiptGuid As String
    Public Property ReceiptNo As Integer
    Public Property ReceiptDate As DateTime
    Public Property PaymentTypeId As Integer
    Public Property PaymentTypeGuid As String
    Public Property TotalAmount As Decimal
    Public Property Reference As String
    Public Property YearWeek As String
    Public Property Description As String
    Public Property EziPaymentReference As String
    Public Property FamilyGuid As String
End Class

Public Class EziDebitPaymentDetails
    Public Property FamilyGuid As String
    Public Property FamilyName As String
    Public Property EziDebitPaymentReference As String
    Public Property PaymentDate As Date
    Public Property TotalAmount As Decimal
    Public Property PaymentItens As New List(Of EziDebitPaymentItem)
End Class

Public Class EziDebitPaymentItem
    Public Property ChildGuid As String
    Public Property ChildName As String
    Public Property Amount As Decimal
End Class

Public Class EziDebitPaymentResult
    Public Property ReceiptNumber As String
    Public Property YearWeek As String
End Class

Public Class RefundDetails
    Public Property FamilyGuid As String
    Public Property RefundDate As Date
    Public Property Amount As Double
    Public Property Description As String
    Public Property PaymentReference As String
    Public Property RefundGuid As String
    Public Property YearWeek As String
    Public Property RefundNumber As Integer
    Public Property Items As New List(Of RefundDetailsItem)
End Class

Public Class RefundDetailsItem
    Public Property ChildGuid As String
    Public Property ChildName As String
    Public Property Amount As Decimal
End Class

Public Class RefundProcessResult
    Public Property RefundNumber As String
    Public Property YearWeek As String
End Class
