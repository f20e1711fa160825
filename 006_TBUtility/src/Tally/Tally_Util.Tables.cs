namespace TBUtility.Tally
{
    public partial class Tally_Util
    {
        /// <summary>
        /// Hands this part's nature-of-transaction tables to GSTUtility.Library.Sale and .Purchase,
        /// whose tables the mapping methods read, before the first of them runs.
        /// </summary>
        static Tally_Util()
        {
            GSTUtility.Library.Sale.Register(NoT_Sale(), NatureOfTransaction_Sale(), LedgerType_Sale());
            GSTUtility.Library.Purchase.Register(NoT_Purchase(), NatureOfTransaction_Purchase(), LedgerType_Purchase());
        }
    }
}
