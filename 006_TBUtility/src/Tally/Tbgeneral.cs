namespace TBUtility.Tally
{
    /// <summary>Node names of a Tally voucher that the purchase import reads, and the text it keeps for a missing value.</summary>
    internal static class Tbgeneral
    {
        public const string NODE_ALTERID = "ALTERID";
        public const string NODE_DATE = "DATE";
        public const string NODE_PARTYNAME = "PARTYLEDGERNAME";
        public const string NODE_NULLVALUE = "";
    }
}
