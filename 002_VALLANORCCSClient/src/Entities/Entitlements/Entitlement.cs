/*
 * Maps an entitlement record for the entitlements endpoint named in the class attribute onto typed
 * properties. Each property binds to the JSON key in its JsonProperty attribute, so that key, not
 * the property name, must match the payload. Only the entitlement date and the preschool exemption
 * flag go through custom converters; the other numbers and flags use Newtonsoft's default parsing.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Entitlements
{
    /// <summary>
    /// Describes an Entitlement
    /// </summary>
    [CCSEntityDescription("entitlements", Endpoint = "/rest/ccs/v2.0/entitlements")]
    public class Entitlement : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("CCSPercentage")]
        public decimal CcsPercentage { get; set; }

        [JsonProperty("CCSTotalHoursPerFortnight")]
        public int CcsTotalHoursPerFortnight { get; set; }

        [JsonProperty("apportionedHoursPerFortnight")]
        public int ApportionedHoursPerFortnight { get; set; }

        [JsonProperty("ACCSHourlyRateCapIncreasePercentage")]
        public decimal AccsHourlyRateCapIncreasePercentage { get; set; }

        [JsonProperty("annualCapReached")]
        public bool AnnualCapReached { get; set; }

        [JsonProperty("absenceCount")]
        public int AbsenceCount { get; set; }

        [JsonProperty("CCSWithholdingPercentage")]
        public decimal CcsWithholdingPercentage { get; set; }

        [JsonProperty("dateOfEntitlement")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime DateOfEntitlement { get; set; }

        /// <summary>
        /// Unlike AnnualCapReached, this flag is read through BooleanJsonConverter rather than
        /// through default bool parsing.
        /// </summary>
        [JsonProperty("preschoolExemption")]
        [JsonConverter(typeof(BooleanJsonConverter))]
        public bool PreschoolExemption { get; set; }
    }
}
