using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The field's description; Absorb tells whether it is taken in on import.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class CpDescAttribute : Attribute
    {
        public CpDescAttribute(string description)
        {
            Description = description;
        }

        public string Description { get; }
        public string Absorb { get; set; }
    }
}
