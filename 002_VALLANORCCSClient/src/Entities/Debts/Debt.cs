/*
 * Maps a debt read from the debts endpoint, with its amounts and due date.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Debts
{
    /// <summary>
    /// A debt raised against a provider (status: see CCSConstants.DebtStatuses).
    /// </summary>
    [CCSEntityDescription("debts", Endpoint = "/rest/ccs/v1.0/debts")]
    public class Debt : CCSEntityBase
    {
        [JsonProperty("debtID")]
        public string DebtId { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("status")]
        public string Status { get; set; }

        /// <summary>
        /// Both amounts use NumberJsonConverter without the extra true argument that the session
        /// report and enrolment session amounts pass.
        /// </summary>
        [JsonProperty("totalAmount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal TotalAmount { get; set; }

        [JsonProperty("outstandingBalance")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal OutstandingBalance { get; set; }

        /// <summary>
        /// Nullable, unlike the amounts, so it can hold no date at all.
        /// </summary>
        [JsonProperty("dueDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? DueDate { get; set; }
    }
}
