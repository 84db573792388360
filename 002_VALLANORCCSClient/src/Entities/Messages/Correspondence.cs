/*
 * Holds one correspondence entry from the messages endpoint named in the class attribute: when it
 * was sent, the provider and service it concerns, its subject, and the link, size and MIME type of
 * its document, each bound to the JSON key in its attribute.
 */
using Newtonsoft.Json;
using System;

namespace VALLANOR.CCS.Client.Entities.Messages
{
    /// <summary>
    /// Represents a correspondence
    /// </summary>
    [CCSEntityDescription("correspondences", Endpoint = "/rest/ccs/v2.0/messages/correspondences")]
    public sealed class Correspondence : CCSEntityBase
    {
        public string GenerateLink()
        {
            return null;
        }

        #region -- Properties --

        [JsonProperty("dateTime")]
        public DateTimeOffset DateTime { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }

        [JsonProperty("subject")]
        public string Subject { get; set; }

        [JsonProperty("link")]
        public string Link { get; set; }

        [JsonProperty("size")]
        public string Size { get; set; }

        [JsonProperty("MIMEType")]
        public string MimeType { get; set; }


        #endregion
    }
}
