/*
 * Stores a string flag for a property or field. The constructor does not check it against "Y" or
 * "N", so any text is kept.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Whether the field may be empty ("Y"/"N").</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class NullableAttribute : Attribute
    {
        public NullableAttribute(string value)
        {
            Value = value;
        }

        public string Value { get; }
    }
}
