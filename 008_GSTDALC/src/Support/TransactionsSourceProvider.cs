using GSTDALC;

namespace Support
{
    /// <summary>A new GST_2BTransactions_DALC on the caller's application object (its company database).</summary>
    public static class TransactionsSourceProvider
    {
        public static GST_2BTransactions_DALC GetDALClass(GSTApplicatationClass app) { return new GST_2BTransactions_DALC(app); }
    }
}
