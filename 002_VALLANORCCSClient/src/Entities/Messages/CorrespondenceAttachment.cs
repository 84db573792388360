/*
 * Carries a correspondence attachment for the provider and service named in it, with the file
 * content held as a byte array read through Base64ToBinaryJsonConverter.
 */
using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Entities.Messages
{
    /// <summary>
    /// Represents correspondence Attachement
    /// </summary>
    [CCSEntityDescription("correspondence", Endpoint = "/rest/ccs/v2.0/messages/correspondence")]
    public sealed class CorrespondenceAttachment : CCSEntityBase
    {
        #region -- Properties --

        /// <summary>
        /// The JSON key is spelled differently from the property name, and binding goes by the key,
        /// so the key must keep the payload's spelling.
        /// </summary>
        [JsonProperty("attachementsSize")]
        public long AttachmentSize { get; set; }

        [JsonProperty("providerID")]
        public string ProviderId { get; set; }

        [JsonProperty("serviceID")]
        public string ServiceId { get; set; }
    
        [JsonProperty("attachmentContent")]
        [JsonConverter(typeof(Base64ToBinaryJsonConverter))]
        public byte[] AttachmentContent { get; set; }


        #endregion
    }
}
