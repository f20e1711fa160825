// The encoded table is not part of this source; this loader exists only so that its callers compile.
using System;

namespace App.Resources
{
    /// <summary>The id-keyed numbers of GSTR6ApiClient (the start values of its byte counts).</summary>
    internal static class ConstantLookup
    {
        public static long Get(int id)
        {
            throw new NotSupportedException("The encoded number table is not part of this source (id " + id + ").");
        }
    }
}
