/*
 * Bundles a member's check settings into one read-only attribute: required flag, length bounds,
 * pattern and case sensitivity, all fixed at construction.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>Field check: required flag, length range, pattern and whether the pattern is case sensitive.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class ValidatorAttribute : Attribute
    {
        /// <summary>
        /// caseSensitive is true when omitted; the two lengths are stored as given, without
        /// checking their order.
        /// </summary>
        public ValidatorAttribute(bool required, int minLength, int maxLength, string regex, bool caseSensitive = true)
        {
            Required = required;
            MinLength = minLength;
            MaxLength = maxLength;
            Regex = regex;
            CaseSensitive = caseSensitive;
        }

        public bool Required { get; }
        public int MinLength { get; }
        public int MaxLength { get; }
        public string Regex { get; }
        public bool CaseSensitive { get; }
    }
}
