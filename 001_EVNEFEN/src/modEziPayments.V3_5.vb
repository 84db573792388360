Imports EVNEFEN.EziPaymentsV3_5DemoNonPCI

''' <summary>
''' The EziDebit v3.5 calls for families' direct debits, over the non-PCI service with the centre's
''' digital key.
''' </summary>
Partial Module modEziPayments

    ''' <summary>
    ''' Asks EziDebit to debit the customer AmountInCents on DebitDate under PaymentReference.
    ''' Returns "Uploaded" when EziDebit accepts the payment, otherwise EziDebit's error message.
    ''' </summary>
    Public Function EziAddPaymentV3_5(ByVal EziDebitCustomerID As String, ByVal DebitDate As Date, ByVal AmountInCents As Long, ByVal PaymentReference As String, ByVal UserName As String) As String
        Dim eziPayment As New NonPCIService
        Dim Result As EziResponseOfstring = eziPayment.AddPayment(clsCentreDetails.EziDigitalKey, EziDebitCustomerID, "", DebitDate.ToString("yyyy-MM-dd"), AmountInCents, True, PaymentReference, UserName)
        If Result.Error = 0 Then
            Return "Uploaded"
        End If
        Return Result.ErrorMessage
    End Function

    ''' <summary>
    ''' The payment EziDebit holds under PaymentReference, as one row; no rows when it holds none.
    ''' </summary>
    Public Function EziGetPaymentDetailsV3_5(ByVal PaymentReference As String) As DataTable
        Dim table As New DataTable("PaymentDetail")
        table.Columns.Add("PaymentReference", GetType(String))
        table.Columns.Add("PaymentAmount", GetType(Decimal))
        table.Columns.Add("PaymentStatus", GetType(String))
        Dim eziPayment As New NonPCIService
        Dim Result As EziResponseOfPaymentDetailTHgMB7oL = eziPayment.GetPaymentDetail(clsCentreDetails.EziDigitalKey, PaymentReference)
        If Result.Error = 0 AndAlso Result.Data IsNot Nothing Then
            table.Rows.Add(Result.Data.PaymentReference, Result.Data.PaymentAmount, Result.Data.PaymentStatus)
        End If
        Return table
    End Function

    ''' <summary>
    ''' The EziDebit customer found by its EziDebit id or by the centre's own reference, as a row
    ''' with EziDebitCustomerId; Nothing when EziDebit does not know the customer.
    ''' </summary>
    Public Function EziGetCustomerDetailsV3_5(ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As DataRow
        Dim eziPayment As New NonPCIService
        Dim Result As EziResponseOfCustomerDetailsTHgMB7oL = eziPayment.GetCustomerDetails(clsCentreDetails.EziDigitalKey, EziDebitCustomerID, YourSystemReference)
        If Result.Error <> 0 OrElse Result.Data Is Nothing Then
            Return Nothing
        End If
        Dim table As New DataTable("CustomerDetails")
        table.Columns.Add("EziDebitCustomerId", GetType(String))
        Return table.Rows.Add(Result.Data.EzidebitCustomerID)
    End Function

End Module
