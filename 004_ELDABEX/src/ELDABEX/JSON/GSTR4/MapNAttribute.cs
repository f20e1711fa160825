using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The short name the field is mapped to.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class MapNAttribute : Attribute
    {
        public MapNAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }
}
