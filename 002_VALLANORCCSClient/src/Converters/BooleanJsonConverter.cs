using System;
using System.Globalization;
using Newtonsoft.Json;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Flags arrive as JSON booleans or as text: "Y", "YES", "TRUE" and "1" read as true, anything
    /// else (including "N", "" and null) as false. Written as a JSON boolean.
    /// </summary>
    public class BooleanJsonConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) => objectType == typeof(bool) || objectType == typeof(bool?);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            switch (reader.Value)
            {
                case bool flag:
                    return flag;
                case null:
                    return objectType == typeof(bool?) ? (bool?)null : false;
                default:
                    var text = Convert.ToString(reader.Value, CultureInfo.InvariantCulture).Trim().ToUpperInvariant();
                    return text == "Y" || text == "YES" || text == "TRUE" || text == "1";
            }
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            writer.WriteValue((bool?)value);
        }
    }
}
