/*
 * Carries the yes-or-no declarations the provider makes for a person, sent inside
 * CCSPersonnelUpdate.
 */
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// The checks the provider declares it made for a person.
    /// </summary>
    public class PersonnelDeclarations
    {
        /// <summary>
        /// Every flag is a plain bool, so none can be null; an unset flag holds false and cannot
        /// express "not given".
        /// </summary>
        [JsonProperty("adverseEvents")]
        public bool AdverseEvents { get; set; }

        [JsonProperty("AFSA")]
        public bool AustralianFinancialSecurityAuthority { get; set; }

        [JsonProperty("ASIC")]
        public bool AustralianSecuritiesInvestmentsCommission { get; set; }

        [JsonProperty("policeCheck")]
        public bool PoliceCheck { get; set; }

        [JsonProperty("WWCC")]
        public bool WWCC { get; set; }
    }
}
