Imports System.Net.Http
Imports System.Text
Imports CCSServiceProxy.CCMS.Entities.ISCaseClaim

''' <summary>
''' The government CCMS services (legacy SOAP and v2) and EziDebit v3.5 as the program's modules
''' call them, against the stand-in servers the test config points at.
''' </summary>
Public Class SoapTests

    ''' <summary>
    ''' Each test gets a new database. The CCMS login and password are set on the shared
    ''' clsCentreDetails, so the program's service calls in each test carry them.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        clsCentreDetails.CCMSLoginID = "ccmsuser"
        clsCentreDetails.CCMSPassword = "secret"
    End Sub

    ''' <summary>Runs an action that ends with a message box, closing each dialog as it shows.</summary>
    Private Shared Function ClosingDialogs(Of T)(action As Func(Of T)) As T
        ' The handler closes every modal form open at the moment it runs. ToList copies the list
        ' first, because closing a form changes Application.OpenForms while it is being
        ' enumerated.
        Dim closer As EventHandler = Sub(s, e)
                                         For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                             f.Close()
                                         Next
                                     End Sub
        ' Application.Idle fires when the message loop has no messages left. That happens while
        ' the action waits on its modal message box, so the box gets closed and the action can
        ' return.
        AddHandler Application.Idle, closer
        Try
            Return action()
        Finally
            ' The handler is removed in Finally, even when the action throws, so dialogs shown
            ' later are left alone.
            RemoveHandler Application.Idle, closer
        End Try
    End Function

    <Fact>
    Public Sub CcmsEnrolmentCreatedIsStoredAndItsMessageRetrieved()
        ' A new approval id per run limits the lookups below to this test's rows: "AP" plus the
        ' first eight hex digits of a new GUID, such as AP3f2a9c1b.
        Dim approvalId = "AP" & Guid.NewGuid().ToString("N").Substring(0, 8)

        ' The second argument to Assert.True is the failure message. A refused enrolment therefore
        ' shows the reply kept in gblEnrolmentReturnMessage.
        Assert.True(EnrolmentsCreate_Informal("Informal", #3/4/2016#, #5/6/1985#, #1/8/2018#, approvalId, "LDC", "N", 7,
                                              "KM-7", "KM-3", "04", False, Nothing, False, Nothing), gblEnrolmentReturnMessage)
        ' Interpolation turns a Nothing result into an empty string, so a missing row fails at
        ' StartsWith instead of with a null error.
        Dim enrolmentId = $"{gblDBConnector.GetSQLValue($"Select FaCSIAEnrolmentID From CCMSEnrolments Where CCBApprovalID = '{approvalId}'")}"
        Assert.StartsWith("E", enrolmentId)

        ' The service reports the new enrolment in its messages, which the program stores.
        Assert.True(ClosingDialogs(Function() RetrieveMessagesByDate(approvalId, Today.AddDays(-7), Today)))
        ' The message's SourceID must equal the enrolment id stored earlier; the approval id joins
        ' the two tables.
        Assert.Equal(enrolmentId, $"{gblDBConnector.GetSQLValue($"Select SourceID From CCMSMessages Where CCBApprovalID = '{approvalId}'")}")
    End Sub

    <Fact>
    Public Sub CcmsV2ClaimsAreSynchronisedAndCancelled()
        Bootstrap.RegisterDependencyInjection()
        Dim caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim weekEnding = #7/1/2018#
        ' The claim is created directly through the API client, so the synchronisation below has a
        ' claim on the service to fetch. Pump waits for the task while handling window messages.
        Dim created = TestDatabase.Pump(New CCSServiceProxy.CCMS.CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings).CreateISCaseClaim(
            New CreateISCaseClaimInput With {.NewISCaseClaim = New NewISCaseClaim With {.ISCaseId = caseId, .WeekEnding = weekEnding, .HoursClaimed = "010:00"}}))
        Assert.Equal("OK", created.ReturnMessage)

        Dim operations As New CCMSv2Operations()
        ' The Where clause matches no row, which gives an empty table with the ISCaseClaim columns
        ' for the synchronisation to fill.
        Dim claims = gblDBConnector.GetDataTable("Select * From ISCaseClaim Where ISCaseClaimID = ''")
        ' The test treats an empty string from SyncronizeISSClaims as success.
        Assert.Equal("", TestDatabase.Pump(operations.SyncronizeISSClaims(claims, caseId, WeekEndingDate:=weekEnding)))
        Dim claim = Assert.Single(claims.Rows.Cast(Of DataRow)())
        Assert.Equal("Submitted", claim("ISCaseClaimStatus"))

        ' The claim id read back from the synchronised row is the key the cancel call takes.
        Assert.Equal("", TestDatabase.Pump(operations.CancelISClaim(caseId, CStr(claim("ISCaseClaimID")))))
        ' The rows are cleared before synchronising again, so Assert.Single sees only what the
        ' service reports now and not the earlier Submitted row.
        claims.Clear()
        TestDatabase.Pump(operations.SyncronizeISSClaims(claims, caseId, WeekEndingDate:=weekEnding))
        Assert.Equal("Cancelled", Assert.Single(claims.Rows.Cast(Of DataRow)())("ISCaseClaimStatus"))
    End Sub

    <Fact>
    Public Sub EziDebitPaymentStaysUnpaidUntilSettled()
        ' The program's calls use the same key as the direct AddCustomer call below.
        clsCentreDetails.EziDigitalKey = "test-key"
        Dim familyReference = Guid.NewGuid().ToString()
        ' A fresh GUID reference has no customer yet, so the lookup must return Nothing before the
        ' customer is added.
        Assert.Null(EziGetCustomerDetailsV3_5(Nothing, familyReference))
        ' The customer is added through the service proxy itself, outside the program. The later
        ' lookup then shows the program reads what the service holds.
        Dim customer = New EziPaymentsV3_5DemoNonPCI.NonPCIService().AddCustomer("test-key", familyReference, "", "Smith", "Jo", "", "", "", "", "",
                                                                                    "jo@mail.test", "", "2018-01-01", "NO", "NO", "NO", "test")
        Dim customerId = CStr(EziGetCustomerDetailsV3_5(Nothing, familyReference)("EziDebitCustomerId"))
        Assert.Equal(customer.Data.CustomerRef, customerId)

        Dim reference = Guid.NewGuid().ToString("N")
        ' The amount goes in as 12550 and is read back below as 125.5, so the upload takes it in
        ' hundredths.
        Assert.Equal("Uploaded", EziAddPaymentV3_5(customerId, Today, 12550, reference, "test"))
        Dim payment = EziGetPaymentDetailsV3_5(reference).Rows(0)
        Assert.Equal(125.5D, CDec(payment("PaymentAmount")))
        ' A new payment reports status P until it is settled.
        Assert.Equal("P", payment("PaymentStatus"))

        ' Only a call of the test's own settles a payment.
        Dim settleUrl = New Uri(New Uri(Global.EVNEFEN.My.MySettings.Default.KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService), "/test/settle")
        ' The doubled braces and quotes produce the JSON
        ' {"PaymentReference":"<reference>","Status":"S"}.
        Using http As New HttpClient(), body As New StringContent($"{{""PaymentReference"":""{reference}"",""Status"":""S""}}", Encoding.UTF8, "application/json")
            Assert.True(TestDatabase.Pump(http.PostAsync(settleUrl, body)).IsSuccessStatusCode)
        End Using
        ' The same lookup now reports S, so the status is read again from the service on each
        ' call.
        Assert.Equal("S", EziGetPaymentDetailsV3_5(reference).Rows(0)("PaymentStatus"))
    End Sub

End Class
