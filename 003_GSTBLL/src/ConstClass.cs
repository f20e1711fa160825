using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The insert and read error captions of the user, mapping and e-way bill business classes.)
    /// </summary>
    public static class ConstClass
    {
        static string Hidden() { throw new NotSupportedException("ConstClass: the encoded message table is not part of this source."); }

        public static string ErrorMsg_Insert { get { return Hidden(); } }
        public static string ErrorMsg_Get { get { return Hidden(); } }
    }
}
