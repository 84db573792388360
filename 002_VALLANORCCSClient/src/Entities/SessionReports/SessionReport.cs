/*
 * Describes a weekly session report for one enrolment at a service, exchanged with the
 * sessionreports endpoint in the class attribute. The amounts, end date, timestamps, lock flag,
 * statuses and change reasons are marked JsonPropertyBehaviours.ReadOnly and Action is marked
 * WriteOnly. The identifying fields, start date, reasons, flags and care sessions carry no mark.
 * The JsonObject setting skips properties whose value is null, so unset reason strings and a null
 * due date are left out.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.SessionReports
{
    /// <summary>
    /// Describes a Session Report
    /// </summary>
    [JsonObject(ItemNullValueHandling = NullValueHandling.Ignore)]
    [CCSEntityDescription("sessionreports", Endpoint = "/rest/ccs/v2.0/sessionreports")]
    public sealed class SessionReport : CCSEntityBase
    {
        [JsonProperty("feeReductionAmount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public decimal FeeReductionAmount { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("enrolmentID")]
        public string EnrolmentId { get; set; }

        [JsonProperty("feeReductionWithdrawalAmount")]
        [JsonConverter(typeof(NumberJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public decimal FeeReductionWithdrawalAmount { get; set; }

        [JsonProperty("isFeeReductionAmountReduced")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public bool IsFeeReductionAmountReduced { get; set; }

        [JsonProperty("sessionReportStartDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        public DateTime SessionReportStartDate { get; set; }

        [JsonProperty("sessionReportEndDate")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTime SessionReportEndDate { get; set; }

        /// <summary>
        /// This is the only property marked WriteOnly, and a null Action is skipped because of the
        /// class-level null setting.
        /// </summary>
        [JsonProperty("action")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.WriteOnly)]
        public string Action { get; set; }

        [JsonProperty("reasonForChange")]
        public string ReasonForChange { get; set; }
              
        [JsonProperty("reasonForLateChange")]
        public string ReasonForLateChange { get; set; }

        [JsonProperty("reasonForNoChange")]
        public string ReasonForNoChange { get; set; }

        [JsonProperty("isNoCareProvided")]
        public bool IsNoCareProvided { get; set; }

        [JsonProperty("includeHistory")]
        public bool IncludeHistory { get; set; }

      
        [JsonProperty("updatedDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset UpdatedDateTime { get; set; }


        [JsonProperty("initialSubmittedDateTime")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTimeOffset InitialSubmittedDateTime { get; set; }        

        /// <summary>
        /// This is the only nullable date, so it alone can be skipped when unset under the
        /// class-level null setting. The other DateTime values hold DateTime.MinValue if never set.
        /// </summary>
        [JsonProperty("responseDueDate204C")]
        [JsonConverter(typeof(DateTimeJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public DateTime? ResponseDueDate204C { get; set; }


        /// <summary>
        /// The type is string rather than bool, so the value is kept as the text that was received.
        /// </summary>
        [JsonProperty("isSessionReportLocked")]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public string IsSessionReportLocked { get; set; }


        /// <summary>
        /// Statuses, ChangeReasons and SessionOfCares start as empty lists and are read through
        /// ListResultJsonConverter, so they stay non-null when their keys are missing.
        /// </summary>
        [JsonProperty("Statuses")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public IList<SessionReportStatus> Statuses { get; set; } = new List<SessionReportStatus>();


        [JsonProperty("ChangeReasons")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        [JsonPropertyBehaviour(JsonPropertyBehaviours.ReadOnly)]
        public IList<SessionReportChangeReason> ChangeReasons { get; set; } = new List<SessionReportChangeReason>();


        /// <summary>
        /// Unlike Statuses and ChangeReasons, the care sessions carry no behaviour mark.
        /// </summary>
        [JsonProperty("SessionOfCares")]
        [JsonConverter(typeof(ListResultJsonConverter))]
        public IList<SessionReportCareDate> SessionOfCares { get; set; } = new List<SessionReportCareDate>();
    }
}
