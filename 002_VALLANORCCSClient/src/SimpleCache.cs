/*
 * Stores objects under string keys with an absolute expiry of now plus the given interval, on the
 * local clock. Add inserts or replaces an entry, and GetCacheOrNull returns it only while
 * unexpired; expired entries stay in the dictionary until the same key is added again.
 */
using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client
{
    /// <summary>
    /// Process-wide in-memory cache with per-entry expiry; access to the dictionary is locked.
    /// </summary>
    public static class SimpleCache
    {
        private struct CacheContent {
            public DateTime expiryTime;
            public object content;
        }

        private static IDictionary<string, CacheContent> cache = new Dictionary<string, CacheContent>();

        public static void Add(string key, object content, TimeSpan expiryTime) {
          lock (cache) {
            if (cache.ContainsKey(key))
            {
                cache[key] = new CacheContent() {
                    content = content,
                    expiryTime = DateTime.Now.Add(expiryTime)
                };
            }
            else {
                cache.Add(key, new CacheContent() {
                    content = content,
                    expiryTime = DateTime.Now.Add(expiryTime)
                });
            }
          }
        }

        public static T GetCacheOrNull<T>(string key) {
          lock (cache) {
            if (cache.ContainsKey(key)) {
                var valueContent = cache[key];
                if (valueContent.expiryTime > DateTime.Now) {
                    // The cast throws InvalidCastException if the stored object is not a T.
                    return (T)valueContent.content;
                }
            }

            // A missing or expired key gives default(T): null for reference types and zero for
            // numbers.
            return default(T);
          }
        }
    }
}
