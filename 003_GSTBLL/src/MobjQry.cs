using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (Id-keyed query and message texts of the business classes.)
    /// </summary>
    public static class MobjQry
    {
        public static string GetQuery(int id)
        {
            throw new NotSupportedException("MobjQry.GetQuery: the encoded query table is not part of this source.");
        }
    }
}
