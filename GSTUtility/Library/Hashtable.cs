namespace GSTUtility.Library
{
    /// <summary>Hashtable helpers used by the Tally mapping tables.</summary>
    public static class Hashtable
    {
        /// <summary>A new, empty table on every read.</summary>
        public static System.Collections.Hashtable InitHash
        {
            get { return new System.Collections.Hashtable(); }
        }
    }
}
