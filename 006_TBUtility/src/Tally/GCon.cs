namespace TBUtility.Tally
{
    /// <summary>The installation kind of the host program ("RetailWeb" for the retail web edition); the host program sets it, "" otherwise.</summary>
    public static class GCon
    {
        public static string install = "";
    }
}
