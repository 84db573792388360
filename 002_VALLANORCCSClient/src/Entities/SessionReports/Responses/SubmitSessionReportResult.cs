/*
 * Identifies a submitted session report by its service, enrolment and start week, plus the time it
 * was first submitted. SessionReportSubmissionResponse also builds one of these from the request
 * when a submission fails.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.SessionReports.Responses
{
    /// <summary>
    /// Represents the result of the Session Report
    /// </summary>
    public sealed class SubmitSessionReportResult
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("sessionReportStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ReportStartDate { get; set; }

        [JsonProperty("initialSubmittedDateTime")]
        public DateTimeOffset InitialSubmittedDate { get; set; }
    }
}
