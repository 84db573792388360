/*
 * Maps a provider read from the providers endpoint, with a light summary of each of its services
 * that carries only an id and a name.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Provider
{
    /// <summary>
    /// A provider and (expand Service) its services.
    /// </summary>
    [CCSEntityDescription("providers", Endpoint = "/rest/ccs/v2.0/providers")]
    public class CCSProvider : CCSEntityBase
    {
        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        /// <summary>
        /// The JSON key is singular. Because the list starts empty, Services is not null when a
        /// reply has no Service key.
        /// </summary>
        [JsonProperty("Service")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<ServiceDetail> Services { get; set; } = new List<ServiceDetail>();
    }

    /// <summary>
    /// A service of a provider.
    /// </summary>
    public class ServiceDetail
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("serviceName")]
        public string Name { get; set; }
    }
}
