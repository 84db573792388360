using System;
using System.Globalization;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Reads and writes an empty string as null, so an unset text field is never sent as "".
    /// </summary>
    public class EmptyStringToNullJsonConverter : JsonConverter
    {
        public static readonly EmptyStringToNullJsonConverter Instance = new EmptyStringToNullJsonConverter();

        public override bool CanConvert(Type objectType) => objectType == typeof(string);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            switch (reader.Value)
            {
                case null:
                    return null;
                // A text value that looks like a date arrives already parsed by the reader.
                case DateTime date:
                    return date.ToString("yyyy-MM-dd'T'HH:mm:ss.FFFFFFFK", CultureInfo.InvariantCulture);
                case DateTimeOffset date:
                    return date.ToString("yyyy-MM-dd'T'HH:mm:ss.FFFFFFFzzz", CultureInfo.InvariantCulture);
                default:
                    var text = Convert.ToString(reader.Value, CultureInfo.InvariantCulture);
                    return text.Length == 0 ? null : text;
            }
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            var text = (string)value;
            if (string.IsNullOrEmpty(text))
            {
                writer.WriteNull();
            }
            else
            {
                writer.WriteValue(text);
            }
        }
    }
}
