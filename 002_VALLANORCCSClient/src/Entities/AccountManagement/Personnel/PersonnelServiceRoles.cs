/*
 * Groups a person's role changes by service, for CCSPersonnelUpdate.ServiceRoles.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// The roles a person holds at one service.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public class PersonnelServiceRoles
    {
        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("action")]
        public string Action { get; set; }

        [JsonProperty("email")]
        public string Email { get; set; }

        [JsonProperty("phone")]
        public string Phone { get; set; }

        [JsonProperty("Roles")]
        public IList<PersonnelRole> Roles { get; set; }

        /// <summary>
        /// Sets only the service id and roles, so Action, Email and Phone stay null and are not
        /// sent unless set afterwards. The roles list is stored as the same reference and is not
        /// copied.
        /// </summary>
        public static PersonnelServiceRoles Create(string serviceId, IList<PersonnelRole> roles)
        {
            return new PersonnelServiceRoles { ServiceId = serviceId, Roles = roles };
        }
    }
}
