/*
 * Maps a child wellbeing certificate to and from the service's JSON, leaving null members out when
 * writing. The two dates go through DateTimeJsonConverter. The risk reasons and documents go
 * through ListResultJsonConverter, so they are read from a results wrapper or a plain array and
 * written as plain arrays. RiskReason holds one reason per list entry.
 */
using VALLANOR.CCS.Client.Converters;
using VALLANOR.CCS.Client.Entities.Common;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// A child wellbeing certificate given by a service for a child at risk. CertificateId, Status
    /// and SubmissionDateTime are given by the service.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("certificates", Endpoint = "/rest/ccs/v3.0/accs/certificates")]
    public class ACCSCertificate : CCSEntityBase
    {
        [JsonProperty("certificateID")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string CertificateId { get; set; }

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
        /// Non-nullable, so a null or empty date in a reply reads as DateTime.MinValue. The value
        /// is never null, so it is always written, as a date with no time.
        /// </summary>
        [JsonProperty("childDateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ChildDateOfBirth { get; set; }

        [JsonProperty("certificateStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime CertificateStartDate { get; set; }

        /// <summary>
        /// Non-nullable int and bool are never skipped as null, so unset values are sent as 0 and
        /// false.
        /// </summary>
        [JsonProperty("weeksAtRisk")]
        public int WeeksAtRisk { get; set; }

        [JsonProperty("isEvidenceHeld")]
        public bool IsEvidenceHeld { get; set; }

        [JsonProperty("status")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string Status { get; set; }

        /// <summary>
        /// No converter is set here, so the full timestamp and its offset are kept, unlike the
        /// date-only fields above.
        /// </summary>
        [JsonProperty("submissionDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset? SubmissionDateTime { get; set; }

        /// <summary>
        /// Starts as an empty list, so an instance built in code writes [] rather than leaving the
        /// member out.
        /// </summary>
        [JsonProperty("RiskReasons")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<RiskReason> RiskReasons { get; set; } = new List<RiskReason>();

        [JsonProperty("SupportingDocuments")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SupportingDocument> SupportingDocuments { get; set; } = new List<SupportingDocument>();
    }

    /// <summary>
    /// A reason the child is at risk (see CCSConstants.ChildWellbeingRiskReasons).
    /// </summary>
    public class RiskReason
    {
        /// <summary>
        /// Each reason is its own object in the list, e.g. {"riskReason":"..."}.
        /// </summary>
        [JsonProperty("riskReason")]
        public string Reason { get; set; }
    }
}
