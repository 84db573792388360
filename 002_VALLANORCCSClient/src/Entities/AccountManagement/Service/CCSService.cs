/*
 * Maps one service read from the services endpoint and links it to its provider through
 * ProviderId. Unlike ServiceDetail, it derives from CCSEntityBase and so compares by its JSON.
 */
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Service
{
    /// <summary>
    /// A service of a provider.
    /// </summary>
    [CCSEntityDescription("services", Endpoint = "/rest/ccs/v2.0/services")]
    public class CCSService : CCSEntityBase
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("serviceName")]
        public string ServiceName { get; set; }
    }
}
