using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error caption of the TDS credit business class.)
    /// </summary>
    public static class CommonOperation
    {
        public static string TasksToBeDone()
        {
            throw new NotSupportedException("CommonOperation: the encoded message table is not part of this source.");
        }
    }
}
