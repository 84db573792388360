/*
 * Converts byte[] properties to base64 text on write and back on read. A null array is written as
 * JSON null.
 */
using System;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// File content travels as base64 text; null or "" reads as null.
    /// </summary>
    public class Base64ToBinaryJsonConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) => objectType == typeof(byte[]);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            var text = reader.Value as string;
            // A token that is not a string also reads as null. Text that is not valid base64 makes
            // FromBase64String throw a FormatException.
            return string.IsNullOrEmpty(text) ? null : Convert.FromBase64String(text);
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            writer.WriteValue(value == null ? null : Convert.ToBase64String((byte[])value));
        }
    }
}
