/*
 * Reads CCSEntityDescriptionAttribute from type T, returning null when T does not carry it.
 */
using VALLANOR.CCS.Client.Entities;
using System.Reflection;

namespace VALLANOR.CCS.Client.Utils
{
    internal static class EntityUtils
    {
        public static CCSEntityDescriptionAttribute GetEntityDescription<T>()
        {
            return typeof(T).GetCustomAttribute<CCSEntityDescriptionAttribute>();
        }
    }
}
