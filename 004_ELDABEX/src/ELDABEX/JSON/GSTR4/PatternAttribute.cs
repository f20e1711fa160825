/*
 * Stores the pattern text for a property or field exactly as given; it is not compiled or checked
 * here.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The pattern the field value must match.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class PatternAttribute : Attribute
    {
        public PatternAttribute(string regex)
        {
            Regex = regex;
        }

        public string Regex { get; }
    }
}
