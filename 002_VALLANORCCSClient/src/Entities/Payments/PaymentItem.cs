/*
 * Describes one line of a payment: the enrolment and session week it relates to, its document,
 * line and sub-line numbers, posting date, transaction codes, GST code, amount and status. It has
 * no endpoint attribute and does not derive from CCSEntityBase; in this code it is reached only
 * through Payment.Items.
 */
using Newtonsoft.Json;
using VALLANOR.CCS.Client.Converters;
using System;

namespace VALLANOR.CCS.Client.Entities.Payments
{
    /// <summary>
    /// Describes an Item in a Payment
    /// </summary>
    public sealed class PaymentItem
    {
        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("sessionReportStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime SessionReportStartDate { get; set; }

        [JsonProperty("documentNumber")]
        public string DocumentNumber { get; set; }

        [JsonProperty("lineItemNumber")]
        public string LineItemNumber { get; set; }

        [JsonProperty("postingDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime PostingDate { get; set; }

        [JsonProperty("fiscalYearPaymentRequested")]
        public string FiscalYearPaymentRequested { get; set; }

        [JsonProperty("mainTransactionCode")]
        public string MainTransactionCode { get; set; }

        [JsonProperty("subTransactionCode")]
        public string SubTransactionCode { get; set; }

        [JsonProperty("GSTcode")]
        public string GSTcode { get; set; }

        /// <summary>
        /// This amount is read through NumberJsonConverter, as Payment.TotalAmount is, and the two
        /// dates here likewise use DateTimeJsonConverter.
        /// </summary>
        [JsonProperty("amount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal Amount { get; set; }

        [JsonProperty("subLineItemNumber")]
        public string SubLineItemNumber { get; set; }

        [JsonProperty("status")]
        public string Status { get; set; }
    }
}
