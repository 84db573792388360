Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Text
Imports Newtonsoft.Json.Linq

Namespace Global.KindyManager.Services.Interfaces

    ''' <summary>
    ''' One way of sending the centre's e-mails (SMTP server or SendGrid). Bootstrap registers one
    ''' per configured service and ModEmail sends through the one the centre has chosen.
    ''' </summary>
    Public Interface IEmailService
        ''' <summary>
        ''' Sends one plain-text message. toAddress may hold several addresses separated by ";" or
        ''' ","; blank or Nothing entries in ccAddresses are skipped. Attachments are file paths.
        ''' </summary>
        Function SendMailAsync(fromAddress As String, fromName As String, toAddress As String, subject As String, body As String,
                               attachments As IEnumerable(Of String), ccAddresses As IEnumerable(Of String)) As Task
    End Interface

End Namespace

Namespace Global.KindyManager.Services.Models.Mail

    ''' <summary>
    ''' The centre's own SMTP server, from the UserDefaults row MailService:Smtp.
    ''' </summary>
    Public Class SmtpSettings
        ''' <summary>
        ''' GenericSmtpMailService passes Host and Port straight to SmtpClient, with a Port of zero
        ''' or less replaced by 25.
        ''' </summary>
        Public Property Host As String
        Public Property Port As Integer
        Public Property UseSSL As Boolean
        ''' <summary>
        ''' An empty UserName means no credentials are attached, and Password is then ignored.
        ''' </summary>
        Public Property UserName As String
        Public Property Password As String
    End Class

    Friend Module MailAddressList
        ''' <summary>
        ''' Splits address lists on ";" and ",", dropping blanks. "a@x.au; b@x.au" gives two.
        ''' </summary>
        Public Function SplitAddresses(addresses As IEnumerable(Of String)) As List(Of String)
            Dim result As New List(Of String)
            ' The method returns a new list, empty for a Nothing input, so callers can loop over
            ' the result without a null check.
            If addresses Is Nothing Then Return result
            For Each item In addresses
                If String.IsNullOrWhiteSpace(item) Then Continue For
                result.AddRange(item.Split({";"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(a) a.Trim()).Where(Function(a) a.Length > 0))
            Next
            Return result
        End Function
    End Module

End Namespace

Namespace Global.KindyManager.Services.EmailServices

    ''' <summary>
    ''' Sends through an SMTP server with System.Net.Mail.
    ''' </summary>
    Public Class GenericSmtpMailService
        Implements KindyManager.Services.Interfaces.IEmailService

        ''' <summary>
        ''' The settings object is kept by reference and read on every send, so changes made to it
        ''' later apply to the next message.
        ''' </summary>
        Private ReadOnly settings As KindyManager.Services.Models.Mail.SmtpSettings

        Public Sub New(settings As KindyManager.Services.Models.Mail.SmtpSettings)
            Me.settings = settings
        End Sub

        Public Async Function SendMailAsync(fromAddress As String, fromName As String, toAddress As String, subject As String, body As String,
                                            attachments As IEnumerable(Of String), ccAddresses As IEnumerable(Of String)) As Task Implements KindyManager.Services.Interfaces.IEmailService.SendMailAsync
            Using message As New MailMessage()
                ' MailAddress parses the sender and throws for a blank or malformed address,
                ' before any connection is made.
                message.From = If(String.IsNullOrWhiteSpace(fromName), New MailAddress(fromAddress), New MailAddress(fromAddress, fromName))
                ' toAddress is wrapped in an array so the same splitting rules apply to it as to
                ' the CC list.
                For Each address In KindyManager.Services.Models.Mail.SplitAddresses({toAddress})
                    message.To.Add(address)
                Next
                For Each address In KindyManager.Services.Models.Mail.SplitAddresses(ccAddresses)
                    message.CC.Add(address)
                Next
                message.Subject = subject
                message.Body = body
                message.IsBodyHtml = False
                If attachments IsNot Nothing Then
                    ' Blank paths are skipped. Each Attachment opens its file here, so a missing
                    ' file throws before the server is contacted.
                    For Each path In attachments.Where(Function(a) Not String.IsNullOrWhiteSpace(a))
                        message.Attachments.Add(New Attachment(path))
                    Next
                End If

                ' The Finally block runs whether or not the send throws, so attachment files are
                ' released on failure too.
                Try
                    ' Port 25 when none is set, as the older statement form does.
                    Using client As New SmtpClient(settings.Host, If(settings.Port > 0, settings.Port, 25))
                        client.EnableSsl = settings.UseSSL
                        If Not String.IsNullOrEmpty(settings.UserName) Then
                            client.Credentials = New NetworkCredential(settings.UserName, settings.Password)
                        End If
                        ' The send is awaited inside the Using so the client is not disposed while
                        ' the message is still going out.
                        Await client.SendMailAsync(message)
                    End Using
                Finally
                    ' Mono's MailMessage.Dispose leaves the attached files open, so each is closed here.
                    For Each attachment In message.Attachments
                        attachment.Dispose()
                    Next
                End Try
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Sends through SendGrid's v3 mail/send call. The secret holds SendGrid:Url (base address)
    ''' and SendGrid:ApiKey.
    ''' </summary>
    Public Class SendGridMailService
        Implements KindyManager.Services.Interfaces.IEmailService

        Private ReadOnly baseUrl As String
        Private ReadOnly apiKey As String
        Private ReadOnly httpClient As HttpClient

        Public Sub New(secret As IDictionary(Of String, String), httpClient As HttpClient)
            ' TrimEnd removes trailing slashes, so a base address ending in "/" still joins
            ' "/v3/mail/send" with a single slash. The dictionary indexer throws
            ' KeyNotFoundException if either key is absent, so a bad secret fails at construction.
            baseUrl = secret("SendGrid:Url").TrimEnd("/"c)
            apiKey = secret("SendGrid:ApiKey")
            ' The HttpClient belongs to the caller and is never disposed here, so one client can
            ' serve many sends.
            Me.httpClient = httpClient
        End Sub

        Public Async Function SendMailAsync(fromAddress As String, fromName As String, toAddress As String, subject As String, body As String,
                                            attachments As IEnumerable(Of String), ccAddresses As IEnumerable(Of String)) As Task Implements KindyManager.Services.Interfaces.IEmailService.SendMailAsync
            ' A single personalization carries every To and CC address, so all recipients get the
            ' same message.
            Dim personalization As New JObject From {
                {"to", New JArray(KindyManager.Services.Models.Mail.SplitAddresses({toAddress}).Select(Function(a) New JObject From {{"email", a}}))}
            }
            Dim cc = KindyManager.Services.Models.Mail.SplitAddresses(ccAddresses)
            ' The cc key is added only when there is at least one CC address, so an empty list is
            ' never sent.
            If cc.Count > 0 Then
                personalization("cc") = New JArray(cc.Select(Function(a) New JObject From {{"email", a}}))
            End If

            Dim from As New JObject From {{"email", fromAddress}}
            If Not String.IsNullOrWhiteSpace(fromName) Then from("name") = fromName

            ' The content value is never empty: a Nothing or empty body is sent as a single space.
            Dim payload As New JObject From {
                {"personalizations", New JArray(personalization)},
                {"from", from},
                {"subject", subject},
                {"content", New JArray(New JObject From {{"type", "text/plain"}, {"value", If(String.IsNullOrEmpty(body), " ", body)}})}
            }
            ' The attachments sequence is enumerated twice, once to test and once to build, and
            ' blank paths are skipped both times.
            If attachments IsNot Nothing AndAlso attachments.Any(Function(a) Not String.IsNullOrWhiteSpace(a)) Then
                ' Each file is read whole into memory and Base64 encoded, so a missing file throws
                ' here, before any request is made. The extension test ignores case, so ".PDF" is
                ' sent as application/pdf, and everything else as application/octet-stream.
                payload("attachments") = New JArray(attachments.Where(Function(a) Not String.IsNullOrWhiteSpace(a)).Select(
                    Function(path) New JObject From {
                        {"content", Convert.ToBase64String(File.ReadAllBytes(path))},
                        {"filename", IO.Path.GetFileName(path)},
                        {"type", If(IO.Path.GetExtension(path).Equals(".pdf", StringComparison.OrdinalIgnoreCase), "application/pdf", "application/octet-stream")},
                        {"disposition", "attachment"}
                    }))
            End If

            Using request As New HttpRequestMessage(HttpMethod.Post, $"{baseUrl}/v3/mail/send")
                ' The key is set on each request rather than on the shared client's default
                ' headers, so the client is left unchanged for other callers.
                request.Headers.Authorization = New Headers.AuthenticationHeaderValue("Bearer", apiKey)
                request.Content = New StringContent(payload.ToString(Newtonsoft.Json.Formatting.None), Encoding.UTF8, "application/json")
                Using response = Await httpClient.SendAsync(request)
                    ' A non-success status throws, with the numeric status code and the response
                    ' body in the message. On success the response body is never read.
                    If Not response.IsSuccessStatusCode Then
                        Dim detail = Await response.Content.ReadAsStringAsync()
                        Throw New InvalidOperationException($"SendGrid refused the e-mail ({CInt(response.StatusCode)}): {detail}")
                    End If
                End Using
            End Using
        End Function
    End Class

End Namespace
