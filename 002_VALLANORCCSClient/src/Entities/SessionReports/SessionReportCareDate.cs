using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.SessionReports
{
    /// <summary>
    /// One session of care in a weekly session report: the day, the session times, the fee
    /// charged, whether the child was absent, and the times the child was signed in and out.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public sealed class SessionReportCareDate
    {
        [JsonProperty("date")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime Date { get; set; }

        [JsonProperty("startTime")]
        public TimeSpan StartTime { get; set; }

        [JsonProperty("endTime")]
        public TimeSpan EndTime { get; set; }

        [JsonProperty("amountCharged")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal AmountCharged { get; set; }

        [JsonProperty("isChildAbsent")]
        public bool IsChildAbsent { get; set; }

        [JsonProperty("sessionFeeDescription")]
        public string SessionFeeDescription { get; set; }

        [JsonProperty("Attendances")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SessionReportAttendance> Attendances { get; set; } = new List<SessionReportAttendance>();

        [JsonProperty("OtherSubsidies")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SessionReportOtherSubsidy> OtherSubsidies { get; set; } = new List<SessionReportOtherSubsidy>();
    }

    /// <summary>
    /// A time the child was signed in and out during a session.
    /// </summary>
    public sealed class SessionReportAttendance
    {
        [JsonProperty("timeIn")]
        public TimeSpan TimeIn { get; set; }

        [JsonProperty("timeOut")]
        public TimeSpan TimeOut { get; set; }
    }

    /// <summary>
    /// A part of the session fee charged to another subsidy.
    /// </summary>
    public sealed class SessionReportOtherSubsidy
    {
        [JsonProperty("amountCharged")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal AmountCharged { get; set; }
    }
}
