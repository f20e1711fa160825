// The encoded table is not part of this source; this loader exists only so that its callers compile.
using System;

namespace App.Resources
{
    /// <summary>The id-keyed strings of GSTR6ApiClient (end points, actions, parameter names).</summary>
    internal static class ApiEndpoints
    {
        public static string Get(int id)
        {
            throw new NotSupportedException("The encoded string table is not part of this source (id " + id + ").");
        }
    }
}
