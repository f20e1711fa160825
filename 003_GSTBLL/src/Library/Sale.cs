using System.Collections;

namespace GSTBLL.Library
{
    /// <summary>The sale ledger-type and nature-of-transaction tables, as GSTUtility.Library.Sale holds them.</summary>
    public static class Sale
    {
        public static Hashtable get_LedgerType() { return GSTUtility.Library.Sale.get_LedgerType(); }
        public static Hashtable get_NatureOfTransaction() { return GSTUtility.Library.Sale.get_NatureOfTransactionByName(); }
    }
}
