namespace TBUtility.Tally
{
    /// <summary>Names of the Tally ledger fields that the party-master import reads.</summary>
    public static class GlobalVariable
    {
        public const string GST_LedgerCountryISDCode = "LEDGERCOUNTRYISDCODE";
        public const string GST_LedgerStateCode = "LEDGERSTATECODE";
        public const string GST_LedgerStateName = "LEDSTATENAME";

        /// <summary>Whether a party ledger is a customer's or a vendor's.</summary>
        public enum AccountGroupBelongsTo
        {
            Customer = 1,
            Vendor = 2
        }
    }
}
