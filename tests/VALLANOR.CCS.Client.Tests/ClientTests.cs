/*
 * These are end-to-end tests of each service client against TestServer. Each server lambda turns
 * the recorded request into a reply (a status, a content type and a body), and server.Requests
 * records the method, path, query, headers and body that were sent. Clients.Create<T>(server)
 * gives a client pointed at that server. Most tests assert both the parsed result and the exact
 * URL or body, so a change to paths, filters or JSON names shows up here.
 */
using System;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using Newtonsoft.Json.Linq;
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.ACCS;
using VALLANOR.CCS.Client.Entities.Debts;
using VALLANOR.CCS.Client.Entities.Enrolments;
using VALLANOR.CCS.Client.Entities.SessionReports;
using Xunit;

namespace VALLANOR.CCS.Client.Tests
{
    public class ClientTests
    {
        [Fact]
        public async Task EnrolmentsClient_SubmitEnrolment_PostsItWithTheAuditHeadersAndReadsBackItsId()
        {
            // The created entity comes back wrapped in "d", and its Statuses list is wrapped in
            // "results".
            using (var server = new TestServer(r => TestServer.Json(201,
                "{\"d\":{\"enrolmentID\":\"E8000000001\",\"status\":\"CONFIR\",\"occurrenceNumber\":1,\"Statuses\":{\"results\":[{\"status\":\"CONFIR\",\"timeStamp\":\"2024-03-04T10:00:00+10:00\"}]}}}")))
            {
                var enrolment = new Enrolment
                {
                    ServiceId = "190-000002",
                    ArrangementType = "CWA",
                    ArrangementStartDate = new DateTime(2024, 3, 4),
                    ChildCrn = "555123456A",
                    Status = "SHOULD-NOT-BE-SENT"
                };
                // The start time and amount are used to check the formats they are sent in.
                enrolment.Sessions.Add(new EnrolmentSession { SessionType = "ROUTIN", SessionDay = "MON", StartTime = new TimeSpan(8, 0, 0), StandardAmount = 95.5m });

                var response = await Clients.Create<EnrolmentsClient>(server).SubmitEnrolmentAsync(enrolment);

                Assert.True(response.Success);
                Assert.Equal("E8000000001", response.Result.EnrolmentId);
                Assert.Equal("CONFIR", response.Result.Statuses.Single().Status);
                server.Requests.TryPeek(out var request);
                Assert.Equal("POST /rest/ccs/v2.0/enrolments", request.Method + " " + request.PathAndQuery);
                Assert.Equal("Bearer test-token", request.Headers["Authorization"]);
                Assert.Equal("190-000001", request.Headers["dhs-subjectId"]);
                // The audit header carries the enrolment's ServiceId, while the subject header
                // carries a value the enrolment does not hold.
                Assert.Equal("190-000002", request.Headers["dhs-auditId"]);
                var body = JObject.Parse(request.Body);
                // The date is sent without its time part.
                Assert.Equal("2024-03-04", (string)body["arrangementStartDate"]);
                Assert.Equal("08:00:00", (string)body["Sessions"][0]["startTime"]);
                // The amount is sent as text with two decimals, so 95.5 becomes "95.50".
                Assert.Equal("95.50", (string)body["Sessions"][0]["standardAmount"]);
                Assert.Null(body["status"]);
            }
        }

        [Fact]
        public async Task EnrolmentsClient_GetEnrolments_AsksForTheConfiguredServiceAndReadsTheResults()
        {
            // Two enrolments come back as a result list; only the first has sessions, and its
            // amount is sent as text.
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(
                "{\"enrolmentID\":\"E1\",\"arrangementStartDate\":\"2024-03-04\",\"Sessions\":{\"results\":[{\"sessionType\":\"CASUAL\",\"standardAmount\":\"10.00\"}]}}",
                "{\"enrolmentID\":\"E2\"}"))))
            {
                var enrolments = (await Clients.Create<EnrolmentsClient>(server).GetEnrolmentsAsync()).ToList();

                Assert.Equal(new[] { "E1", "E2" }, enrolments.Select(e => e.EnrolmentId));
                Assert.Equal(10m, enrolments[0].Sessions.Single().StandardAmount);
                server.Requests.TryPeek(out var request);
                // No service is passed to the call, so the filter must come from the configured
                // service ID.
                Assert.Equal("/rest/ccs/v2.0/enrolments?$filter=serviceID eq '190-000002'", request.PathAndQuery);
            }
        }

        [Fact]
        public async Task SessionReportsClient_SubmitReports_MatchesTheBatchRepliesToTheReportsInOrder()
        {
            const string boundary = "batchresponse_1";
            // A batch reply built by hand: two application/http parts, a 201 and then a 400
            // carrying an error, closed by the boundary followed by "--".
            var reply = $"--{boundary}\r\nContent-Type: application/http\r\n\r\nHTTP/1.1 201 Created\r\nContent-Type: application/json\r\n\r\n" +
                "{\"d\":{\"enrolmentID\":\"E1\",\"sessionReportStartDate\":\"2024-03-04\"}}\r\n" +
                $"--{boundary}\r\nContent-Type: application/http\r\n\r\nHTTP/1.1 400 Bad Request\r\nContent-Type: application/json\r\n\r\n" +
                "{\"error\":{\"code\":\"SR01\",\"message\":\"No enrolment\"}}\r\n" +
                $"--{boundary}--\r\n";
            // The multipart content type carries the boundary the client needs to split the reply
            // into its parts.
            using (var server = new TestServer(r => Tuple.Create(202, $"multipart/mixed; boundary={boundary}", reply)))
            {
                var reports = new[]
                {
                    new SessionReport { EnrolmentId = "E1", SessionReportStartDate = new DateTime(2024, 3, 4) },
                    new SessionReport { EnrolmentId = "E2", SessionReportStartDate = new DateTime(2024, 3, 11) }
                };

                var responses = (await Clients.Create<SessionReportsClient>(server).SubmitReportsAsync(reports)).ToList();

                Assert.True(responses[0].Success);
                Assert.Equal("E1", responses[0].Result.EnrolmentId);
                // Replies are matched to reports by position, so the failed second reply still
                // returns the second report with its own ID and start date, plus the error code.
                Assert.False(responses[1].Success);
                Assert.Equal("E2", responses[1].Result.EnrolmentId);
                Assert.Equal(new DateTime(2024, 3, 11), responses[1].Result.ReportStartDate);
                Assert.Equal("SR01", responses[1].Errors.Single().Code);
                server.Requests.TryPeek(out var request);
                Assert.Equal("/rest/ccs/v2.0/sessionreports/$batch", request.PathAndQuery);
                Assert.StartsWith("multipart/mixed", request.ContentType);
                // Splitting the body on "enrolmentID" gives one more piece than there are matches,
                // so 2 means both reports went in the one batch request.
                Assert.Equal(2, request.Body.Split(new[] { "\"enrolmentID\"" }, StringSplitOptions.None).Length - 1);
            }
        }

        [Fact]
        public async Task SessionReportsClient_Withdraw_PatchesTheReportAddressedByEnrolmentAndWeek()
        {
            // A 204 reply with an empty body still counts as success.
            using (var server = new TestServer(r => Tuple.Create(204, "application/json", "")))
            {
                var response = await Clients.Create<SessionReportsClient>(server).WithdrawAsync(new WithdrawSessionReport
                {
                    EnrolmentId = "E1",
                    ReportStartDate = new DateTime(2024, 3, 4),
                    ServiceId = "190-000002",
                    Reason = "ADMIN"
                });

                Assert.True(response.Success);
                server.Requests.TryPeek(out var request);
                // The report is addressed by its key in the path, with the date written as
                // yyyy-MM-dd.
                Assert.Equal("PATCH /rest/ccs/v2.0/sessionreports(enrolmentID='E1',sessionReportStartDate='2024-03-04')", request.Method + " " + request.PathAndQuery);
                var body = JObject.Parse(request.Body);
                Assert.Equal("ADMIN", (string)body["withdrawReason"]);
                Assert.Null(body["EnrolmentId"]);
            }
        }

        [Fact]
        public async Task SessionSubsidiesClient_Range_IsWidenedToWholeWeeksAndEveryWeekAskedOnce()
        {
            // The server echoes the lower date bound of each query ("ge '" followed by 10
            // characters) as the report start date, so every reply is different.
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(
                "{\"enrolmentID\":\"E1\",\"sessionReportStartDate\":\"" + r.Query.Split(new[] { "ge '" }, StringSplitOptions.None)[1].Substring(0, 10) + "\"}"))))
            {
                // The range runs from a Wednesday to the Tuesday of the following week.
                var subsidies = await Clients.Create<SessionSubsidiesClient>(server)
                    .GetSessionSubsidiesAsync("E1", new DateTime(2024, 3, 6), new DateTime(2024, 3, 19));

                // Pulls the quoted dates out of each query: the first is the lower bound and the
                // second the upper bound.
                var ranges = server.Requests.Select(r => System.Text.RegularExpressions.Regex.Matches(r.Query, @"'(\d{4}-\d\d-\d\d)'")
                    .Cast<System.Text.RegularExpressions.Match>().Select(m => DateTime.Parse(m.Groups[1].Value)).ToArray()).ToList();
                // The range is widened to the Monday before the start (2 days earlier) and the
                // Sunday after the end (5 days later), making three whole weeks.
                Assert.Equal(new DateTime(2024, 3, 4), ranges.First()[0]);
                Assert.Equal(new DateTime(2024, 3, 24), ranges.Last()[1]);
                // Zip pairs each range with the one before it. A one-day gap between the previous
                // end and the next start means the weeks follow each other with no overlap and no
                // hole.
                Assert.All(ranges.Skip(1).Zip(ranges, (next, previous) => next[0] - previous[1]), gap => Assert.Equal(TimeSpan.FromDays(1), gap));
                Assert.All(server.Requests, r => Assert.Contains("serviceID eq '190-000002' and enrolmentID eq 'E1'", r.Query));
                // Each request yields exactly one subsidy, so the count of results matches the
                // count of requests.
                Assert.Equal(ranges.Count, subsidies.Count());
            }
        }

        [Fact]
        public async Task PaymentsClient_GetPayments_StopsWhenThePageRepeatsAndKeepsItOnce()
        {
            // The server returns the same two payments for every page requested.
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(
                "{\"clearingDocumentNumber\":\"CD1\",\"totalAmount\":\"100.00\",\"Items\":{\"results\":[{\"enrolmentID\":\"E1\",\"amount\":\"100.00\"}]}}",
                "{\"clearingDocumentNumber\":\"CD2\",\"totalAmount\":\"50.00\"}"))))
            {
                var payments = (await Clients.Create<PaymentsClient>(server).GetPaymentsAsync(expandOptions: "Items")).ToList();

                Assert.Equal(new[] { "CD1", "CD2" }, payments.Select(p => p.ClearingDocumentNumber));
                Assert.Equal(100m, payments[0].Items.Single().Amount);
                // The second request gets the first page again. The client stops there, so there
                // are two requests and each payment appears only once.
                Assert.Equal(2, server.Requests.Count);
                Assert.All(server.Requests, r => Assert.Contains("$expand=Items&$filter=serviceID eq '190-000002'", r.Query));
                // The page size is 10, so the second page asks to skip 10.
                Assert.EndsWith("&$top=10&$skip=10", server.Requests.Last().Query);
            }
        }

        [Fact]
        public async Task PaymentsClient_GetPayments_PagesThroughEveryPaymentOnce()
        {
            // Twenty-five payments are served according to the $skip and $top values in each
            // query.
            var all = Enumerable.Range(1, 25).Select(n => "{\"clearingDocumentNumber\":\"CD" + n + "\",\"totalAmount\":\"1.00\"}").ToList();
            using (var server = new TestServer(r =>
            {
                // Reads the number after a query option. The leading "\\" escapes the "$" so the
                // regex matches it literally.
                int Option(string name) => int.Parse(System.Text.RegularExpressions.Regex.Match(r.Query, "\\" + name + "=(\\d+)").Groups[1].Value);
                // With pages of 10 this serves 10, 10 and then 5 payments.
                return TestServer.Json(200, Clients.Results(all.Skip(Option("$skip")).Take(Option("$top")).ToArray()));
            }))
            {
                var payments = await Clients.Create<PaymentsClient>(server).GetPaymentsAsync();

                // All 25 must come back in order, with none lost and none repeated.
                Assert.Equal(Enumerable.Range(1, 25).Select(n => "CD" + n), payments.Select(p => p.ClearingDocumentNumber));
            }
        }

        [Fact]
        public async Task EntitlementClient_ByDefault_AsksForTodayAtTheService()
        {
            // The percentage comes as a JSON number and the exemption as a "Y" flag.
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(
                "{\"enrolmentID\":\"E1\",\"CCSPercentage\":85.5,\"CCSTotalHoursPerFortnight\":100,\"preschoolExemption\":\"Y\",\"dateOfEntitlement\":\"2024-03-04\"}"))))
            {
                var entitlement = (await Clients.Create<EntitlementClient>(server).GetEntitlementsAsync()).Single();

                Assert.Equal(85.5m, entitlement.CcsPercentage);
                Assert.Equal(100, entitlement.CcsTotalHoursPerFortnight);
                Assert.True(entitlement.PreschoolExemption);
                server.Requests.TryPeek(out var request);
                // When no date is given, the filter uses the service and today's date, written as
                // yyyy-MM-dd.
                Assert.Equal($"$filter=serviceID eq '190-000002' and date eq '{DateTime.Today:yyyy-MM-dd}'", request.Query);
            }
        }

        [Fact]
        public async Task GenericClient_FailedQuery_ThrowsTheServerError()
        {
            using (var server = new TestServer(r => TestServer.Json(500, "{\"error\":{\"code\":\"CCS500\",\"message\":\"Service unavailable\"}}")))
            {
                // A failed query throws ServerErrorException, whereas the submit calls return a
                // failed response instead.
                var error = await Assert.ThrowsAsync<ServerErrorException>(() =>
                    Clients.Create<GenericCCSClient>(server).For<Enrolment>().FilterBy("serviceID eq 'S'").QueryAsync());

                // The exception message is the server's error message, and its code is listed in
                // Errors.
                Assert.Equal("Service unavailable", error.Message);
                Assert.Equal("CCS500", error.Errors.Single().Code);
            }
        }

        [Fact]
        public async Task ACCSClient_GetCertificates_FiltersByRangeAndExpandsDocumentsAndRiskReasons()
        {
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(
                "{\"certificateID\":\"C1\",\"weeksAtRisk\":6,\"submissionDateTime\":\"2024-01-10T09:30:00+11:00\",\"RiskReasons\":{\"results\":[{\"riskReason\":\"ABUSED\"}]}}"))))
            {
                var filter = DataFilter.Create<CertificateDataFilter>().WithProviderId("190-000001")
                    .WithCertificateStartDateRange(new DateTime(2024, 1, 1), new DateTime(2024, 1, 31));

                var certificate = (await Clients.Create<ACCSClient>(server).GetCertificatesAsync(filter)).Single();

                Assert.Equal("ABUSED", certificate.RiskReasons.Single().Reason);
                // The offset from the timestamp is kept as sent rather than converted.
                Assert.Equal(new DateTimeOffset(2024, 1, 10, 9, 30, 0, TimeSpan.FromHours(11)), certificate.SubmissionDateTime);
                server.Requests.TryPeek(out var request);
                // The client adds both expands itself. The date range is placed in parentheses and
                // joined to the provider filter with "and".
                Assert.Equal("$expand=SupportingDocuments,RiskReasons&$filter=providerID eq '190-000001' and (certificateStartDate ge '2024-01-01' and certificateStartDate le '2024-01-31')", request.Query);
            }
        }

        [Fact]
        public async Task ACCSClient_ReadPercentage_SendsTheChildAsAQueryString()
        {
            // A single entity comes back in "d", with its percentage given as text.
            using (var server = new TestServer(r => TestServer.Json(200, "{\"d\":{\"childCRN\":\"555123456A\",\"ACCSPercentage\":\"20.00\"}}")))
            {
                var filter = DataFilter.Create<ACCSPercentageDataFilter>().WithServiceId("190-000002").WithChild("555123456A", new DateTime(2020, 5, 1));

                var response = await Clients.Create<ACCSClient>(server).ReadPercentageAsync(filter);

                Assert.Equal(20m, response.Result.Percentage);
                server.Requests.TryPeek(out var request);
                // Values are sent as quoted query string parameters, not as a $filter.
                Assert.Equal("/rest/ccs/v3.0/accs/percentage?serviceID='190-000002'&childCRN='555123456A'&childDateOfBirth='2020-05-01'", request.PathAndQuery);
            }
        }

        [Fact]
        public async Task ACCSClient_CancelCertificate_PatchesItWithTheConfiguredServiceAndProvider()
        {
            using (var server = new TestServer(r => Tuple.Create(204, "application/json", "")))
            {
                // The final true becomes declarationGiven in the body.
                var response = await Clients.Create<ACCSClient>(server).CancelCertificateAsync("C1", "Entered in error", true);

                Assert.True(response.Success);
                server.Requests.TryPeek(out var request);
                Assert.Equal("PATCH /rest/ccs/v3.0/accs/certificates('C1')", request.Method + " " + request.PathAndQuery);
                var body = JObject.Parse(request.Body);
                // The service and provider come from configuration, not from the call's arguments.
                Assert.Equal("190-000002", (string)body["serviceID"]);
                Assert.Equal("190-000001", (string)body["providerID"]);
                Assert.Equal("Entered in error", (string)body["reasonForCancellation"]);
                Assert.True((bool)body["declarationGiven"]);
            }
        }

        [Fact]
        public async Task AccountManagementClient_GetPersonnel_MergesTheRolesHeldAtProviderAndService()
        {
            // The server answers with a different role depending on whether the query filters by
            // providerID, standing in for roles held at the provider and at the service.
            using (var server = new TestServer(r => TestServer.Json(200, Clients.Results(r.Query.Contains("providerID")
                ? "{\"personID\":\"P1\",\"firstName\":\"Ann\",\"Roles\":{\"results\":[{\"type\":\"MANCON\",\"startDate\":\"2020-01-01\"}]}}"
                : "{\"personID\":\"P1\",\"firstName\":\"Ann\",\"Roles\":{\"results\":[{\"type\":\"OPERAT\"}]}}"))))
            {
                var personnel = await Clients.Create<AccountManagementClient>(server).GetPersonnelAsync("P1", "Roles");

                Assert.Equal("Ann", personnel.FirstName);
                // Both roles end up on one person. They are sorted before comparing, because the
                // merge order is not what is being tested.
                Assert.Equal(new[] { "MANCON", "OPERAT" }, personnel.Roles.Select(r => r.Type).OrderBy(t => t));
                // Every request, whether at provider or service level, filters by the person asked
                // for.
                Assert.All(server.Requests, r => Assert.Contains("personID eq 'P1'", r.Query));
            }
        }

        [Fact]
        public async Task DebtClient_SubmitAlternativePaymentArrangement_ReadsTheNewId()
        {
            using (var server = new TestServer(r => TestServer.Json(201, "{\"d\":{\"alternativePaymentID\":\"APA-7\",\"status\":\"PENDIN\"}}")))
            {
                var response = await Clients.Create<DebtClient>(server).SubmitAlternativePaymentArrangement(new AlternativePaymentArrangement
                {
                    ProviderId = "190-000001",
                    PaymentArrangementType = "P2P",
                    ArrangementStartDate = new DateTime(2024, 3, 4),
                    EvenAmountsPaymentPeriod = "MONTH"
                });

                Assert.True(response.Success);
                Assert.Equal("APA-7", response.Result.AlternativePaymentId);
                server.Requests.TryPeek(out var request);
                Assert.Equal("/rest/ccs/v1.0/debts/alternativearrangements", request.PathAndQuery);
                // The unset offsetting service ID is left out of the body rather than sent as
                // null.
                Assert.Null(JObject.Parse(request.Body)["offsettingArrangementServiceID"]);
            }
        }

        [Fact]
        public async Task ServiceResponse_FailedSubmission_GathersTheTopAndInnerErrors()
        {
            // The error has a top-level code and also nested ErrorDetails.
            using (var server = new TestServer(r => TestServer.Json(400,
                "{\"error\":{\"code\":\"DBT01\",\"message\":\"Arrangement refused\",\"ErrorDetails\":[{\"code\":\"DBT02\",\"message\":\"Start date in the past\"}]}}")))
            {
                var response = await Clients.Create<DebtClient>(server).SubmitAlternativePaymentArrangement(new AlternativePaymentArrangement());

                Assert.False(response.Success);
                Assert.Null(response.Result);
                // The top-level code comes first, followed by the inner ones in the order they
                // were given.
                Assert.Equal(new[] { "DBT01", "DBT02" }, response.Errors.Select(e => e.Code));
            }
        }

        [Fact]
        public async Task ReturnFeeReductionClient_Cancel_PatchesTheReductionWithTheReason()
        {
            using (var server = new TestServer(r => Tuple.Create(204, "application/json", "")))
            {
                var response = await Clients.Create<ReturnFeeReductionClient>(server).CancelAsync("RFR1", "Entered in error");

                Assert.True(response.Success);
                server.Requests.TryPeek(out var request);
                Assert.Equal("PATCH /rest/ccs/v1.0/returnfeereductions('RFR1')", request.Method + " " + request.PathAndQuery);
                // The body must be exactly this one member, with no ID and no null members sent.
                Assert.Equal("{\"reasonForCancellation\":\"Entered in error\"}", request.Body);
            }
        }
    }
}
