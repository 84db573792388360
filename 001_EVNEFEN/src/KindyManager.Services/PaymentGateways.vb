Imports System.Data.OleDb
Imports EVNEFEN
Imports System.Runtime.CompilerServices
Imports KindyManager.Services.PaymentGateways.Primitives

Namespace Global.KindyManager.Services.PaymentGateways.Primitives

    ''' <summary>
    ''' The answer of one gateway call: the result when it worked, else the gateway's error code
    ''' and message.
    ''' </summary>
    Public Class GatewayResponse(Of T)
        Public Property WasSuccessful As Boolean
        Public Property Result As T
        Public Property ErrorCode As String
        Public Property ErrorMessage As String

        Public Shared Function Success(result As T) As GatewayResponse(Of T)
            Return New GatewayResponse(Of T) With {.WasSuccessful = True, .Result = result}
        End Function

        Public Shared Function Failure(errorCode As String, errorMessage As String) As GatewayResponse(Of T)
            Return New GatewayResponse(Of T) With {.WasSuccessful = False, .ErrorCode = errorCode, .ErrorMessage = errorMessage}
        End Function
    End Class

    ''' <summary>
    ''' A payment as the gateway holds it: Pending until the gateway reports it Paid or Failed.
    ''' </summary>
    Public Module PaymentStatuses
        Public Const Pending As String = "Pending"
        Public Const Paid As String = "Paid"
        Public Const Failed As String = "Failed"
    End Module

End Namespace

Namespace Global.KindyManager.Services.PaymentGateways

    ''' <summary>
    ''' A payment gateway the centre collects family payments through. Bootstrap keeps one per
    ''' gateway type; CentreDetails.PaymentGatewayType names the current one.
    ''' </summary>
    Public Interface IPaymentGatewayService
        ''' <summary>ezidebit, ezypay or childcare-easypay (PaymentGatewaySettings.GatewayType).</summary>
        ReadOnly Property GatewayType As String

        ''' <summary>
        ''' Asks the gateway to debit a customer. The result is the gateway's id of the payment,
        ''' which GetPaymentStatusAsync takes.
        ''' </summary>
        Function AddPaymentAsync(customerId As String, paymentReference As String, debitDate As Date, amount As Decimal) As Task(Of GatewayResponse(Of String))

        ''' <summary>
        ''' One of PaymentStatuses: Pending, Paid or Failed.
        ''' </summary>
        Function GetPaymentStatusAsync(paymentId As String) As Task(Of GatewayResponse(Of String))
    End Interface

    ''' <summary>
    ''' Which gateway a service is. Nothing (no gateway chosen) is none of them.
    ''' </summary>
    Public Module PaymentGatewayExtensions
        <Extension>
        Public Function IsEziDebit(gateway As IPaymentGatewayService) As Boolean
            Return gateway IsNot Nothing AndAlso gateway.GatewayType = PaymentConstants.GatewayTypes.EziDebit
        End Function

        <Extension>
        Public Function IsEzyPay(gateway As IPaymentGatewayService) As Boolean
            Return gateway IsNot Nothing AndAlso gateway.GatewayType = PaymentConstants.GatewayTypes.EzyPay
        End Function

        <Extension>
        Public Function IsChildcareEasyPay(gateway As IPaymentGatewayService) As Boolean
            Return gateway IsNot Nothing AndAlso gateway.GatewayType = PaymentConstants.GatewayTypes.ChildcareEasyPay
        End Function
    End Module

    Public NotInheritable Class PaymentConstants
        Private Sub New()
        End Sub

        Public NotInheritable Class Flags
            Private Sub New()
            End Sub
            ''' <summary>
            ''' The gateways call their sandbox addresses when this is set (kiosk training mode).
            ''' </summary>
            Public Shared Property UseSandbox As Boolean
        End Class

        Public NotInheritable Class GatewayTypes
            Private Sub New()
            End Sub
            Public Const EziDebit As String = "ezidebit"
            Public Const EzyPay As String = "ezypay"
            Public Const ChildcareEasyPay As String = "childcare-easypay"
        End Class

        ''' <summary>
        ''' The choices of EzyPay's outstanding collections report (key sent, value shown).
        ''' </summary>
        Public NotInheritable Class EzyPay
            Private Sub New()
            End Sub

            Public NotInheritable Class OutstandingDaysFilters
                Private Sub New()
                End Sub
                Public Shared ReadOnly Property All As IReadOnlyDictionary(Of String, String) = New Dictionary(Of String, String) From {
                    {"ALL", "All"}, {"7", "7 days or more"}, {"14", "14 days or more"}, {"30", "30 days or more"}, {"60", "60 days or more"}, {"90", "90 days or more"}}
            End Class

            Public NotInheritable Class OutstandingReportSortFields
                Private Sub New()
                End Sub
                Public Shared ReadOnly Property All As IReadOnlyDictionary(Of String, String) = New Dictionary(Of String, String) From {
                    {"CUSTOMER_NAME", "Customer Name"}, {"AMOUNT", "Amount Outstanding"}, {"DAYS_OUTSTANDING", "Days Outstanding"}}
            End Class

            Public NotInheritable Class OutstandingReportFilters
                Private Sub New()
                End Sub
                Public Shared ReadOnly Property All As IReadOnlyDictionary(Of String, String) = New Dictionary(Of String, String) From {
                    {"PAST_DUE", "Past due invoices"}, {"FAILED_PAYMENTS", "Failed payments"}, {"PROCESSING", "Payments in process"}}
            End Class
        End Class
    End Class

    ''' <summary>
    ''' Reads a gateway's credentials from the table PaymentGatewaySettings (SettingKey → SettingValue).
    ''' </summary>
    Public NotInheritable Class PaymentSettingsLoader
        Private Sub New()
        End Sub

        Public Shared Function Load(gatewayType As String) As IDictionary(Of String, String)
            Dim settings As New Dictionary(Of String, String)
            Using cn As New OleDbConnection(gblConnectionString)
                Using cmd = cn.CreateCommand()
                    cmd.CommandText = "Select SettingKey, SettingValue From PaymentGatewaySettings Where GatewayType = ?"
                    cmd.Parameters.AddWithValue("@GatewayType", gatewayType)
                    cn.Open()
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            settings($"{reader("SettingKey")}") = $"{reader("SettingValue")}"
                        End While
                    End Using
                End Using
            End Using
            Return settings
        End Function
    End Class

End Namespace
