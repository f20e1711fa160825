using System;

namespace JsonFormatterPlus
{
    /// <summary>The least and most entries a collection member may hold.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Class, AllowMultiple = false)]
    public sealed class CollectionLimitAttribute : Attribute
    {
        public CollectionLimitAttribute(int min, int max)
        {
            Min = min;
            Max = max;
        }

        public int Min { get; }
        public int Max { get; }
    }
}
