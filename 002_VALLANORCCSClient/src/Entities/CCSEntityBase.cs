using System;

namespace VALLANOR.CCS.Client.Entities
{
    /// <summary>
    /// Base of every entity the clients read or send. Two entities are the same record when their
    /// JSON is the same, unless a subclass compares by its own key.
    /// </summary>
    public abstract class CCSEntityBase : IComparable
    {
        public virtual int CompareTo(object obj) =>
            string.Compare(ToJson(), (obj as CCSEntityBase)?.ToJson(), StringComparison.Ordinal);

        public virtual string ToJson()
        {
            return EntityJsonConvert.Serialize(this);
        }
    }
}
