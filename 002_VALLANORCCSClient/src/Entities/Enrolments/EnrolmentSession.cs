/*
 * Describes one line of an Enrolment's Sessions list; which fields matter depends on SessionType.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Enrolments
{
    /// <summary>
    /// A routine (ROUTIN: day, start and end time) or casual (CASUAL: description) session of an
    /// enrolment.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public class EnrolmentSession
    {
        [JsonProperty("sessionType")]
        public string SessionType { get; set; }

        /// <summary>
        /// Nullable and dropped when null, unlike the times and amounts below.
        /// </summary>
        [JsonProperty("cycleWeekNumber")]
        public int? CycleWeekNumber { get; set; }

        [JsonProperty("sessionUnitOfMeasure")]
        public string SessionUnitOfMeasure { get; set; }

        [JsonProperty("sessionDay")]
        public string SessionDay { get; set; }

        /// <summary>
        /// StartTime and EndTime are not nullable, so the null-ignore setting never drops them. A
        /// casual session still carries both, as TimeSpan.Zero when unset.
        /// </summary>
        [JsonProperty("startTime")]
        public TimeSpan StartTime { get; set; }

        [JsonProperty("endTime")]
        public TimeSpan EndTime { get; set; }

        [JsonProperty("casualSessionDescription")]
        public string CasualSessionDescription { get; set; }

        /// <summary>
        /// Both amounts pass true to NumberJsonConverter and are never null; unset, they are 0.
        /// </summary>
        [JsonProperty("hoursInCasualSession")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal HoursInCasualSession { get; set; }

        [JsonProperty("standardAmount")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal StandardAmount { get; set; }
    }
}
