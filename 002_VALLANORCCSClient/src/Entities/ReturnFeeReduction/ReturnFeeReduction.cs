/*
 * Describes a return fee reduction for one enrolment and session week, for the v1.0 endpoint in
 * the class attribute, while the other entities use v2.0 endpoints. The service ID and the
 * reduction ID are marked JsonPropertyBehaviours.ReadOnly, and the three amounts pass true to
 * NumberJsonConverter.
 */
using Newtonsoft.Json;
using VALLANOR.CCS.Client.Converters;
using System;

namespace VALLANOR.CCS.Client.Entities.ReturnFeeReduction
{
    /// <summary>
    /// Describes a Return Fee Reduction
    /// </summary>
    [CCSEntityDescription("returnfeereductions", Endpoint = "/rest/ccs/v1.0/returnfeereductions")]
    public class ReturnFeeReduction : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("sessionReportStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime SessionReportStartDate { get; set; }

        [JsonProperty("returnFeeReductionID")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string ReturnFeeReductionId { get; set; }

        /// <summary>
        /// The three amount properties have shorter names than their JSON keys. This one binds to
        /// totalFeeReductionAmountForWeek and the next two to keys naming the individual, so match
        /// payloads by key rather than by property name.
        /// </summary>
        [JsonProperty("totalFeeReductionAmountForWeek")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal TotalFeeReductionAmount { get; set; }

        [JsonProperty("amountPassedOnToIndividual")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal AmountPassedOn { get; set; }

        [JsonProperty("amountNotPassedOnToIndividual")]
        [JsonConverter(typeof(NumberJsonConverter), true)]
        public decimal AmountNotPassedOn { get; set; }

        [JsonProperty("returnFeeReductionReason")]
        public string Reason { get; set; }
    }
}
