/*
 * Describes one check card, read in CCSPersonnel.WWCCDetails and sent with an action in
 * CCSPersonnelUpdate.WWCCs.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// A working with children check card of a person.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public class PersonnelWWCCDetails
    {
        [JsonProperty("action")]
        public string Action { get; set; }

        [JsonProperty("cardNumber")]
        public string CardNumber { get; set; }

        [JsonProperty("issuingState")]
        public string IssuingState { get; set; }

        /// <summary>
        /// Not nullable, so the null-ignore setting never drops it, even when the action removes
        /// the card; unset, it holds DateTime.MinValue.
        /// </summary>
        [JsonProperty("expiryDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ExpiryDate { get; set; }
    }
}
