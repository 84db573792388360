using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// A person linked to a provider or service, with the roles held and the working with
    /// children checks (expand Roles and WWCC to get them).
    /// </summary>
    [CCSEntityDescription("personnel", Endpoint = "/rest/ccs/v2.0/personnel")]
    public class CCSPersonnel : CCSEntityBase
    {
        [JsonProperty("personID")]
        public string PersonId { get; set; }

        [JsonProperty("firstName")]
        public string FirstName { get; set; }

        [JsonProperty("middleName")]
        public string MiddleName { get; set; }

        [JsonProperty("lastName")]
        public string LastName { get; set; }

        [JsonProperty("Roles")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<PersonnelRole> Roles { get; set; } = new List<PersonnelRole>();

        [JsonProperty("WWCC")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<PersonnelWWCCDetails> WWCCDetails { get; set; } = new List<PersonnelWWCCDetails>();
    }
}
