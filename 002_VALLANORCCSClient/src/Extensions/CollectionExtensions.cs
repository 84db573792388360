using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace VALLANOR.CCS.Client.Extensions
{
    internal static class CollectionExtensions
    {
        public static IReadOnlyDictionary<TKey, TValue> AsReadOnly<TKey, TValue>(this IDictionary<TKey, TValue> dictionary)
        {
            return new ReadOnlyDictionary<TKey, TValue>(dictionary);
        }

        /// <summary>
        /// A null key gives the default value instead of throwing.
        /// </summary>
        public static TValue GetValueOrDefault<TKey, TValue>(this IReadOnlyDictionary<TKey, TValue> dictionary, TKey key, TValue defaultValue)
        {
            return key != null && dictionary.TryGetValue(key, out var value) ? value : defaultValue;
        }

        /// <summary>
        /// Ordinal, case-sensitive match against any of the values; a null text matches nothing.
        /// </summary>
        public static bool StringIn(this string text, params string[] values)
        {
            return text != null && values.Contains(text, StringComparer.Ordinal);
        }
    }
}
