Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports VALLANOR.CCS.Client
Imports CCSServiceProxy.CCMS.Entities.ISCase
Imports CCSServiceProxy.CCMS.Entities.ISCaseClaim
Imports CCSServiceProxy.CCMS.Entities.ISInnovativeSolutions
Imports CCSServiceProxy.CCMS.Entities.Messages
Imports CCSServiceProxy.CCMS.Entities.Remittance

Namespace Global.CCSServiceProxy.CCMS

    ''' <summary>
    ''' Client of the CCMS v2 services (diagnostic, messages, IS cases and claims, innovative
    ''' solutions, remittance). Each operation is a JSON POST to
    ''' {CCMSRestEndpointUrl}/ccms/v2/{service}/{operation}, signed in with the CCMS user name and
    ''' password of the settings (HTTP basic).
    ''' </summary>
    Public Class CCMSApiClient

        ''' <summary>
        ''' One HttpClient is shared by every CCMSApiClient and every call, so connections are
        ''' reused. Credentials are set on each request message rather than on the client's default
        ''' headers, so clients built with different settings never mix them.
        ''' </summary>
        Private Shared ReadOnly Http As HttpClient = HttpClientFactory.Create()

        ''' <summary>
        ''' The endpoint, user name, password, source system code and service id are read from here
        ''' afresh on each call.
        ''' </summary>
        Private ReadOnly settings As CCSServiceConfiguration

        Public Sub New(settings As CCSServiceConfiguration)
            Me.settings = settings
        End Sub

        Private Async Function PostAsync(Of TOutput)(service As String, operation As String, input As Object) As Task(Of TOutput)
            Dim url = New Uri(settings.UrlCatalog.CCMSRestEndpointUrl, $"ccms/v2/{service}/{operation}")
            Using request As New HttpRequestMessage(HttpMethod.Post, url)
                ' The Basic scheme encodes "user:password" as UTF-8 bytes, then as Base64. For
                ' user "u" and password "p", the header value is "Basic dTpw".
                Dim credentials = Convert.ToBase64String(Encoding.UTF8.GetBytes($"{settings.CCMS_UserName}:{settings.CCMS_Password}"))
                request.Headers.Authorization = New AuthenticationHeaderValue("Basic", credentials)
                ' Newtonsoft defaults apply: property names are written as declared and Nothing
                ' values are written as null. An unset Integer is written as 0 and an unset Date
                ' as "0001-01-01T00:00:00".
                request.Content = New StringContent(JsonConvert.SerializeObject(input), Encoding.UTF8, "application/json")
                Using response = Await Http.SendAsync(request)
                    ' The body is read before the status check so that a failure message can carry
                    ' the server's text.
                    Dim text = Await response.Content.ReadAsStringAsync()
                    If Not response.IsSuccessStatusCode Then
                        ' A non-success status faults the returned task with a message such as
                        ' "CCMS Ping failed (401): <body>". No retry is made.
                        Throw New HttpRequestException($"CCMS {operation} failed ({CInt(response.StatusCode)}): {text}")
                    End If
                    ' Fields missing from the answer keep their defaults, and a body of "null"
                    ' yields Nothing.
                    Return JsonConvert.DeserializeObject(Of TOutput)(text)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Pings the diagnostic service with this service's approval and source system code; the
        ''' answer's fields are returned as they came.
        ''' </summary>
        Public Async Function PingAsync(pingRequest As String) As Task(Of PingResult)
            ' ApprovalId comes from the settings' ServiceId. PingRequest falls back to "Test
            ' Request" only when it is Nothing, so an empty string is sent as it is.
            Dim input = New JObject From {
                {"PingRequest", If(pingRequest, "Test Request")},
                {"SourceSystemCode", settings.CCMS_SourceSystemCode},
                {"ApprovalId", settings.ServiceId}
            }
            ' Ping has no typed answer entity, so the raw JSON object is kept whole.
            Return New PingResult With {.Content = Await PostAsync(Of JObject)("Diagnostic", "Ping", input)}
        End Function

        ''' <summary>
        ''' Unlike QueryISCases, this operation and the other pass-through ones send the input as
        ''' given. The caller therefore sets TransactionId, SourceSystemCode and ApprovalId.
        ''' </summary>
        Public Function RetrieveMessages(input As MessagesInput) As Task(Of MessagesOutput)
            Return PostAsync(Of MessagesOutput)("Messages", "RetrieveMessages", input)
        End Function

        Public Function QueryISCaseClaim(input As QueryISCaseClaimInput) As Task(Of QueryISCaseClaimOutput)
            Return PostAsync(Of QueryISCaseClaimOutput)("ISCaseClaim", "QueryISCaseClaim", input)
        End Function

        Public Function CreateISCaseClaim(input As CreateISCaseClaimInput) As Task(Of CreateISCaseClaimOutput)
            Return PostAsync(Of CreateISCaseClaimOutput)("ISCaseClaim", "CreateISCaseClaim", input)
        End Function

        Public Function CancelISCaseClaim(input As CancelISCaseClaimInput) As Task(Of CancelISClaimOutput)
            Return PostAsync(Of CancelISClaimOutput)("ISCaseClaim", "CancelISCaseClaim", input)
        End Function

        Public Function QueryISInnovativeSolutions(input As QueryISInnovativeSolutionsInput) As Task(Of QueryISInnovativeSolutionsOutput)
            ' This call goes to the ISCaseClaim service, not to a separate innovative-solutions
            ' service.
            Return PostAsync(Of QueryISInnovativeSolutionsOutput)("ISCaseClaim", "QueryISInnovativeSolutionsCaseClaim", input)
        End Function

        ''' <summary>
        ''' The IS cases of this service (the settings' service id) when no input is given.
        ''' </summary>
        Public Function QueryISCases(Optional input As QueryISCaseInput = Nothing) As Task(Of QueryISCaseOutput)
            ' Only fields that are Nothing get filled, and an empty string is left alone. The
            ' filling happens on the caller's own object, which keeps these values afterwards.
            ' Each call made without a TransactionId gets a new GUID.
            If input Is Nothing Then input = New QueryISCaseInput()
            If input.TransactionId Is Nothing Then input.TransactionId = Guid.NewGuid().ToString()
            If input.SourceSystemCode Is Nothing Then input.SourceSystemCode = settings.CCMS_SourceSystemCode
            If input.ApprovalId Is Nothing Then input.ApprovalId = settings.ServiceId
            Return PostAsync(Of QueryISCaseOutput)("ISCase", "QueryISCases", input)
        End Function

        Public Function QueryRemittances(input As RemittanceInput) As Task(Of RemittanceOutput)
            Return PostAsync(Of RemittanceOutput)("Remittance", "QueryRemittance", input)
        End Function
    End Class

    ''' <summary>
    ''' The diagnostic service's answer; ReturnMessage is present only when the ping failed.
    ''' </summary>
    Public Class PingResult
        ''' <summary>
        ''' This is Nothing when the answer body was the JSON null.
        ''' </summary>
        Public Property Content As JObject
    End Class

End Namespace
