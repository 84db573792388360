using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Enrolments
{
    /// <summary>
    /// One entry in an enrolment's status history.
    /// </summary>
    public class EnrolmentStatus
    {
        [JsonProperty("status")]
        public string Status { get; set; }

        [JsonProperty("reason")]
        public string Reason { get; set; }

        [JsonProperty("timeStamp")]
        public DateTimeOffset TimeStamp { get; set; }
    }
}
