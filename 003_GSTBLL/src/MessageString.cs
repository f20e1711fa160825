using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error captions of the 2A purchase comparison business class.)
    /// </summary>
    public static class MessageString
    {
        static string Hidden() { throw new NotSupportedException("MessageString: the encoded message table is not part of this source."); }

        public static string OperationFailed { get { return Hidden(); } }
        public static string ViewFailed { get { return Hidden(); } }
    }
}
