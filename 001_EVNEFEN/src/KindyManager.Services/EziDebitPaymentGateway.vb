Imports EVNEFEN
Imports KindyManager.Services.PaymentGateways.Primitives

Namespace Global.KindyManager.Services.PaymentGateways

    ''' <summary>
    ''' EziDebit through its v3.5 non-PCI web service; the digital key is the ezidebit row of
    ''' PaymentGatewaySettings.
    ''' </summary>
    Public Class EziDebitPaymentGateway
        Implements IPaymentGatewayService

        Public ReadOnly Property GatewayType As String Implements IPaymentGatewayService.GatewayType
            Get
                Return PaymentConstants.GatewayTypes.EziDebit
            End Get
        End Property

        ''' <summary>
        ''' Reads the ezidebit rows from the database through PaymentSettingsLoader on every call,
        ''' so a changed key takes effect on the next payment. With no digitalkey row, key stays
        ''' Nothing and that is what the service receives.
        ''' </summary>
        Private Function DigitalKey() As String
            Dim key As String = Nothing
            PaymentSettingsLoader.Load(GatewayType).TryGetValue("digitalkey", key)
            Return key
        End Function

        Public Function AddPaymentAsync(customerId As String, paymentReference As String, debitDate As Date, amount As Decimal) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.AddPaymentAsync
            ' The web service call is synchronous, so Task.Run moves it onto a thread pool thread
            ' to fit the async interface. Any exception it throws surfaces when the task is
            ' awaited.
            Return Task.Run(Function()
                                ' EziDebit takes the amount in whole cents. Math.Round on a
                                ' Decimal rounds half to even, so 12.345 becomes 1234.5 and then
                                ' 1234 cents, while 12.355 becomes 1235.5 and then 1236.
                                Dim response = New EziPaymentsV3_5DemoNonPCI.NonPCIService().AddPayment(DigitalKey(), customerId, Nothing, debitDate.ToString("yyyy-MM-dd"),
                                                                                                       CLng(Math.Round(amount * 100)), True, paymentReference, clsCentreDetails.KMLoginFullName)
                                ' Any non-zero Error is a failure, and its number becomes the text
                                ' error code.
                                If response.Error <> 0 Then Return GatewayResponse(Of String).Failure($"{response.Error}", response.ErrorMessage)
                                ' EziDebit identifies the payment by the reference the centre gave it.
                                Return GatewayResponse(Of String).Success(paymentReference)
                            End Function)
        End Function

        Public Function GetPaymentStatusAsync(paymentId As String) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.GetPaymentStatusAsync
            Return Task.Run(Function()
                                Dim response = New EziPaymentsV3_5DemoNonPCI.NonPCIService().GetPaymentStatus(DigitalKey(), paymentId)
                                If response.Error <> 0 Then Return GatewayResponse(Of String).Failure($"{response.Error}", response.ErrorMessage)
                                ' EziDebit answers S (successful), F or D (failed/dishonoured), else still pending.
                                Select Case $"{response.Data}".ToUpperInvariant()
                                    ' The status is upper-cased first, so "s" also counts as Paid.
                                    ' A Nothing Data interpolates to an empty string and falls to
                                    ' Pending.
                                    Case "S"
                                        Return GatewayResponse(Of String).Success(PaymentStatuses.Paid)
                                    Case "F", "D"
                                        Return GatewayResponse(Of String).Success(PaymentStatuses.Failed)
                                    Case Else
                                        Return GatewayResponse(Of String).Success(PaymentStatuses.Pending)
                                End Select
                            End Function)
        End Function
    End Class

End Namespace
