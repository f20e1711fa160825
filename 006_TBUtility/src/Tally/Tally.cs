/*
 * Keeps the purchase import's node names, compared values and GST ledger labels as const strings,
 * with no state and no methods, so no call order applies. Being const, each value is copied into
 * the code that reads it when that code compiles, so a change here reaches another assembly only
 * after that assembly is rebuilt.
 */
namespace TBUtility.Tally
{
    /// <summary>
    /// Names of the nodes of a Tally voucher that the purchase import reads (as in Tally's XML
    /// export), the values it compares them with, and the GST ledger names it treats as tax lines.
    /// </summary>
    internal static class Tally
    {
        public const string NODE_LEDGERENTRIES_LIST = "LEDGERENTRIES.LIST";
        public const string NODE_INVENTORYENTRIES_LIST = "INVENTORYENTRIES.LIST";
        public const string NODE_BATCHALLOCATIONS_LIST = "BATCHALLOCATIONS.LIST";
        public const string NODE_RATEDETAILS_LIST = "RATEDETAILS.LIST";
        public const string NODE_AMOUNT = "AMOUNT";
        public const string NODE_REFERENCENO = "REFERENCE";
        public const string NODE_INVOICEFLAG = "ISINVOICE";
        public const string NODE_TAXDETAIL = "TAXCLASSIFICATIONNAME";
        public const string NODE_TAXSUBDETAIL = "GSTCLASS";
        public const string NODE_BATCHNAME = "BATCHNAME";
        public const string NODE_ACTUALQUANTIY = "ACTUALQTY";

        /// <summary>
        /// ID_TXNAMOUNT and ID_VATEXPAMOUNT hold the same text, as do ID_GROSSAMOUNT and
        /// ID_GSTRATE, so either name of a pair reads the same node.
        /// </summary>
        public const string ID_LEDGERNAME = "LEDGERNAME";
        public const string ID_ISDERIVEDFROMINVOICE = "ISDEEMEDPOSITIVE";
        public const string ID_TAXRATE = "GSTDUTYHEAD";
        public const string ID_GROSSAMOUNT = "GSTRATE";
        public const string ID_TXNAMOUNT = "VATEXPAMOUNT";
        public const string ID_VATEXPAMOUNT = "VATEXPAMOUNT";
        public const string ID_VATRATEDETAILS_LIST = "RATEDETAILS.LIST";
        public const string ID_GSTRATE = "GSTRATE";

        /// <summary>
        /// VALUE_YES, VALUE_INVOICEFLAG and VALUE_DERIVED all hold Yes, but editing one leaves the
        /// other two unchanged.
        /// </summary>
        public const string VALUE_YES = "Yes";
        public const string VALUE_INVOICEFLAG = "Yes";
        public const string VALUE_DERIVED = "Yes";
        public const string VALUE_STOCKGROUP = "Primary";

        public const string RATE_PREFIX = "(";
        public const string RATE_SUFFIX = ")";

        /// <summary>
        /// Eleven labels: five tax heads, the same five with an Input prefix, and plain GST.
        /// </summary>
        public const string GST_RATE_LABEL_01 = "CGST";
        public const string GST_RATE_LABEL_02 = "SGST";
        public const string GST_RATE_LABEL_03 = "IGST";
        public const string GST_RATE_LABEL_04 = "UTGST";
        public const string GST_RATE_LABEL_05 = "Cess";
        public const string GST_RATE_LABEL_06 = "Input CGST";
        public const string GST_RATE_LABEL_07 = "Input SGST";
        public const string GST_RATE_LABEL_08 = "Input IGST";
        public const string GST_RATE_LABEL_09 = "Input UTGST";
        public const string GST_RATE_LABEL_10 = "Input Cess";
        public const string GST_RATE_LABEL_11 = "GST";
    }
}
