/*
 * Maps a child wellbeing determination to and from the service's JSON, leaving null members out
 * when writing. The dates go through DateTimeJsonConverter except LastUpdatedOn, which keeps its
 * full timestamp. Supporting documents use ListResultJsonConverter, so they are read wrapped or
 * plain and written as a plain array.
 */
using VALLANOR.CCS.Client.Converters;
using VALLANOR.CCS.Client.Entities.Common;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// An application for (and the decision on) a child wellbeing determination. DeterminationId,
    /// Status and the dates of submission and update are given by the service.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("determinations", Endpoint = "/rest/ccs/v3.0/accs/determinations")]
    public class ACCSDetermination : CCSEntityBase
    {
        /// <summary>
        /// Marked ReadOnly through JsonPropertyBehaviour, like Status and the two timestamps below.
        /// </summary>
        [JsonProperty("determinationID")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string DeterminationId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("childCRN")]
        public string ChildCRN { get; set; }

        [JsonProperty("childFirstName")]
        public string ChildFirstName { get; set; }

        [JsonProperty("childLastName")]
        public string ChildLastName { get; set; }

        /// <summary>
        /// Non-nullable, so a missing date reads as DateTime.MinValue and an unset one is still
        /// written.
        /// </summary>
        [JsonProperty("childDateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ChildDateOfBirth { get; set; }

        [JsonProperty("determinationStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime DeterminationStartDate { get; set; }

        [JsonProperty("weeksAtRisk")]
        public int WeeksAtRisk { get; set; }

        [JsonProperty("status")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string Status { get; set; }

        /// <summary>
        /// Unlike the certificate's submission time, this value goes through DateTimeJsonConverter.
        /// A reply such as 2020-03-01T09:30+10:00 keeps 09:30 but loses the offset, and an empty
        /// value reads as DateTime.MinValue. Being non-nullable, it is always written, as a date
        /// only.
        /// </summary>
        [JsonProperty("submittedDateTime")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTime DeterminationSubmittedOn { get; set; }

        /// <summary>
        /// No converter, so the offset from the reply is kept.
        /// </summary>
        [JsonProperty("lastUpdatedDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset? LastUpdatedOn { get; set; }

        /// <summary>
        /// Starts as an empty list, so a new instance writes [] instead of omitting the member.
        /// </summary>
        [JsonProperty("SupportingDocuments")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SupportingDocument> SupportingDocuments { get; set; } = new List<SupportingDocument>();
    }
}
