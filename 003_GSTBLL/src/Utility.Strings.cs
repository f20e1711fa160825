using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers
    /// compile (the business layer's named string table).
    /// </summary>
    internal static partial class Utility
    {
        public static string GetString(string name)
        {
            throw new NotSupportedException("Utility.GetString: the encoded string table is not part of this source.");
        }
    }
}
