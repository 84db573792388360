/*
 * Describes one role and is used in two places: the Roles list read with CCSPersonnel, and the
 * provider and service role lists sent with CCSPersonnelUpdate.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// A role a person holds (type: see CCSConstants.PersonnelRoles); Action (01 add, 02 update,
    /// 03 remove) is sent with a change.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    public class PersonnelRole
    {
        [JsonProperty("action")]
        public string Action { get; set; }

        [JsonProperty("type")]
        public string Type { get; set; }

        [JsonProperty("position")]
        public string Position { get; set; }

        [JsonProperty("positionText")]
        public string PositionText { get; set; }

        /// <summary>
        /// StartDate and EndDate are not nullable, so the null-ignore setting never drops them,
        /// even on a removal. An unset EndDate holds DateTime.MinValue.
        /// </summary>
        [JsonProperty("startDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime StartDate { get; set; }

        [JsonProperty("endDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime EndDate { get; set; }

        /// <summary>
        /// Contact details for this one role; each is left out of the JSON when null.
        /// </summary>
        [JsonProperty("email")]
        public string Email { get; set; }

        [JsonProperty("phone")]
        public string Phone { get; set; }
    }
}
