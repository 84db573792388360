/*
 * Maps a subsidy calculation for one enrolment's report week, read from the session subsidies
 * endpoint. It holds the week's totals and, for each session of care, each entitlement paid.
 * ServiceId and EnrolmentId use the same JSON keys as Enrolment, so a subsidy can be matched to
 * its enrolment. The nested classes are not entities, so only the outer record gets
 * CCSEntityBase's JSON comparison.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.SessionSubsidies
{
    /// <summary>
    /// The subsidy worked out for one enrolment's weekly session report.
    /// </summary>
    [CCSEntityDescription("sessionsubsidies", Endpoint = "/rest/ccs/v2.0/sessionsubsidies")]
    public sealed class SessionSubsidy : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        /// <summary>
        /// Read as a date through DateTimeJsonConverter, while InitialSubmittedDateTime below has
        /// no converter and keeps its time and offset as a DateTimeOffset.
        /// </summary>
        [JsonProperty("sessionReportStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime SessionReportStartDate { get; set; }

        [JsonProperty("initialSubmittedDateTime")]
        public DateTimeOffset InitialSubmittedDateTime { get; set; }

        /// <summary>
        /// The week totals use NumberJsonConverter without the extra true argument that the session
        /// report amounts pass.
        /// </summary>
        [JsonProperty("weeklyFeeChargedByService")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal WeeklyFeeChargedByService { get; set; }

        [JsonProperty("weeklyHoursInCare")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal WeeklyHoursInCare { get; set; }

        [JsonProperty("weeklySubsidisedHours")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal WeeklySubsidisedHours { get; set; }

        /// <summary>
        /// Starts empty, so a reply without SessionOfCares leaves an empty list rather than null.
        /// </summary>
        [JsonProperty("SessionOfCares")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SessionSubsidyCareDate> SessionOfCares { get; set; } = new List<SessionSubsidyCareDate>();
    }

    /// <summary>
    /// One session of care of the week and the subsidy paid for it.
    /// </summary>
    public sealed class SessionSubsidyCareDate
    {
        [JsonProperty("date")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime Date { get; set; }

        [JsonProperty("startTime")]
        public TimeSpan StartTime { get; set; }

        [JsonProperty("endTime")]
        public TimeSpan EndTime { get; set; }

        /// <summary>
        /// Also starts empty. One session can list several entitlements, for example one CCS amount
        /// and one ACCS amount.
        /// </summary>
        [JsonProperty("Entitlements")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SessionSubsidyEntitlement> Entitlements { get; set; } = new List<SessionSubsidyEntitlement>();
    }

    /// <summary>
    /// An amount of subsidy (Type CCS or ACCS) and who receives it (Recipient SERVIC or INDIVI).
    /// </summary>
    public sealed class SessionSubsidyEntitlement
    {
        [JsonProperty("type")]
        public string Type { get; set; }

        [JsonProperty("amount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal Amount { get; set; }

        [JsonProperty("recipient")]
        public string Recipient { get; set; }
    }
}
