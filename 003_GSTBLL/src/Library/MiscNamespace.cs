namespace GSTBLL.Misc
{
    /// <summary>006's Tally/SaleRegister.LedgerEntries.cs imports the namespace GSTBLL.Misc and uses nothing from it; this marker makes the namespace exist.</summary>
    internal static class NamespaceMarker
    {
    }
}
