Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports EVNEFEN
Imports KindyManager.Services.PaymentGateways.Gateways.EzyPay.Models
Imports KindyManager.Services.PaymentGateways.Primitives
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Global.KindyManager.Services.PaymentGateways.Gateways.EzyPay.Models

    ''' <summary>
    ''' The options of EzyPay's outstanding collections report (keys of PaymentConstants.EzyPay).
    ''' </summary>
    Public Class OutstandingReportPayload
        ''' <summary>
        ''' The JsonProperty attributes set the keys JsonConvert writes in SendAsync. The value is a
        ''' string key such as "ALL" or "30", so it goes out as a JSON string, not a number.
        ''' </summary>
        <JsonProperty("daysOutstanding")>
        Public Property DaysOutstanding As String
        ''' <summary>PDF or CSV.</summary>
        <JsonProperty("reportFormat")>
        Public Property ReportFormat As String
        <JsonProperty("sortField")>
        Public Property SortField As String
        ''' <summary>
        ''' Goes out as a JSON array of keys such as "PAST_DUE". Left Nothing, Newtonsoft's default
        ''' writes "reportFilters": null rather than dropping the key.
        ''' </summary>
        <JsonProperty("reportFilters")>
        Public Property ReportFilters As String()
    End Class

    ''' <summary>
    ''' The options of EzyPay's settlement report: the settlement dates (yyyy-MM-dd) and PDF or CSV.
    ''' </summary>
    Public Class SettlementReportPayload
        ''' <summary>
        ''' The dates are plain strings, so the caller must format them as yyyy-MM-dd; nothing here
        ''' checks them or their order.
        ''' </summary>
        <JsonProperty("fromDate")>
        Public Property FromDate As String
        <JsonProperty("toDate")>
        Public Property ToDate As String
        <JsonProperty("reportFormat")>
        Public Property ReportFormat As String
    End Class

End Namespace

Namespace Global.KindyManager.Services.PaymentGateways

    ''' <summary>
    ''' EzyPay's billing API. It signs in with the ezypay row of PaymentGatewaySettings (client-id,
    ''' client-secret, username, password) and sends merchant-id with every call.
    ''' </summary>
    Public Class EzyPayPaymentGatewayService
        Implements IPaymentGatewayService

        ''' <summary>
        ''' Supplied by the caller and used for both the sign in and every API call; this class
        ''' never disposes it.
        ''' </summary>
        Private ReadOnly httpClient As HttpClient
        ''' <summary>
        ''' Holds client-id, client-secret, username, password and merchant-id, and is read only
        ''' through Setting.
        ''' </summary>
        Private ReadOnly settings As IDictionary(Of String, String)

        Public Sub New(httpClient As HttpClient, settings As IDictionary(Of String, String))
            Me.httpClient = httpClient
            Me.settings = settings
        End Sub

        Public ReadOnly Property GatewayType As String Implements IPaymentGatewayService.GatewayType
            Get
                Return PaymentConstants.GatewayTypes.EzyPay
            End Get
        End Property

        Private ReadOnly Property ApiUrl As String
            Get
                ' Read again on every call, so changing UseSandbox switches addresses for the next
                ' request. The trailing slash is trimmed because every path starts with one, which
                ' leaves a single slash between them.
                Return If(PaymentConstants.Flags.UseSandbox, EVNEFEN.My.MySettings.Default.KM_EzyPaySandboxApiUrl, EVNEFEN.My.MySettings.Default.KM_EzyPayApiUrl).TrimEnd("/"c)
            End Get
        End Property

        Private ReadOnly Property IdentityUrl As String
            Get
                Return If(PaymentConstants.Flags.UseSandbox, EVNEFEN.My.MySettings.Default.KM_EzyPaySandboxIdentityUrl, EVNEFEN.My.MySettings.Default.KM_EzyPayIdentityUrl).TrimEnd("/"c)
            End Get
        End Property

        ''' <summary>
        ''' A missing key gives an empty string rather than Nothing, so form fields and headers can
        ''' always be built. An absent credential then shows up as a refusal from EzyPay, not as an
        ''' exception here.
        ''' </summary>
        Private Function Setting(key As String) As String
            Dim value As String = Nothing
            settings.TryGetValue(key, value)
            Return If(value, "")
        End Function

        ''' <summary>
        ''' Performs an OAuth password grant at IdentityUrl/token. Nothing is cached, so every
        ''' SendAsync signs in afresh and costs two round trips.
        ''' </summary>
        Private Async Function GetAccessToken() As Task(Of String)
            Dim form As New FormUrlEncodedContent(New Dictionary(Of String, String) From {
                {"grant_type", "password"},
                {"client_id", Setting("client-id")},
                {"client_secret", Setting("client-secret")},
                {"username", Setting("username")},
                {"password", Setting("password")}
            })
            Using response = Await httpClient.PostAsync($"{IdentityUrl}/token", form)
                Dim body = Await response.Content.ReadAsStringAsync()
                If Not response.IsSuccessStatusCode Then
                    ' A refused sign in throws instead of returning a Failure, so callers such as
                    ' AddPaymentAsync and GetPaymentStatusAsync get this exception rather than a
                    ' GatewayResponse.
                    Throw New InvalidOperationException($"EzyPay refused the sign in ({CInt(response.StatusCode)}): {body}")
                End If
                ' A JSON body without access_token yields an empty string, which is then sent as
                ' the bearer token. A body that is not a JSON object makes JObject.Parse throw.
                Return $"{JObject.Parse(body)("access_token")}"
            End Using
        End Function

        ''' <summary>
        ''' Sends one call with the access token and the merchant id; the answer's bytes on
        ''' success, else the error code EzyPay gives (or the HTTP status).
        ''' </summary>
        Private Async Function SendAsync(method As HttpMethod, path As String, content As Object) As Task(Of GatewayResponse(Of Byte()))
            Dim token = Await GetAccessToken()
            Using request As New HttpRequestMessage(method, $"{ApiUrl}{path}")
                request.Headers.Authorization = New AuthenticationHeaderValue("Bearer", token)
                ' The merchant header is sent even when merchant-id is absent, with an empty
                ' value.
                request.Headers.Add("merchant", Setting("merchant-id"))
                ' Nothing means no body, as for the invoice GET. Anonymous types keep their own
                ' property names as JSON keys, while the payload classes use their JsonProperty
                ' names.
                If content IsNot Nothing Then
                    request.Content = New StringContent(JsonConvert.SerializeObject(content), Encoding.UTF8, "application/json")
                End If
                Using response = Await httpClient.SendAsync(request)
                    ' The body is read as bytes before the status check because the report calls
                    ' return a PDF or CSV file, which must not be decoded as text.
                    Dim bytes = Await response.Content.ReadAsByteArrayAsync()
                    If response.IsSuccessStatusCode Then Return GatewayResponse(Of Byte()).Success(bytes)
                    ' The HTTP status is the fallback code, such as "502".
                    Dim errorCode = $"{CInt(response.StatusCode)}"
                    Dim message = Encoding.UTF8.GetString(bytes)
                    ' A JSON object body overrides code and message independently, so status 400
                    ' with {"code":"X1","message":"Bad date"} gives X1 and Bad date. An empty,
                    ' plain-text or array body makes JObject.Parse throw a JsonException, which is
                    ' swallowed so the status and raw text stand.
                    Try
                        Dim json = JObject.Parse(message)
                        If json("code") IsNot Nothing Then errorCode = $"{json("code")}"
                        If json("message") IsNot Nothing Then message = $"{json("message")}"
                    Catch ex As JsonException
                    End Try
                    Return GatewayResponse(Of Byte()).Failure(errorCode, message)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Has EzyPay build the outstanding collections report; the result is the file (PDF or CSV).
        ''' </summary>
        Public Function GenerateOutstandingReport(payload As OutstandingReportPayload) As Task(Of GatewayResponse(Of Byte()))
            ' On success, Result holds the report file's raw bytes in the ReportFormat asked for.
            Return SendAsync(HttpMethod.Post, "/v2/billing/reports/outstanding", payload)
        End Function

        ''' <summary>
        ''' Has EzyPay build the report of the payments it settled in a date range; the result is the file.
        ''' </summary>
        Public Function GenerateSettlementReport(payload As SettlementReportPayload) As Task(Of GatewayResponse(Of Byte()))
            Return SendAsync(HttpMethod.Post, "/v2/billing/reports/settlement", payload)
        End Function

        Public Async Function AddPaymentAsync(customerId As String, paymentReference As String, debitDate As Date, amount As Decimal) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.AddPaymentAsync
            ' Unlike EziDebit, the amount is sent in dollars as a decimal, so 12.50 sends value
            ' 12.50, and the currency is always AUD.
            Dim response = Await SendAsync(HttpMethod.Post, "/v2/billing/invoices", New With {
                .customerId = customerId,
                .reference = paymentReference,
                .scheduledPaymentDate = debitDate.ToString("yyyy-MM-dd"),
                .amount = New With {.currency = "AUD", .value = amount}
            })
            If Not response.WasSuccessful Then Return GatewayResponse(Of String).Failure(response.ErrorCode, response.ErrorMessage)
            ' The result is EzyPay's invoice id, not paymentReference, and GetPaymentStatusAsync
            ' expects that id. A body without id gives an empty string.
            Return GatewayResponse(Of String).Success($"{JObject.Parse(Encoding.UTF8.GetString(response.Result))("id")}")
        End Function

        Public Async Function GetPaymentStatusAsync(paymentId As String) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.GetPaymentStatusAsync
            ' EscapeDataString keeps the id within one path segment, so "a/b" is sent as a%2Fb.
            Dim response = Await SendAsync(HttpMethod.Get, $"/v2/billing/invoices/{Uri.EscapeDataString(paymentId)}", Nothing)
            If Not response.WasSuccessful Then Return GatewayResponse(Of String).Failure(response.ErrorCode, response.ErrorMessage)
            ' Invoice states: PAID, FAILED/WRITTEN_OFF, anything else is still being collected.
            Select Case $"{JObject.Parse(Encoding.UTF8.GetString(response.Result))("status")}".ToUpperInvariant()
                ' The status is upper-cased first, so "paid" also matches. A missing status
                ' becomes an empty string and falls to Pending.
                Case "PAID"
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Paid)
                Case "FAILED", "WRITTEN_OFF"
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Failed)
                Case Else
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Pending)
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Childcare EasyPay's payments API, signed in with the childcare-easypay row of
    ''' PaymentGatewaySettings (username, password and api-key).
    ''' </summary>
    Public Class ChildcareEasyPayPaymentGateway
        Implements IPaymentGatewayService

        Private ReadOnly httpClient As HttpClient
        Private ReadOnly settings As IDictionary(Of String, String)

        Public Sub New(httpClient As HttpClient, settings As IDictionary(Of String, String))
            Me.httpClient = httpClient
            Me.settings = settings
        End Sub

        Public ReadOnly Property GatewayType As String Implements IPaymentGatewayService.GatewayType
            Get
                Return PaymentConstants.GatewayTypes.ChildcareEasyPay
            End Get
        End Property

        Private Function Setting(key As String) As String
            Dim value As String = Nothing
            settings.TryGetValue(key, value)
            Return If(value, "")
        End Function

        Private Async Function SendAsync(method As HttpMethod, path As String, content As Object) As Task(Of GatewayResponse(Of JObject))
            ' The base address is chosen on every call, so a UseSandbox change applies to the next
            ' request.
            Dim baseUrl = If(PaymentConstants.Flags.UseSandbox, EVNEFEN.My.MySettings.Default.KM_ChildcareEasyPaySandboxApiUrl, EVNEFEN.My.MySettings.Default.KM_ChildcareEasyPayApiUrl).TrimEnd("/"c)
            Using request As New HttpRequestMessage(method, $"{baseUrl}{path}")
                ' Basic auth is username:password in UTF-8, then base64, so ab and cd give
                ' YWI6Y2Q=. The credentials go with every request, with no separate sign in.
                request.Headers.Authorization = New AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.UTF8.GetBytes($"{Setting("username")}:{Setting("password")}")))
                request.Headers.Add("X-Api-Key", Setting("api-key"))
                If content IsNot Nothing Then
                    request.Content = New StringContent(JsonConvert.SerializeObject(content), Encoding.UTF8, "application/json")
                End If
                Using response = Await httpClient.SendAsync(request)
                    Dim body = Await response.Content.ReadAsStringAsync()
                    ' A successful body must be a JSON object. An empty or array body makes
                    ' JObject.Parse throw instead of returning a Failure.
                    If response.IsSuccessStatusCode Then Return GatewayResponse(Of JObject).Success(JObject.Parse(body))
                    ' Failures keep the unparsed body as the message and the HTTP status as the
                    ' code.
                    Return GatewayResponse(Of JObject).Failure($"{CInt(response.StatusCode)}", body)
                End Using
            End Using
        End Function

        Public Async Function AddPaymentAsync(customerId As String, paymentReference As String, debitDate As Date, amount As Decimal) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.AddPaymentAsync
            ' customerId is sent as customerReference and amount as dollars, with no currency
            ' field.
            Dim response = Await SendAsync(HttpMethod.Post, "/api/v1/payments", New With {
                .customerReference = customerId,
                .paymentReference = paymentReference,
                .debitDate = debitDate.ToString("yyyy-MM-dd"),
                .amount = amount
            })
            If Not response.WasSuccessful Then Return GatewayResponse(Of String).Failure(response.ErrorCode, response.ErrorMessage)
            ' The gateway's paymentId is what GetPaymentStatusAsync takes; if it is missing, the
            ' result is an empty string.
            Return GatewayResponse(Of String).Success($"{response.Result("paymentId")}")
        End Function

        Public Async Function GetPaymentStatusAsync(paymentId As String) As Task(Of GatewayResponse(Of String)) Implements IPaymentGatewayService.GetPaymentStatusAsync
            Dim response = Await SendAsync(HttpMethod.Get, $"/api/v1/payments/{Uri.EscapeDataString(paymentId)}", Nothing)
            If Not response.WasSuccessful Then Return GatewayResponse(Of String).Failure(response.ErrorCode, response.ErrorMessage)
            ' The status is lower-cased first, so "SETTLED" also maps to Paid. Any other or
            ' missing status is Pending.
            Select Case $"{response.Result("status")}".ToLowerInvariant()
                Case "settled"
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Paid)
                Case "failed", "dishonoured"
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Failed)
                Case Else
                    Return GatewayResponse(Of String).Success(PaymentStatuses.Pending)
            End Select
        End Function
    End Class

End Namespace
