/*
 * The request body for cancelling a certificate. It has no CCSEntityDescription, so it carries no
 * endpoint of its own.
 */
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// The body that cancels a certificate.
    /// </summary>
    public class CancelCertificateRequest : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        /// <summary>
        /// A non-nullable bool, so it is always sent, as false unless set.
        /// </summary>
        [JsonProperty("declarationGiven")]
        public bool DeclarationGiven { get; set; }

        [JsonProperty("reasonForCancellation")]
        public string ReasonForCancellation { get; set; }
    }
}
