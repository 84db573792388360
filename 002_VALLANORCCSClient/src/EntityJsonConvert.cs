/*
 * Converts between entities and JSON wrapped in a top-level d object: collections come from
 * d.results, single entities from d or a named property under it, and serialisation uses the
 * shared settings in InternalConstants. A missing wrapper raises InvalidOperationException.
 */
using VALLANOR.CCS.Client.Entities;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Collections.Generic;
using System.IO;

namespace VALLANOR.CCS.Client
{
    public static class EntityJsonConvert
    {
        public static IList<T> ParseCollection<T>(string content) where T : CCSEntityBase
        {            
            var obj = JsonConvert.DeserializeObject<JObject>(content, InternalConstants.DefaultJsonSettings);
            var resultsObj = obj.SelectToken("$.d.results");
            if (resultsObj == null)
            {
                throw new InvalidOperationException("Bad formatted json, could not find results property.");
            }

            var jsonSerializer = JsonSerializer.Create(InternalConstants.DefaultJsonSettings);
            return resultsObj.ToObject<List<T>>(jsonSerializer);
        }

        /// <summary>
        /// Rather than locating d.results, this overload skips tokens up to the first array start
        /// anywhere in the document and deserialises that array; for {"d":{"results":[...]}} it
        /// stops at results.
        /// </summary>
        public static IList<T> ParseCollection<T>(Stream stream) where T : CCSEntityBase
        {
            // Disposing the StreamReader also closes the caller's stream.
            using (var sr = new StreamReader(stream))
            {
                using (var jsonReader = new JsonTextReader(sr))
                {
                    if (!jsonReader.Read())
                    {
                        throw new InvalidOperationException("Bad formatted json, could not find results property.");
                    }

                    while (jsonReader.TokenType != JsonToken.StartArray)
                    {
                        var tokenType = jsonReader.TokenType;
                        // Meeting an end, null or empty token first means no array comes before
                        // it, for instance when an object closes before any array appears.
                        if (tokenType == JsonToken.None || tokenType == JsonToken.Null || tokenType == JsonToken.Undefined || tokenType == JsonToken.EndObject || tokenType == JsonToken.EndArray)
                        {
                            throw new InvalidOperationException("Bad formatted json, could not find results property.");
                        }

                        jsonReader.Read();
                    }

                    return InternalConstants.DefaultSerializer.Deserialize<List<T>>(jsonReader);
                }
            }
        }        

        public static string Serialize<T>(T entity)
        {
            return JsonConvert.SerializeObject(entity, InternalConstants.DefaultJsonSettings);
        }

        /// <summary>
        /// entityPropertyName extends the path, so "Item" selects $.d.Item; a blank name keeps $.d.
        /// </summary>
        public static T Deserialize<T>(string content, string entityPropertyName = null)
        {
            var obj = JsonConvert.DeserializeObject<JObject>(content, InternalConstants.DefaultJsonSettings);
            var entityPathSelector = "$.d";
            if (!string.IsNullOrWhiteSpace(entityPropertyName))
            {
                entityPathSelector = entityPathSelector + "." + entityPropertyName;
            }

            // SelectToken returns null for an absent path, which is turned into the exception
            // below.
            var entityJson = obj.SelectToken(entityPathSelector);
            if (entityJson == null)
            {
                throw new InvalidOperationException("Bad formatted json, could not find d property.");
            }            
            
            var jsonSerializer = JsonSerializer.Create(InternalConstants.DefaultJsonSettings);
            return entityJson.ToObject<T>(jsonSerializer);            
        }
    }
}
