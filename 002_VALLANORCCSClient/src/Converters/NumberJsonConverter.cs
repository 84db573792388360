/*
 * Reads decimal, double, int and long properties, and their nullable forms, from JSON numbers or
 * text, converting every value through decimal. On write, the number form or the two-decimal text
 * form is chosen when the converter is built. The parameterless constructor, which a JsonConverter
 * attribute uses, gives the number form.
 */
using System;
using System.Globalization;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Amounts arrive as JSON numbers or as text ("12.50"); null or "" read as 0, or null for a
    /// nullable property. With writeAsText the amount is sent as text with two decimals, otherwise
    /// as a JSON number.
    /// </summary>
    public class NumberJsonConverter : JsonConverter
    {
        /// <summary>
        /// Set only in the constructor. When true, values are written as text such as "12.50"
        /// instead of a JSON number.
        /// </summary>
        private readonly bool _writeAsText;

        public NumberJsonConverter() : this(false)
        {
        }

        public NumberJsonConverter(bool writeAsText)
        {
            _writeAsText = writeAsText;
        }

        public override bool CanConvert(Type objectType)
        {
            var type = Nullable.GetUnderlyingType(objectType) ?? objectType;
            return type == typeof(decimal) || type == typeof(double) || type == typeof(int) || type == typeof(long);
        }

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            var nullableType = Nullable.GetUnderlyingType(objectType);
            var type = nullableType ?? objectType;
            var value = reader.Value;

            if (value == null || (value is string text && string.IsNullOrWhiteSpace(text)))
            {
                // Activator.CreateInstance gives the type's zero, e.g. 0m for decimal or 0 for
                // int.
                return nullableType != null ? null : Activator.CreateInstance(type);
            }

            // Parsed with the invariant culture, so "12.50" and "1.25E1" both give 12.50m. Because
            // thousands separators are allowed, "12,50" reads as 1250.
            var number = value is string s
                ? decimal.Parse(s, NumberStyles.Number | NumberStyles.AllowExponent, CultureInfo.InvariantCulture)
                : Convert.ToDecimal(value, CultureInfo.InvariantCulture);

            // ChangeType rounds toward the target type: 12.5m into an int gives 12, by banker's
            // rounding. A value outside the int or long range throws OverflowException.
            return Convert.ChangeType(number, type, CultureInfo.InvariantCulture);
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            if (value == null)
            {
                writer.WriteNull();
            }
            else if (_writeAsText)
            {
                // The "0.00" format rounds half away from zero, so 12.345m is sent as "12.35" and
                // 12m as "12.00".
                writer.WriteValue(Convert.ToDecimal(value, CultureInfo.InvariantCulture).ToString("0.00", CultureInfo.InvariantCulture));
            }
            else
            {
                writer.WriteValue(Convert.ToDecimal(value, CultureInfo.InvariantCulture));
            }
        }
    }
}
