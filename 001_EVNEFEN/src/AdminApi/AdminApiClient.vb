Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports KM.Core.Api.Admin.V2
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json.Serialization

''' <summary>
''' Client of the maker's admin server: the centre's details and licence answers (kiosk type and
''' expiry, support expiry, online bookings), broadcast messages, the KindyHub upload, the kiosk
''' calls and the centre's billing details. The same calls are served under every admin address
''' (admin, centre portal, service, kiosk, kiosk-admin, childcare); the caller picks the address.
''' </summary>
Public Class AdminApiClient

    Private Shared ReadOnly JsonSettings As New JsonSerializerSettings With {
        .ContractResolver = New CamelCasePropertyNamesContractResolver(),
        .NullValueHandling = NullValueHandling.Include
    }

    Private ReadOnly baseUrl As String
    Private ReadOnly httpClient As HttpClient

    ''' <summary>
    ''' The admin server's main address (training mode picks its testing address).
    ''' </summary>
    Public Sub New()
        Me.New(If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminTestingUrl, My.Settings.KM_AdminUrl))
    End Sub

    Public Sub New(baseUrl As String)
        Me.baseUrl = baseUrl.TrimEnd("/"c)
        httpClient = HttpClientFactory.Create()
    End Sub

    ''' <summary>
    ''' Sends one call; a refused call throws with the server's message. The answer's text is
    ''' returned (empty when there is none).
    ''' </summary>
    Private Async Function SendAsync(method As HttpMethod, path As String, Optional body As Object = Nothing, Optional token As String = Nothing) As Task(Of String)
        Using request As New HttpRequestMessage(method, $"{baseUrl}{path}")
            If token IsNot Nothing Then request.Headers.Authorization = New AuthenticationHeaderValue("Bearer", token)
            If body IsNot Nothing Then
                Dim json = If(TypeOf body Is JToken, DirectCast(body, JToken).ToString(Formatting.None), JsonConvert.SerializeObject(body, JsonSettings))
                request.Content = New StringContent(json, Encoding.UTF8, "application/json")
            End If
            Using response = Await httpClient.SendAsync(request)
                Dim text = Await response.Content.ReadAsStringAsync()
                If Not response.IsSuccessStatusCode Then
                    Dim message = text
                    Try
                        message = If(JObject.Parse(text)("message")?.ToString(), text)
                    Catch ex As JsonException
                    End Try
                    Throw New HttpRequestException($"The admin server refused the request ({CInt(response.StatusCode)}): {message}")
                End If
                Return text
            End Using
        End Using
    End Function

    Public Async Function UpdateCentreDetails(centre As AdminCentrePayloadUpload) As Task
        Await SendAsync(HttpMethod.Post, "/api/v2/centres", centre)
    End Function

    Public Async Function FetchCentreDetails(centreGuid As String) As Task(Of AdminCentreDetailsDownload)
        Dim text = Await SendAsync(HttpMethod.Get, $"/api/v2/centres/{Uri.EscapeDataString(centreGuid)}")
        Return JsonConvert.DeserializeObject(Of AdminCentreDetailsDownload)(text, JsonSettings)
    End Function

    ''' <summary>
    ''' The messages for the centre newer than the given timestamp (0 gives all of them).
    ''' </summary>
    Public Async Function FetchCentreMessage(centreGuid As String, sinceTimestamp As Long) As Task(Of List(Of AdminMessagePayloadDownload))
        Dim text = Await SendAsync(HttpMethod.Get, $"/api/v2/centres/{Uri.EscapeDataString(centreGuid)}/messages?since={sinceTimestamp}")
        Return JsonConvert.DeserializeObject(Of List(Of AdminMessagePayloadDownload))(text, JsonSettings)
    End Function

    Public Async Function UpdateCentrePaymentDetails(centreGuid As String, customerId As String, reference As String) As Task
        Await SendAsync(HttpMethod.Put, $"/api/v2/centres/{Uri.EscapeDataString(centreGuid)}/payment-details",
                        New With {.customerId = customerId, .reference = reference})
    End Function

    ''' <summary>
    ''' KindyHub: children, guardians and bookings of the centre; answers uploadId, hasError and
    ''' errorMessage.
    ''' </summary>
    Public Async Function UploadIntegrationData(payload As JObject) As Task(Of JObject)
        Return JObject.Parse(Await SendAsync(HttpMethod.Post, "/api/v2/integration/uploads", payload))
    End Function

    ''' <summary>
    ''' Signs the centre in to the kiosk with its KM kiosk digital key; the answer is the token the
    ''' other kiosk calls take.
    ''' </summary>
    Public Async Function KioskAuthenticate() As Task(Of String)
        Dim text = Await SendAsync(HttpMethod.Post, "/api/v2/kiosk/auth",
                                   New With {.centreId = clsCentreDetails.CentreGUID, .key = clsCentreDetails.KmKioskDigitalKey})
        Return $"{JObject.Parse(text)("token")}"
    End Function

    ''' <summary>
    ''' The week's kiosk bookings: {bookings: [{date, className, signInDateTime, signOutDateTime, …}]}.
    ''' </summary>
    Public Async Function GetWeekWithoutSignatureData(token As String, yearWeek As String) As Task(Of JObject)
        Return JObject.Parse(Await SendAsync(HttpMethod.Get, $"/api/v2/kiosk/bookings/{Uri.EscapeDataString(yearWeek)}?signatures=false", token:=token))
    End Function

    ''' <summary>
    ''' The week's kiosk bookings with their signatures (for the booking list).
    ''' </summary>
    Public Async Function GetWeekBookings(token As String, yearWeek As String) As Task(Of JObject)
        Return JObject.Parse(Await SendAsync(HttpMethod.Get, $"/api/v2/kiosk/bookings/{Uri.EscapeDataString(yearWeek)}?signatures=true", token:=token))
    End Function

    ''' <summary>
    ''' Corrects one kiosk booking: new sign-in/out times or removed signatures.
    ''' </summary>
    Public Async Function UpdateBooking(token As String, bookingId As String, changes As JObject) As Task
        Await SendAsync(New HttpMethod("PATCH"), $"/api/v2/kiosk/bookings/{Uri.EscapeDataString(bookingId)}", changes, token)
    End Function

    ''' <summary>
    ''' Sends booking changes (rows with ChangeType Insert or Delete) and the hash of the table.
    ''' </summary>
    Public Async Function UploadBookings(token As String, bookings As DataTable, hash As String) As Task(Of JToken)
        Dim payload As New JObject From {
            {"hash", hash},
            {"bookings", JArray.FromObject(bookings)}
        }
        Return JToken.Parse(Await SendAsync(HttpMethod.Post, "/api/v2/kiosk/bookings", payload, token))
    End Function

End Class

''' <summary>
''' The centre as the program sends it at start-up. CentreBundle holds every non-empty column of
''' CentreDetails as JSON.
''' </summary>
Public Class AdminCentrePayloadUpload
    Public Property Id As String
    Public Property Name As String
    Public Property ABN As String
    Public Property ACN As String
    Public Property Email As String
    Public Property Phone As String
    Public Property Street As String
    Public Property Suburb As String
    Public Property State As String
    Public Property PostCode As String
    Public Property TypeOfCentre As String
    Public Property OpeningTime As String
    Public Property ClosingTime As String
    Public Property MaxNumberOfChildren As Integer
    Public Property VersionNo As String
    Public Property ProviderID As String
    Public Property ServiceId As String
    Public Property CentreBundle As String
    Public Property BillingEmailAddress As String
End Class

''' <summary>
''' The admin server's answer for a centre: its licence and billing details and the CCS hourly
''' rate caps.
''' </summary>
Public Class AdminCentreDetailsDownload
    Public Property Centre As AdminCentrePayloadDownload
    Public Property CCSHourlyRateCap As New List(Of AdminCCSHourlyRateCap)
End Class

Public Class AdminCentrePayloadDownload
    Public Property Id As String
    Public Property KioskType As String
    Public Property KMKioskKey As String
    Public Property PaymentGatewayCustomerId As String
    Public Property PaymentGatewayReference As String
    Public Property KioskExpiryDate As Date?
    Public Property KioskExpiryDateWithGracePeriod As Date?
    Public Property SupportExpiryDate As Date?
    Public Property OnlineBookingsEnabled As Boolean
End Class

''' <summary>
''' The CCS hourly rate caps of one financial year ("2023-2024").
''' </summary>
Public Class AdminCCSHourlyRateCap
    Public Property FinancialYear As String
    Public Property NonSchoolAgeCap As Decimal
    Public Property SchoolAgeCap As Decimal
End Class

Namespace Global.KM.Core.Api.Admin.V2

    ''' <summary>
    ''' A message the maker broadcasts to centres; Timestamp orders them (Unix seconds).
    ''' </summary>
    Public Class AdminMessagePayloadDownload
        Public Property Timestamp As Long
        Public Property Title As String
        Public Property Content As String
    End Class

End Namespace
