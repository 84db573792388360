using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Debts
{
    /// <summary>
    /// An arrangement to pay a provider's debts by instalments (P2P, EvenAmountsPaymentPeriod) or
    /// by withholding from a service's payments (WHS, OffsettingArrangement*). The id and status
    /// are given by the service.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("alternativearrangements", Endpoint = "/rest/ccs/v1.0/debts/alternativearrangements")]
    public class AlternativePaymentArrangement : CCSEntityBase
    {
        [JsonProperty("alternativePaymentID")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string AlternativePaymentId { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("paymentArrangementType")]
        public string PaymentArrangementType { get; set; }

        [JsonProperty("arrangementStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ArrangementStartDate { get; set; }

        [JsonProperty("evenAmountsPaymentPeriod")]
        public string EvenAmountsPaymentPeriod { get; set; }

        [JsonProperty("offsettingArrangementServiceID")]
        public string OffsettingArrangementServiceId { get; set; }

        [JsonProperty("offsettingArrangementPercentage")]
        public string OffsettingArrangementPercentage { get; set; }

        [JsonProperty("status")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string Status { get; set; }
    }
}
