/*
 * Maps an enrolment both as sent to and as read from the enrolments endpoint. The child, the
 * individual, the signing party and the usual educator are flat prefixed fields, while the status
 * history and sessions are lists of EnrolmentStatus and EnrolmentSession. Nulls are left out of
 * the JSON, so a submission carries only what was set; value-typed fields are never dropped by
 * that setting. Fields marked ReadOnly hold what the service reports back, such as the occurrence
 * number, status and timestamps.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.Enrolments
{
    /// <summary>
    /// An enrolment (arrangement) of a child at a service. EnrolmentId, OccurrenceNumber and the
    /// statuses are given by the service.
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("enrolments", Endpoint = "/rest/ccs/v2.0/enrolments")]
    public class Enrolment : CCSEntityBase
    {
        /// <summary>
        /// Not marked ReadOnly, so an id that is set gets sent; left null on a new enrolment, it is
        /// dropped.
        /// </summary>
        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("occurrenceNumber")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public int? OccurrenceNumber { get; set; }

        [JsonProperty("noticeType")]
        public string NoticeType { get; set; }

        [JsonProperty("lateSubmissionReason")]
        public string LateSubmissionReason { get; set; }

        /// <summary>
        /// Nullable, so it is left out when null.
        /// </summary>
        [JsonProperty("dateOfEvent")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? DateOfEvent { get; set; }

        [JsonProperty("arrangementType")]
        public string ArrangementType { get; set; }

        [JsonProperty("reasonForPEA")]
        public string ReasonForPEA { get; set; }

        /// <summary>
        /// The only date here that is not nullable, so it is never dropped by the null-ignore
        /// setting; left unset it holds DateTime.MinValue.
        /// </summary>
        [JsonProperty("arrangementStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime ArrangementStartDate { get; set; }

        /// <summary>
        /// Can be sent, unlike EnrolmentEndDate below, which is the separate read-only end date.
        /// </summary>
        [JsonProperty("arrangementEndDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? ArrangementEndDate { get; set; }

        [JsonProperty("enrolmentEndDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTime? EnrolmentEndDate { get; set; }

        [JsonProperty("childCRN")]
        public string ChildCrn { get; set; }

        [JsonProperty("childFirstName")]
        public string ChildFirstName { get; set; }

        [JsonProperty("childLastName")]
        public string ChildLastName { get; set; }

        [JsonProperty("childDateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? ChildDateOfBirth { get; set; }

        /// <summary>
        /// A plain bool, so it is never null and holds false when unset.
        /// </summary>
        [JsonProperty("isChildInStateCare")]
        public bool IsChildInStateCare { get; set; }

        [JsonProperty("individualCRN")]
        public string IndividualCrn { get; set; }

        [JsonProperty("individualFirstName")]
        public string IndividualFirstName { get; set; }

        [JsonProperty("individualLastName")]
        public string IndividualLastName { get; set; }

        [JsonProperty("individualDateOfBirth")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime? IndividualDateOfBirth { get; set; }

        /// <summary>
        /// The signing party fields are nullable strings, so whichever of the individual names or
        /// the organisation name is left null is not sent.
        /// </summary>
        [JsonProperty("signingPartyIndividualFirstName")]
        public string SigningPartyIndividualFirstName { get; set; }

        [JsonProperty("signingPartyIndividualLastName")]
        public string SigningPartyIndividualLastName { get; set; }

        [JsonProperty("signingPartyOrganisationName")]
        public string SigningPartyOrganisationName { get; set; }

        /// <summary>
        /// The usual educator id and address fields follow the same rule: any left null are
        /// omitted.
        /// </summary>
        [JsonProperty("usualEducatorPersonID")]
        public string UsualEducatorPersonId { get; set; }

        [JsonProperty("usualEducatorAddressLine1")]
        public string UsualEducatorAddressLine1 { get; set; }

        [JsonProperty("usualEducatorAddressLine2")]
        public string UsualEducatorAddressLine2 { get; set; }

        [JsonProperty("usualEducatorAddressSuburb")]
        public string UsualEducatorAddressSuburb { get; set; }

        [JsonProperty("usualEducatorAddressState")]
        public string UsualEducatorAddressState { get; set; }

        [JsonProperty("usualEducatorAddressPostCode")]
        public string UsualEducatorAddressPostCode { get; set; }

        [JsonProperty("sessionIndicator")]
        public string SessionIndicator { get; set; }

        /// <summary>
        /// Nullable and dropped when null; each EnrolmentSession carries its own CycleWeekNumber.
        /// </summary>
        [JsonProperty("numberOfWeeksCycle")]
        public int? NumberOfWeeksCycle { get; set; }

        /// <summary>
        /// A read-only bool that is not nullable, so it holds false when a reply omits it.
        /// </summary>
        [JsonProperty("isRecordOverwritten")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public bool IsRecordOverwritten { get; set; }

        [JsonProperty("status")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string Status { get; set; }

        [JsonProperty("reasonCode")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string ReasonCode { get; set; }

        /// <summary>
        /// Has no DateTimeJsonConverter, unlike the date fields, so the DateTimeOffset keeps its
        /// time and its offset.
        /// </summary>
        [JsonProperty("createdDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset? CreatedDateTime { get; set; }

        [JsonProperty("lastUpdatedDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset? LastUpdatedDateTime { get; set; }

        /// <summary>
        /// Starts empty, so it is not null after construction and the null-ignore setting does not
        /// drop it.
        /// </summary>
        [JsonProperty("Statuses")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public IList<EnrolmentStatus> Statuses { get; set; } = new List<EnrolmentStatus>();

        /// <summary>
        /// Also starts empty; unlike Statuses, it is not marked ReadOnly.
        /// </summary>
        [JsonProperty("Sessions")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<EnrolmentSession> Sessions { get; set; } = new List<EnrolmentSession>();
    }
}
