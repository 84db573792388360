/*
 * Holds one entry of SessionReport.Statuses: a status code, its text, a reason and the time it was
 * stamped, each bound to the JSON key in its attribute.
 */
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.SessionReports
{
    public sealed class SessionReportStatus
    {
        [JsonProperty("statusText")]
        public string StatusText { get; set; }

        [JsonProperty("timeStamp")]
        public DateTimeOffset TimeStamp { get; set; }

        [JsonProperty("status")]
        public string Status { get; set; }

        [JsonProperty("reason")]
        public string Reason { get; set; }
    }
}
