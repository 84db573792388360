/*
 * Queries session subsidy records for the configured service. The single-date overloads need a
 * Monday and match that exact report start date; the range overloads widen the range to whole
 * weeks and send one request per chunk, concatenating the results. The forms without expandTo
 * expand SessionOfCares and Entitlements.
 */
using VALLANOR.CCS.Client.Entities.SessionSubsidies;
using VALLANOR.CCS.Client.Utils;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class SessionSubsidiesClient : GenericCCSClient
    {
        public const int LIMIT_WEEK_RANGE = 1;

        public SessionSubsidiesClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory
        ) : base(
            httpClient,
            serviceConfiguration,
            authClient,
            loggerFactory
        )
        {
        }

        public Task<IEnumerable<SessionSubsidy>> GetSessionSubsidiesAsync(string enrolmentId, DateTime reportStartDate)
        {
            return GetSessionSubsidiesAsync(
                enrolmentId,
                reportStartDate,
                new[] { EntityExpandOptions.SessionSubsidy.SessionOfCares, EntityExpandOptions.SessionSubsidy.Entitlements });
        }

        public Task<IEnumerable<SessionSubsidy>> GetSessionSubsidiesAsync(string enrolmentId, DateTime reportStartDate, string[] expandTo)
        {
            // Throws unless the date is a Monday, because it is matched exactly against
            // sessionReportStartDate.
            if (reportStartDate.DayOfWeek != DayOfWeek.Monday)
            {
                throw new ArgumentException("Report start date should be a Monday date.");
            }

            // Quotes in the enrolment id are doubled for the OData literal; a null id renders as
            // enrolmentID eq ''.
            return For<SessionSubsidy>()
                .FilterBy(string.Format("serviceID eq '{0}' and enrolmentID eq '{1}' and sessionReportStartDate eq '{2:yyyy-MM-dd}'", ServiceConfiguration.ServiceId, enrolmentId?.Replace("'", "''"), reportStartDate))
                .Expand(expandTo)
                .QueryAsync();
        }

        public Task<IEnumerable<SessionSubsidy>> GetSessionSubsidiesAsync(string enrolmentId, DateTime reportStartDate, DateTime reportEndDate)
        {
            return GetSessionSubsidiesAsync(
                enrolmentId,
                reportStartDate,
                reportEndDate,
                new[] { EntityExpandOptions.SessionSubsidy.SessionOfCares, EntityExpandOptions.SessionSubsidy.Entitlements });
        }

        public async Task<IEnumerable<SessionSubsidy>> GetSessionSubsidiesAsync(string enrolmentId, DateTime reportStartDate, DateTime reportEndDate, string[] expandTo)
        {
            // Widens to whole weeks: the start moves to a Monday and the end to a Sunday, both
            // keeping their time of day.
            var reportStartMonday = reportStartDate.GetMondayOfWeek();
            var endDate = reportEndDate.NextSunday();
            var resultList = new List<SessionSubsidy>();

            // To minimize to large the response
            var totalDays = (endDate - reportStartMonday).TotalDays;            
            do
            {
                // totalDays is fixed before the loop, so the loop ends through the break below.
                // Each chunk runs from the current Monday to the Sunday on or after that Monday
                // plus daysToCheck days, capped at endDate: for start Monday M and end M+13, the
                // first request covers M to M+13, and the next start, M+14, passes the cap.
                var daysToCheck = Math.Min(totalDays, 7); // 7 for 1 week range                 
                var maxReportDate = reportStartMonday.AddDays(daysToCheck).NextSunday().MinDate(endDate);
                // Reached once the range is used up, or at once when endDate falls before the
                // start Monday, giving an empty list.
                if (reportStartMonday > maxReportDate)
                {
                    break;
                }
                
                var r = await For<SessionSubsidy>()
                .FilterBy(string.Format("serviceID eq '{0}' {1} and (sessionReportStartDate ge '{2:yyyy-MM-dd}' and sessionReportStartDate le '{3:yyyy-MM-dd}')",
                    ServiceConfiguration.ServiceId,
                    string.IsNullOrWhiteSpace(enrolmentId) ? "" : "and enrolmentID eq '" + enrolmentId.Replace("'", "''") + "'",
                    reportStartMonday,
                    maxReportDate)
                    )
                    .Expand(expandTo)
                    .QueryAsync();
                
                resultList.AddRange(r);
                reportStartMonday = maxReportDate.AddDays(1);
                
            } while (totalDays > 0);

            return resultList.AsEnumerable();
        }
    }
}
