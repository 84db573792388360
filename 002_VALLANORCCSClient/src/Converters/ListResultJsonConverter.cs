using System;
using System.Collections;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Navigation lists come wrapped as {"results":[…]}; a plain array is read too, and null or a
    /// missing results property gives an empty list. Written as a plain array.
    /// </summary>
    public class ListResultJsonConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) => typeof(IEnumerable).IsAssignableFrom(objectType);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            var token = JToken.Load(reader);
            if (token is JObject wrapper)
            {
                token = wrapper.GetValue("results", StringComparison.OrdinalIgnoreCase);
            }

            if (token == null || token.Type == JTokenType.Null)
            {
                token = new JArray();
            }

            return token.ToObject(objectType, serializer);
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            writer.WriteStartArray();
            foreach (var item in (IEnumerable)value)
            {
                serializer.Serialize(writer, item);
            }
            writer.WriteEndArray();
        }
    }
}
