namespace GSTUtility.Library
{
    /// <summary>
    /// The purchase nature-of-transaction tables. They are keyed by TBUtility's
    /// Tally_PurchaseNatureOfTransaction, which this library cannot see, so TBUtility hands its
    /// tables over through Register (Tally_Util does it before its first use).
    /// </summary>
    public static class Purchase
    {
        private static System.Collections.Hashtable natureOfTransaction = new System.Collections.Hashtable();
        private static System.Collections.Hashtable natureOfTransactionByName = new System.Collections.Hashtable();
        private static System.Collections.Hashtable ledgerType = new System.Collections.Hashtable();

        public static void Register(System.Collections.Hashtable names, System.Collections.Hashtable byName, System.Collections.Hashtable ledgerTypes)
        {
            natureOfTransaction = names;
            natureOfTransactionByName = byName;
            ledgerType = ledgerTypes;
        }

        /// <summary>Nature of transaction to its name.</summary>
        public static System.Collections.Hashtable get_NatureOfTransaction()
        {
            return natureOfTransaction;
        }

        /// <summary>Name to nature of transaction.</summary>
        public static System.Collections.Hashtable get_NatureOfTransactionByName()
        {
            return natureOfTransactionByName;
        }

        /// <summary>Nature of transaction to ledger type label.</summary>
        public static System.Collections.Hashtable get_LedgerType()
        {
            return ledgerType;
        }
    }
}
