using System;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error captions of the challan, company and computation-list business classes.)
    /// </summary>
    public static class StringAlreadyUse
    {
        static string Hidden() { throw new NotSupportedException("StringAlreadyUse: the encoded message table is not part of this source."); }

        public static string SelectService { get { return Hidden(); } }
        public static string InsertSarvice { get { return Hidden(); } }
        public static string InsertChallan { get { return Hidden(); } }
        public static string InsertAssignService { get { return Hidden(); } }
        public static string DeleteService { get { return Hidden(); } }
        public static string AdjustmentUpDateService { get { return Hidden(); } }
    }
}
