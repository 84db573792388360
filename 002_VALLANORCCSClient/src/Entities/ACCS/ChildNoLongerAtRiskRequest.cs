using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// Tells the service that the child of a certificate is no longer at risk from a date.
    /// </summary>
    [CCSEntityDescription("childnolongeratrisk", Endpoint = "/rest/ccs/v3.0/accs/childnolongeratrisk")]
    public class ChildNoLongerAtRiskRequest : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("certificateID")]
        public string CertificateId { get; set; }

        [JsonProperty("dateNoLongerAtRisk")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime DateNoLongerAtRisk { get; set; }
    }
}
