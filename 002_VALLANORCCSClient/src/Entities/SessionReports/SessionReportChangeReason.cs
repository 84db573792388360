using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.SessionReports
{
    /// <summary>
    /// A reason given for a change to a session report (see
    /// CCSConstants.SessionReportReasonsForChange).
    /// </summary>
    public sealed class SessionReportChangeReason
    {
        [JsonProperty("reason")]
        public string Reason { get; set; }

        [JsonProperty("timeStamp")]
        public DateTimeOffset TimeStamp { get; set; }
    }
}
