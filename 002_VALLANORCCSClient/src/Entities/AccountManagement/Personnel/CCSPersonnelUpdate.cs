/*
 * Holds the body of a personnel add, update or removal, sent to the same endpoint that
 * CCSPersonnel is read from. Its WWCC, provider role and service role entries each carry their own
 * action, so one request can change several at once. Null references and null nullable values are
 * left out of the JSON, while value-typed properties are never dropped by that setting.
 */
using VALLANOR.CCS.Client.Converters;
using VALLANOR.CCS.Client.Entities.Common;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// Adds, updates or removes (RemovalReason and LastDayOfPerson) a person at the provider;
    /// roles, checks and documents are sent only when set.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("personnel", Endpoint = "/rest/ccs/v2.0/personnel")]
    public class CCSPersonnelUpdate : CCSEntityBase
    {
        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("personID")]
        public string PersonId { get; set; }

        [JsonProperty("firstName")]
        public string FirstName { get; set; }

        [JsonProperty("middleName")]
        public string MiddleName { get; set; }

        [JsonProperty("lastName")]
        public string LastName { get; set; }

        /// <summary>
        /// Not nullable, so the null-ignore setting never drops it, even on a removal; left unset
        /// it holds DateTime.MinValue.
        /// </summary>
        [JsonProperty("dateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime DateOfBirth { get; set; }

        [JsonProperty("phone")]
        public string Phone { get; set; }

        [JsonProperty("email")]
        public string Email { get; set; }

        [JsonProperty("PRODARANumber")]
        public string PRODARANumber { get; set; }

        /// <summary>
        /// Leave this, RemovalReasonText and LastDayOfPerson null for an add or update so that none
        /// of the three is sent.
        /// </summary>
        [JsonProperty("removalReason")]
        public string RemovalReason { get; set; }

        [JsonProperty("removalReasonText")]
        public string RemovalReasonText { get; set; }

        [JsonProperty("lastDayOfPerson")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? LastDayOfPerson { get; set; }

        /// <summary>
        /// Unlike CCSPersonnel, this list has no initializer and no ListResultJsonConverter, so a
        /// null list means the key is left out.
        /// </summary>
        [JsonProperty("WWCC")]
        public IList<PersonnelWWCCDetails> WWCCs { get; set; }

        [JsonProperty("ProviderRoles")]
        public IList<PersonnelRole> ProviderRoles { get; set; }

        [JsonProperty("ServiceRoles")]
        public IList<PersonnelServiceRoles> ServiceRoles { get; set; }

        /// <summary>
        /// PersonnelDeclarations has no null-ignore setting of its own, so once this is set all
        /// five flags go with it.
        /// </summary>
        [JsonProperty("Declaration")]
        public PersonnelDeclarations Declarations { get; set; }

        [JsonProperty("SupportingDocuments")]
        public IList<SupportingDocument> SupportingDocuments { get; set; }
    }
}
