using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// The state or territory body that was told of the child at risk (type: see
    /// CCSConstants.ChildWellbeingBodyTypes), sent as an update to a certificate.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public class StateTerritoryBodyUpdate : CCSEntityBase
    {
        [JsonProperty("stateTerritoryBodyType")]
        public string BodyType { get; set; }

        [JsonProperty("stateTerritoryBodyName")]
        public string OrganisationName { get; set; }

        [JsonProperty("dateNotified")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? DateNotified { get; set; }
    }
}
