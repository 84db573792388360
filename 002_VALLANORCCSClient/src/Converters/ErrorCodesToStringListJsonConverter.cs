/*
 * Reads an error code list of either shape into a List<string> and writes it back as an array of
 * {code} objects. ReadJson loads the whole token first so its shape can be checked. An object
 * without results, or any token that is not an array, gives an empty list rather than an error.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace VALLANOR.CCS.Client.Converters
{
    /// <summary>
    /// Flattens the service's error code list ({"results":[{"code":"…"}]} or a plain array) into
    /// strings: an object gives its "code" (its "message" when it has no code), a text item itself.
    /// </summary>
    public class ErrorCodesToStringListJsonConverter : JsonConverter
    {
        public override bool CanConvert(Type objectType) => typeof(IEnumerable<string>).IsAssignableFrom(objectType);

        public override object ReadJson(JsonReader reader, Type objectType, object existingValue, JsonSerializer serializer)
        {
            var token = JToken.Load(reader);
            if (token is JObject wrapper)
            {
                token = wrapper.GetValue("results", StringComparison.OrdinalIgnoreCase);
            }

            var codes = new List<string>();
            if (token is JArray items)
            {
                foreach (var item in items)
                {
                    // An object with neither code nor message, or with an empty value, is skipped.
                    // {"code":"E1","message":"x"} gives "E1", while {"message":"x"} gives "x".
                    var code = item is JObject error
                        ? (error.GetValue("code", StringComparison.OrdinalIgnoreCase) ?? error.GetValue("message", StringComparison.OrdinalIgnoreCase))?.ToString()
                        : item.ToString();
                    if (!string.IsNullOrEmpty(code))
                    {
                        codes.Add(code);
                    }
                }
            }

            return codes;
        }

        public override void WriteJson(JsonWriter writer, object value, JsonSerializer serializer)
        {
            // Writing does not rebuild the results wrapper: ["E1"] is written as [{"code":"E1"}].
            serializer.Serialize(writer, ((IEnumerable<string>)value).Select(code => new { code }));
        }
    }
}
