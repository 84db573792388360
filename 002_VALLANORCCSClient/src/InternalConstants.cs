/*
 * JSON settings shared by EntityJsonConvert: empty strings pass through
 * EmptyStringToNullJsonConverter, members are mapped by CustomContractResolver, and output is
 * unindented.
 */
using VALLANOR.CCS.Client.Converters;
using VALLANOR.CCS.Client.Json;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client
{
    internal static class InternalConstants
    {
        public static readonly JsonSerializerSettings DefaultJsonSettings = new JsonSerializerSettings()
        {
            Converters = new List<JsonConverter>()
            {
                EmptyStringToNullJsonConverter.Instance,
            },
            ContractResolver = CustomContractResolver.Instance,
            Formatting = Formatting.None
        };

        /// <summary>
        /// Built once from the same settings and reused, for instance by the stream overload of
        /// ParseCollection.
        /// </summary>
        public static readonly JsonSerializer DefaultSerializer = JsonSerializer.Create(DefaultJsonSettings);
    }
}
