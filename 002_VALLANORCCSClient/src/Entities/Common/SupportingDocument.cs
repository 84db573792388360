using VALLANOR.CCS.Client.Converters;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Entities.Common
{
    /// <summary>
    /// A document sent in support of a record; Id is the record (certificate, determination,
    /// debt, person) it belongs to.
    /// </summary>
    public class SupportingDocument : CCSEntityBase
    {
        [JsonProperty("ID")]
        public string Id { get; set; }

        [JsonProperty("documentType")]
        public string DocumentType { get; set; }

        [JsonProperty("fileName")]
        public string FileName { get; set; }

        [JsonProperty("MIMEType")]
        public string MIMEType { get; set; }

        [JsonProperty("fileContent")]
        [JsonConverter(typeof(Base64ToBinaryJsonConverter))]
        public byte[] FileContent { get; set; }
    }
}
