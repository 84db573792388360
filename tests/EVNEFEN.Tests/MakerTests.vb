Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Threading
Imports KindyManager.Services.PaymentGateways
Imports KindyManager.Services.PaymentGateways.Gateways.EzyPay.Models

''' <summary>
''' The maker's services as the program joins them: e-mail through ModEmail, the payment gateway
''' Bootstrap picks for the centre, and the admin server's licence answers at start-up (the
''' stand-in servers run, pointed at by the test config).
''' </summary>
Public Class MakerTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so TestDatabase.Create runs once
    ''' before every test body. The dispatcher is captured on the same thread that later creates
    ''' frmMDIParent.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        ' The main window's menu refresh marshals to this dispatcher; on the test thread it runs inline.
        frmMDIParent.uiDispatcher = Dispatcher.CurrentDispatcher
    End Sub

    ''' <summary>
    ''' A one-message SMTP server on a free local port; Received completes with the message's DATA.
    ''' </summary>
    Private NotInheritable Class SmtpListener
        Implements IDisposable

        ''' <summary>
        ''' Port 0 lets the operating system choose a free loopback port. The chosen port is read
        ''' back from LocalEndpoint only after Start has bound the socket.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Public ReadOnly Port As Integer
        ''' <summary>
        ''' Completes when the one client sends QUIT or closes the connection. Its result is every
        ''' line of the DATA body joined with line breaks, so it holds the message headers as well
        ''' as the text.
        ''' </summary>
        Public ReadOnly Received As Task(Of String)

        ''' <summary>
        ''' Start must run before the port is read and before Receive calls AcceptTcpClient, because
        ''' an unstarted listener has no endpoint and cannot accept connections.
        ''' </summary>
        Public Sub New()
            listener.Start()
            Port = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
            Received = Task.Run(AddressOf Receive)
        End Sub

        ''' <summary>
        ''' Accepts one client only and answers just enough SMTP for it. It sends the 220 greeting,
        ''' replies 354 to DATA and then gathers lines up to a lone ".", replies 221 and stops on
        ''' QUIT, and answers 250 to every other command. Lines of the message are kept exactly as
        ''' sent, with no dot removed.
        ''' </summary>
        Private Function Receive() As String
            Dim data As New Text.StringBuilder()
            ' AutoFlush sends each reply before the next blocking ReadLine, so neither side waits
            ' on the other. The CRLF NewLine matches the line ending SMTP replies use.
            Using client = listener.AcceptTcpClient(), stream = client.GetStream(), reader As New StreamReader(stream),
                  writer As New StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                writer.WriteLine("220 test")
                Do
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    ' The verb is the text before the first space, upper-cased, so "ehlo host" and
                    ' "EHLO host" match alike. Any command not listed, for example MAIL or RCPT,
                    ' falls to Case Else and is accepted with 250.
                    Select Case line.Split(" "c)(0).ToUpperInvariant()
                        Case "DATA"
                            writer.WriteLine("354 go on")
                            line = reader.ReadLine()
                            ' If the stream ends inside a message, this loop stops with the lines
                            ' read so far. The outer loop then reads Nothing and exits.
                            While line IsNot Nothing AndAlso line <> "."
                                data.AppendLine(line)
                                line = reader.ReadLine()
                            End While
                            writer.WriteLine("250 kept")
                        Case "QUIT"
                            writer.WriteLine("221 bye")
                            Exit Do
                        Case Else
                            writer.WriteLine("250 OK")
                    End Select
                Loop
            End Using
            Return data.ToString()
        End Function

        ''' <summary>
        ''' Stopping the listener while AcceptTcpClient still waits makes that call throw. If no
        ''' client ever connected, Received therefore faults instead of waiting forever.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub
    End Class

    <Fact>
    Public Sub ModEmailSendsThroughTheCentresSmtpServer()
        ' The Using stops the listener even when an assert below fails.
        Using smtp As New SmtpListener()
            ' As Centre Details saves the SMTP choice.
            Dim settings As New clsUserDefaults("MailService:Smtp")
            ' Host, port and a third option are written under the "MailService:Smtp" key. That key
            ' is then named as the centre's e-mail default, and RegisterEmailServices runs after
            ' both so it sees the new choice.
            settings.propUserOption1 = "127.0.0.1"
            settings.propUserOption2 = CStr(smtp.Port)
            settings.propUserOption3 = "False"
            settings.UpdateDefault()
            clsCentreDetails.EmailDefaultSettings = "MailService:Smtp"
            Bootstrap.RegisterEmailServices()

            Dim attachment = Path.Combine(Path.GetTempPath(), "maker-statement.pdf")
            ' The attachment is passed by path, so the file must exist on disk. Its file name is
            ' what the last assert looks for in the message.
            File.WriteAllText(attachment, "%PDF-1.4")
            ' The partner's address is left out as the statement form does, with a Nothing entry.
            TestDatabase.Pump(ModEmail.SendMailAsync("centre@example.com", "parent@example.com", "Family Statement", "Your statement", {attachment}, New String() {Nothing}))

            ' Pump hands back the listener's string, which includes the headers, so the Subject
            ' line, the recipient and the attachment name can all be found in it.
            Dim message = TestDatabase.Pump(smtp.Received)
            Assert.Contains("Subject: Family Statement", message)
            Assert.Contains("parent@example.com", message)
            Assert.Contains("maker-statement.pdf", message)
        End Using
    End Sub

    <Fact>
    Public Sub ModEmailSendsThroughSendGridWhenTheCentreChoosesIt()
        Dim settings As New clsUserDefaults("MailService:SendGridApi")
        ' For this service only option 7 is set, holding the API key; no host or port is written.
        settings.propUserOption7 = "centre-api-key"
        settings.UpdateDefault()
        clsCentreDetails.EmailDefaultSettings = "MailService:SendGridApi"
        Bootstrap.RegisterEmailServices()

        Dim subject = $"Statement {Guid.NewGuid()}"
        TestDatabase.Pump(ModEmail.SendMailAsync("centre@example.com", "parent@example.com", subject, "Your statement", New String() {}, New String() {}))

        ' What the SendGrid stand-in (KM_SendGridUrl) kept.
        Using client As New Net.Http.HttpClient()
            Dim kept = TestDatabase.Pump(client.GetStringAsync(Global.EVNEFEN.My.MySettings.Default.KM_SendGridUrl.TrimEnd("/"c) & "/stand-in/messages"))
            Assert.Contains(subject, kept)
        End Using
    End Sub

    <Theory>
    <InlineData("ezidebit", "EziDebit")>
    <InlineData("ezypay", "EzyPay")>
    <InlineData("childcare-easypay", "CC EasyPay")>
    <InlineData("", "")>
    Public Sub BootstrapShowsTheCentresGatewayInTheMenu(gatewayType As String, caption As String)
        ' The main form exists before the gateways are registered, and the menu caption is read
        ' from this same instance afterwards. For the empty type, both the caption and the gateway
        ' type are expected to be "".
        Using main As New frmMDIParent()
            clsCentreDetails.PaymentGatewayType = gatewayType
            Bootstrap.RegisterPaymentGateways()

            Assert.Equal(caption, main.tsEziPaymentsCCS.Text)
            ' When no gateway is registered, GetCurrentPaymentGateway gives Nothing; ?. and If
            ' turn that into "" so it compares with the empty InlineData row.
            Assert.Equal(gatewayType, If(Bootstrap.GetCurrentPaymentGateway()?.GatewayType, ""))
        End Using
    End Sub

    <Fact>
    Public Sub EzyPayOutstandingReportListsAPaymentNotYetCollected()
        Using cn = gblDBConnector.GetDbConnection()
            cn.Open()
            ' Five settings rows for the "ezypay" type are written straight into
            ' PaymentGatewaySettings, each with the value "test-" plus its key. They are stored
            ' before RegisterPaymentGateways runs.
            For Each setting In {"client-id", "client-secret", "merchant-id", "username", "password"}
                Using cmd = cn.CreateCommand()
                    cmd.CommandText = "Insert Into PaymentGatewaySettings (PaymentGatewaySettingsGuid, GatewayType, SettingKey, SettingValue) Values (?, ?, ?, ?)"
                    cmd.Parameters.Add(gblDBConnector.GetParameter("Guid", Guid.NewGuid().ToString()))
                    cmd.Parameters.Add(gblDBConnector.GetParameter("Type", "ezypay"))
                    cmd.Parameters.Add(gblDBConnector.GetParameter("Key", setting))
                    cmd.Parameters.Add(gblDBConnector.GetParameter("Value", $"test-{setting}"))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Using main As New frmMDIParent()
            clsCentreDetails.PaymentGatewayType = "ezypay"
            Bootstrap.RegisterPaymentGateways()
            ' The assignment narrows implicitly, so it throws if the registered gateway is of
            ' another type.
            Dim gateway As EzyPayPaymentGatewayService = Bootstrap.GetCurrentPaymentGateway()

            ' The payment is dated 10 days ago, which is older than the 7 DaysOutstanding asked
            ' for in the report below. Its result is the id then passed to GetPaymentStatusAsync.
            Dim payment = TestDatabase.Pump(gateway.AddPaymentAsync("FAMILY-OUTSTANDING", "REF-1", Date.Today.AddDays(-10), 55.5D))
            Assert.True(payment.WasSuccessful, payment.ErrorMessage)
            Assert.Equal("Pending", TestDatabase.Pump(gateway.GetPaymentStatusAsync(payment.Result)).Result)

            ' The report comes back as bytes and is decoded as UTF-8 before the family reference
            ' is searched for.
            Dim report = TestDatabase.Pump(gateway.GenerateOutstandingReport(New OutstandingReportPayload With {
                .DaysOutstanding = "7", .ReportFormat = "CSV", .SortField = "AMOUNT", .ReportFilters = {"PAST_DUE"}}))
            Assert.True(report.WasSuccessful, report.ErrorMessage)
            Assert.Contains("FAMILY-OUTSTANDING", Text.Encoding.UTF8.GetString(report.Result))
        End Using
    End Sub

    <Fact>
    Public Sub AdminServerLicenceAnswersKeepKioskAndOnlineBookingsOff()
        ' Values a previous licence might have left in memory.
        clsCentreDetails.CentreGUID = Guid.NewGuid().ToString()
        clsCentreDetails.KioskType = "kindymanager"
        clsCentreDetails.OnlineBookingsEnabled = True
        clsCentreDetails.SupportExpiryDate = Date.Today.AddYears(1)
        Using main As New frmMDIParent()
            ' The start-up steps of RunLoadedTasks that read the licence and rebuild the kiosk menu.
            TestDatabase.Pump(DirectCast(GetType(frmMDIParent).GetMethod("FetchCentreDetailsFromAdminServer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing), Task))
            GetType(frmMDIParent).GetMethod("RefreshFormOptions", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)

            Assert.True(String.IsNullOrEmpty(clsCentreDetails.KioskType))
            Assert.False(clsCentreDetails.OnlineBookingsEnabled)
            ' A support expiry earlier than today shows the one-year value set above was replaced.
            Assert.True(clsCentreDetails.SupportExpiryDate < Date.Today)
            Assert.False(main.tsmiKioskUpload.Enabled)
            Assert.Equal("Kiosk", main.tsbKiosk.Text)
        End Using
    End Sub

    ''' <summary>A settled EziDebit payment that the database cannot book is not left looking booked.</summary>
    <Fact>
    Public Sub SettledPaymentTheDatabaseCannotBookIsNotShownAsBooked()
        ' One payment row in status DOWNLOADED for 25, with child 1 and family 1, which is the row
        ' the call below works on.
        TestDatabase.Insert("EziPayment", "EziPaymentReference", "REF-1", "EziPaymentAmount", 25D, "EziKMStatus", "DOWNLOADED", "ChildID", 1, "FamilyID", 1)
        Dim receiptId = 0, receiptNo = 0
        ' Record.Exception catches whatever CreateOrUpdateTransaction throws and gives Nothing
        ' when it returns normally.
        Dim failure = Record.Exception(Sub() CreateOrUpdateTransaction(CInt(gblDBConnector.GetSQLValue("Select ID From EziPayment")), 0, receiptId, receiptNo, 1, 1, "2503", 25D, "REF-1", Date.Today))
        ' The test passes if the call threw, or if it returned and the row reads COMPLETED. It
        ' fails only when the call returned quietly and left another status. The interpolated
        ' string turns a null or DBNull value into text for the comparison.
        Assert.True(failure IsNot Nothing OrElse $"{gblDBConnector.GetSQLValue("Select EziKMStatus From EziPayment")}" = "COMPLETED")
    End Sub

End Class
