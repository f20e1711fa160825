using System;

namespace TBUtility
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile. Every string the part keeps in it (Tally request texts, column and filter names,
    /// form captions) is looked up by number here, so each job that reads one stops at that call.
    /// </summary>
    internal static class EmbeddedResources
    {
        public static string asa(int id)
        {
            throw new NotSupportedException("The encoded string table is not part of this source (string " + id + ").");
        }

        public static string GetString(int id)
        {
            return asa(id);
        }
    }
}
