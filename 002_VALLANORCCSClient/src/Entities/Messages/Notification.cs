/*
 * Represents one notification from the messages endpoint in the class attribute, with its time,
 * provider, service, source, type, subject, body and any error codes, each bound to the JSON key
 * in its attribute.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.Entities.Messages    
{
    /// <summary>
    /// Represents a notification
    /// </summary>
    [CCSEntityDescription("notifications", Endpoint = "/rest/ccs/v2.0/messages/notifications")]
    public sealed class Notification : CCSEntityBase
    {
        [JsonProperty("dateTime")]
        public DateTimeOffset DateTime { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("source")]
        public string Source { get; set; }

        [JsonProperty("sourceID")]
        public string SourceId { get; set; }

        [JsonProperty("type")]
        public string Type { get; set; }

        [JsonProperty("body")]
        public string Body { get; set; }

        [JsonProperty("subject")]
        public string Subject { get; set; }

        /// <summary>
        /// Starts as an empty list, so it is non-null when the payload has no ErrorCodes key; when
        /// the key is present, the value goes through ErrorCodesToStringListJsonConverter.
        /// </summary>
        [JsonProperty("ErrorCodes")]
        [JsonConverter(typeof(ErrorCodesToStringListJsonConverter))]
        public IList<string> ErrorCodes { get; set; } = new List<string>();
    }
}
