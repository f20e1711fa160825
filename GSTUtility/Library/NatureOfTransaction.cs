namespace GSTUtility.Library
{
    /// <summary>The purchase nature-of-transaction names, under the name the purchase mapping reads them.</summary>
    public static class NatureOfTransaction
    {
        /// <summary>Purchase nature of transaction to its name (the table registered in Purchase).</summary>
        public static System.Collections.Hashtable get_NatureOfTransaction()
        {
            return Purchase.get_NatureOfTransaction();
        }
    }
}
