/*
 * Carries a session report withdrawal. With opt-in serialization, only the service ID and the two
 * reason strings reach JSON.
 */
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.SessionReports
{
    /// <summary>
    /// Describes the withdrawal of a Session Report
    /// </summary>
    [JsonObject(MemberSerialization.OptIn)]
    public class WithdrawSessionReport : CCSEntityBase
    {
        /// <summary>
        /// ReportStartDate and EnrolmentId have no JsonProperty, so opt-in mode never writes or
        /// reads them, and they are set and read only in code.
        /// </summary>
        public DateTime ReportStartDate { get; set; }

        public string EnrolmentId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("withdrawReason")]
        public string Reason { get; set; }

        [JsonProperty("reasonForLateWithdrawal")]
        public string ReasonForLateWithdrawal { get; set; }
    }
}
