using System;
using System.Windows.Forms;

namespace GSTBLL
{
    /// <summary>
    /// The encoded table is not part of this source; this loader exists only so that its callers compile.
    /// (The error captions of the ISD and ITC reversal business classes.)
    /// </summary>
    public static class cur
    {
        static string Hidden() { throw new NotSupportedException("cur: the encoded message table is not part of this source."); }

        public static string InwardSuppliesGSTISDManualDistributionGetCurrentMonthData { get { return Hidden(); } }
        public static string InwardSuppliesGSTISDManualDistributionInsertData { get { return Hidden(); } }
        public static string InwardSuppliesGSTReversalGetDataGetData { get { return Hidden(); } }
        public static string InwardSupplyISDCreditGetD3bEntryGetD3bEntry { get { return Hidden(); } }
        public static string InwardSupplyISDCreditGetISDCr { get { return Hidden(); } }
        public static string InwardSupplyISDCreditInsertISDCreditReceived { get { return Hidden(); } }
        public static string InwardSupplyGSTITCReverseCompute { get { return Hidden(); } }
        public static string InwardSupplyGSTITCReverseComputeGetGST_ITCReverseCompute { get { return Hidden(); } }
    }
}
