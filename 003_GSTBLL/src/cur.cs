/*
 * Every caption property forwards to Hidden, so reading any of them throws NotSupportedException
 * naming cur instead of returning text. A caption read while an error message is being built
 * therefore raises a second exception from the getter, which propagates from that point.
 */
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
        /// <summary>
        /// The single point every property goes through. It throws instead of returning, and its
        /// string return type only lets the getters compile as string expressions.
        /// </summary>
        static string Hidden() { throw new NotSupportedException("cur: the encoded message table is not part of this source."); }

        /// <summary>
        /// Each getter has the same body, so adding a caption means adding one more line of this
        /// form. None of them holds or caches a value.
        /// </summary>
        public static string InwardSuppliesGSTISDManualDistributionGetCurrentMonthData { get { return Hidden(); } }
        public static string InwardSuppliesGSTISDManualDistributionInsertData { get { return Hidden(); } }
        public static string InwardSuppliesGSTReversalGetDataGetData { get { return Hidden(); } }
        public static string InwardSupplyISDCreditGetD3bEntryGetD3bEntry { get { return Hidden(); } }
        public static string InwardSupplyISDCreditGetISDCr { get { return Hidden(); } }
        public static string InwardSupplyISDCreditInsertISDCreditReceived { get { return Hidden(); } }
        public static string InwardSupplyGSTITCReverseCompute { get { return Hidden(); } }
        public static string InwardSupplyGSTITCReverseComputeGetGST_ITCReverseCompute { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationCHECKDATACDNB2B { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationDeleteInwsupfromISD { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGSTR3BAmmendment { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGSTR3BAmmendmentQuarterly { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGet3bVs1 { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGet3bjsondata { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGetDataISD { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGetDataParty_ById { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationGetYearlyJson { get { return Hidden(); } }
        public static string InwardSuppliesISDUpdationInwsupfromISD { get { return Hidden(); } }
    }
}
