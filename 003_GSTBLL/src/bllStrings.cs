using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error captions of the advance adjustment business classes.)
    /// </summary>
    public static class bllStrings
    {
        public static string GST_advanceadment_BLL
        {
            get { throw new NotSupportedException("bllStrings: the encoded message table is not part of this source."); }
        }
    }
}
