using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error captions of the master business classes: KMP, ITC-04, job work, return profile, premium user ...)
    /// </summary>
    public static class BusinessMessageConstants
    {
        static string Hidden() { throw new NotSupportedException("BusinessMessageConstants: the encoded message table is not part of this source."); }

        public static string DATA_INSRT_ERR { get { return Hidden(); } }
        public static string DATA_RTRV_ERR { get { return Hidden(); } }
        public static string DATA_DELETE_ERR { get { return Hidden(); } }
        public static string GST_MASTER_SAVE_ERR { get { return Hidden(); } }
        public static string LOAD_DATA_ERR { get { return Hidden(); } }
        public static string KMP_PAN_EXIST_ERR { get { return Hidden(); } }
        public static string LC_PREMISE_FILL_ERR { get { return Hidden(); } }
        public static string SALE_UPDATE_ERR { get { return Hidden(); } }
        public static string USER_ROLE_ERR { get { return Hidden(); } }
    }
}
