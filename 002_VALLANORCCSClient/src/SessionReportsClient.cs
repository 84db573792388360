/*
 * Reads, submits and withdraws session reports. Queries are written as filter text joined with
 * "and", and they always include the configured service id and a history flag. A generic variant
 * passes caller-written filter text through unchanged. Withdrawal PATCHes a composite-key address
 * built from the report's enrolment id and start date. Submission is available for a single report
 * or as a batch.
 */
using VALLANOR.CCS.Client.Entities.SessionReports;
using VALLANOR.CCS.Client.Entities.SessionReports.Responses;
using VALLANOR.CCS.Client.Utils;
using Microsoft.Extensions.Logging;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class SessionReportsClient : GenericCCSClient
    {
        public SessionReportsClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        /// <summary>
        /// Expand paths for the expandTo arrays; the slash forms reach collections nested under
        /// SessionOfCares.
        /// </summary>
        public struct ExpandOptions
        {
            public const string Statuses = "Statuses";
            public const string ChangeReasons = "ChangeReasons";
            public const string SessionOfCares = "SessionOfCares";
            public const string OtherSubsidies = "SessionOfCares/OtherSubsidies";
            public const string Attendances = "SessionOfCares/Attendances";
        }

        public Task<IEnumerable<SessionReport>> GetSessionReportsAsync(
            string enrolmentId = null,
            DateTime? reportDate = null,
            bool includeHistory = false,
            string[] expandTo = null)
        {
            // Service id and includeHistory are always present. bool.ToString gives True or False,
            // which is lowercased to the literal true or false.
            var filter = new List<string>() {
                $"serviceID eq '{ServiceConfiguration.ServiceId}'",
                $"includeHistory eq {includeHistory.ToString().ToLower()}"
            };

            if (!string.IsNullOrWhiteSpace(enrolmentId))
            {
                // Single quotes are doubled so the id stays inside its quoted literal; for
                // example, O'Neil becomes O''Neil.
                filter.Add($"enrolmentID eq '{enrolmentId.Replace("'", "''")}'");
            }

            if (reportDate.HasValue)
            {
                // The date is written in yyyy-MM-dd form inside quotes; any time-of-day part is
                // dropped.
                filter.Add($"sessionReportStartDate eq '{reportDate:yyyy-MM-dd}'");
            }

            // For example, service S1, history off and enrolment E1 give "serviceID eq 'S1' and
            // includeHistory eq false and enrolmentID eq 'E1'". Expand paths are joined with
            // commas, or null when none are given.
            return For<SessionReport>()
                .FilterBy(string.Join(" and ", filter))
                .Expand(expandTo != null ? string.Join(",", expandTo) : null)
                .QueryAsync();
        }

        /// <summary>
        /// The filter text is used verbatim, with no service id added and no quote escaping, so the
        /// caller writes the whole expression.
        /// </summary>
        public Task<IEnumerable<SessionReport>> GetSessionReportsGenericFilterAsync(
            string filter = null,
            int? top = null,
            string[] expandTo = null)
        {
            return For<SessionReport>()
                .FilterBy(filter)
                .Expand(expandTo != null ? string.Join(",", expandTo) : null)
                .Top(top)
                .QueryAsync();
        }

        public async Task<ServiceResponse> WithdrawAsync(WithdrawSessionReport sessionReportDetails)
        {
            // The same object both supplies the key values for the address and is sent as the
            // PATCH body.
            string uri = BuildWithdrawReportUri(sessionReportDetails);

            return await PatchAsync<WithdrawSessionReport, ServiceResponse>(
                sessionReportDetails,
                uri
            );
        }

        public Task<SessionReportSubmissionResponse> SubmitReportAsync(SessionReport sessionReport)
        {
            return PostAsync<SessionReport, SessionReportSubmissionResponse>(sessionReport);
        }

        public Task<IEnumerable<SessionReportSubmissionResponse>> SubmitReportsAsync(
            IEnumerable<SessionReport> sessionReports)
        {
            // Sends all reports in one batch call and returns one response per report, as the
            // result type shows.
            return PostBatchAsync<SessionReport, SessionReportSubmissionResponse>(sessionReports);
        }

        string BuildWithdrawReportUri(WithdrawSessionReport sessionReport)
        {
            var reportEntityDescription = EntityUtils
                .GetEntityDescription<SessionReport>();

            // Composite key, for example
            // Endpoint(enrolmentID='E1',sessionReportStartDate='yyyy-MM-dd'). Quotes in the
            // enrolment id are doubled, and a null EnrolmentId throws when Replace is called.
            return $"{reportEntityDescription.Endpoint}(enrolmentID='{sessionReport.EnrolmentId.Replace("'", "''")}',sessionReportStartDate='{sessionReport.ReportStartDate:yyyy-MM-dd}')";
        }
    }
}
