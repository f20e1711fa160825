using System.Collections;

namespace GSTBLL.Library
{
    /// <summary>The purchase ledger-type and nature-of-transaction tables, as GSTUtility.Library.Purchase holds them.</summary>
    public static class Purchase
    {
        public static Hashtable get_LedgerType() { return GSTUtility.Library.Purchase.get_LedgerType(); }
        public static Hashtable get_NatureOfTransaction() { return GSTUtility.Library.Purchase.get_NatureOfTransactionByName(); }
    }
}
