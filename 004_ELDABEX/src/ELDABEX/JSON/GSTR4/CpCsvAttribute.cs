/*
 * Holds the CSV column heading for a property or field. The heading is set once in the
 * constructor, and a member can carry only one.
 */
using System;

namespace ELDABEX.JSON.GSTR4
{
    /// <summary>The column heading in the CSV form.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, AllowMultiple = false)]
    public sealed class CpCsvAttribute : Attribute
    {
        public CpCsvAttribute(string heading)
        {
            Heading = heading;
        }

        public string Heading { get; }
    }
}
