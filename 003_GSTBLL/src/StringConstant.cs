using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The message captions of the business classes.)
    /// </summary>
    public static class StringConstant
    {
        public static string ErrorMsg
        {
            get { throw new NotSupportedException("StringConstant: the encoded message table is not part of this source."); }
        }
    }
}
