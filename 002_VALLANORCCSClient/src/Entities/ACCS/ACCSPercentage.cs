/*
 * Holds the ACCS percentage returned for a child at a service. The child is identified by CRN and
 * date of birth, the same pair that ACCSPercentageDataFilter sends.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// The ACCS percentage that applies to a child at a service.
    /// </summary>
    [CCSEntityDescription("percentage", Endpoint = "/rest/ccs/v3.0/accs/percentage")]
    public class ACCSPercentage : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("childCRN")]
        public string ChildCRN { get; set; }

        [JsonProperty("childDateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? ChildDateOfBirth { get; set; }

        /// <summary>
        /// NumberJsonConverter accepts a number or text, e.g. "85.5" reads as 85.5m, and null or
        /// empty text reads as 0.
        /// </summary>
        [JsonProperty("ACCSPercentage")]
        [JsonConverter(typeof(NumberJsonConverter))]
        public decimal Percentage { get; set; }
    }
}
