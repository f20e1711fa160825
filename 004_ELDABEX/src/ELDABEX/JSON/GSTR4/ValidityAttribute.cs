using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The taxpayer type for which the field is valid.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class ValidityAttribute : Attribute
    {
        public ValidityAttribute(ValidType type)
        {
            Type = type;
        }

        public ValidType Type { get; }
    }
}
