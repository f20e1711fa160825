namespace GSTUtility.Library
{
    public static class GST
    {
        /// <summary>The ledger type label stored in a ledger-type table, as text ("" for null).</summary>
        public static string GetLedgerType(object ledgerType)
        {
            return System.Convert.ToString(ledgerType);
        }
    }
}
