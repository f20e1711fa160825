using System;

namespace JsonFormatterPlus
{
    /// <summary>The largest number of objects a collection member may hold.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Class, AllowMultiple = false)]
    public sealed class CollectionObjectAttribute : Attribute
    {
        public CollectionObjectAttribute(int maxObjects)
        {
            MaxObjects = maxObjects;
        }

        public int MaxObjects { get; }
    }
}
