/*
 * Maps DateTime and DateTime? properties to and from service dates. ReadJson takes either what the
 * JSON reader has already parsed or the raw text. WriteJson formats with
 * CCSConstants.ServiceDateFormat in the invariant culture.
 */
using System;
using System.Globalization;
using VALLANOR.CCS.Client.Constants;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Service dates: written as yyyy-MM-dd; read from yyyy-MM-dd, an ISO timestamp (its date and
    /// time are kept as sent) or null/"" (null for DateTime?, DateTime.MinValue for DateTime).
    /// </summary>
    public class DateTimeJsonConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) =>
            objectType == typeof(DateTime) || objectType == typeof(DateTime?);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            DateTime? date = null;
            switch (reader.Value)
            {
                case DateTime value:
                    date = value;
                    break;
                // The offset is dropped, not converted: 2020-03-01T23:00+10:00 keeps 23:00 on 1
                // March.
                case DateTimeOffset value:
                    date = value.DateTime;
                    break;
                case string text when !string.IsNullOrWhiteSpace(text):
                    // The choice is made on length alone. Text as long as the format string, such
                    // as "2020-03-01" against a ten-character format, must match it exactly or
                    // ParseExact throws. Any other length goes through DateTimeOffset.Parse, which
                    // throws on text it cannot read.
                    date = text.Length == CCSConstants.ServiceDateFormat.Length
                        ? DateTime.ParseExact(text, CCSConstants.ServiceDateFormat, CultureInfo.InvariantCulture)
                        : DateTimeOffset.Parse(text, CultureInfo.InvariantCulture).DateTime;
                    break;
            }

            // Whitespace, null or any other token type leaves date null. A non-nullable target
            // then gets DateTime.MinValue, because null cannot be assigned to it.
            if (date == null && objectType == typeof(DateTime))
            {
                return DateTime.MinValue;
            }

            return date;
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            if (value == null)
            {
                writer.WriteNull();
            }
            else
            {
                writer.WriteValue(((DateTime)value).ToString(CCSConstants.ServiceDateFormat, CultureInfo.InvariantCulture));
            }
        }
    }
}
