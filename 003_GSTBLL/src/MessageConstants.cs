using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The parts of the error captions of the return-register business classes.)
    /// </summary>
    public static class MessageConstants
    {
        static string Hidden() { throw new NotSupportedException("MessageConstants: the encoded message table is not part of this source."); }

        public static string ERROR_FUNCMETHOD { get { return Hidden(); } }
        public static string ERROR_CLASSNAME { get { return Hidden(); } }
        public static string ERROR_PROJECT { get { return Hidden(); } }
    }
}
