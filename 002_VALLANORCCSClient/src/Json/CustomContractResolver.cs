/*
 * Decides, for each member Json.NET serialises, whether it is written, read or both. It looks for
 * a JsonPropertyBehaviourAttribute on the member, then on its declaring type, then falls back to
 * the default. Afterwards it can add a null-or-empty check that applies only to writing.
 */
using System.Collections;
using System.Reflection;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace VALLANOR.CCS.Client.Json
{
    /// <summary>
    /// Applies JsonPropertyBehaviourAttribute: ReadOnly properties are read but never sent,
    /// WriteOnly ones are sent but never read, FilterOnly ones take part in neither, and
    /// IgnoreIfNullOrEmpty leaves out a null, empty string or empty list.
    /// </summary>
    public class CustomContractResolver : DefaultContractResolver
    {
        /// <summary>
        /// DefaultContractResolver caches contracts per instance, so sharing one instance avoids
        /// rebuilding every type's property list on each call.
        /// </summary>
        public static readonly CustomContractResolver Instance = new CustomContractResolver();

        protected override JsonProperty CreateProperty(MemberInfo member, MemberSerialization memberSerialization)
        {
            var property = base.CreateProperty(member, memberSerialization);
            // An attribute on the member wins over one on the class, so a class-wide behaviour can
            // be overridden property by property.
            var behaviour = member.GetCustomAttribute<JsonPropertyBehaviourAttribute>()
                ?? member.DeclaringType.GetCustomAttribute<JsonPropertyBehaviourAttribute>()
                ?? JsonPropertyBehaviourAttribute.Default;

            // Any other behaviour leaves the base resolver's read and write settings as they are.
            switch (behaviour.Behaviour)
            {
                case JsonPropertyBehaviours.ReadOnly:
                    property.ShouldSerialize = _ => false;
                    break;
                case JsonPropertyBehaviours.WriteOnly:
                    property.ShouldDeserialize = _ => false;
                    break;
                case JsonPropertyBehaviours.FilterOnly:
                    property.ShouldSerialize = _ => false;
                    property.ShouldDeserialize = _ => false;
                    break;
            }

            // The check is added only while ShouldSerialize is unset, so a ReadOnly or FilterOnly
            // "false" is never replaced by it.
            if (behaviour.IgnoreIfNullOrEmpty && property.ShouldSerialize == null)
            {
                // The provider is captured in a local so the lambda reads this property's value
                // from whatever entity is being written.
                var valueProvider = property.ValueProvider;
                property.ShouldSerialize = entity =>
                {
                    var value = valueProvider.GetValue(entity);
                    // For example, "" and an empty list are skipped, but " " and the number 0 are
                    // still written.
                    return !(value == null
                        || (value is string text && text.Length == 0)
                        || (value is ICollection list && list.Count == 0));
                };
            }

            return property;
        }
    }
}
