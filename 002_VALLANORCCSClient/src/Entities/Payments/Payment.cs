/*
 * Represents one payment from the payments endpoint in the class attribute, with its clearing
 * document, total, bank details and the line items it pays. Payments are ordered by clearing
 * document number through CompareTo, and both the total and each item amount are read through
 * NumberJsonConverter.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.Payments
{
    /// <summary>
    /// Describes a Payment
    /// </summary>    
    [CCSEntityDescription("payments", Endpoint = "/rest/ccs/v2.0/payments")]
    public class Payment : CCSEntityBase
    {
        /// <summary>
        /// Compares clearing document numbers ordinally, one character code at a time, so "A10"
        /// sorts before "A9" because '1' is below '9'. If obj is not a Payment, the other side
        /// becomes null, and any non-null number sorts after it.
        /// </summary>
        public override int CompareTo(object obj) => 
            string.Compare(ClearingDocumentNumber, (obj as Payment)?.ClearingDocumentNumber, StringComparison.Ordinal);


        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("serviceName")]
        public string ServiceName { get; set; }

        [JsonProperty("clearingDocumentNumber")]
        public string ClearingDocumentNumber { get; set; }

        [JsonProperty("clearingDocumentDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ClearingDocumentDate { get; set; }

        [JsonProperty("paymentFiscalYear")]
        public string PaymentFiscalYear { get; set; }

        [JsonProperty("totalAmount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal TotalAmount { get; set; }

        [JsonProperty("paymentBSB")]
        public string PaymentBSB { get; set; }

        [JsonProperty("paymentAccountNumber")]
        public string PaymentAccountNumber { get; set; }

        [JsonProperty("paymentAccountName")]
        public string PaymentAccountName { get; set; }

        [JsonProperty("clearingReason")]
        public string ClearingReason { get; set; }

        /// <summary>
        /// Starts as an empty list, so Items is non-null even when the payload has no Items key.
        /// </summary>
        [JsonProperty("Items")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<PaymentItem> Items { get; set; } = new List<PaymentItem>();
    }
}
