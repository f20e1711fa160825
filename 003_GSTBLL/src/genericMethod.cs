using GSTEntity;

namespace GSTBLL
{
    /// <summary>Hands the report and e-way business classes a new, empty entity for their form after a row is queued.</summary>
    public static class genericMethod
    {
        public static object GetgetExceptionReports() { return new Gst_ExceptionsReport(); }
        public static object GetGSTExpenseWiseReports() { return new Gst_ExpensiveWiseReport(); }
        public static object GetGGSTInvoiceStaging() { return new ewb_GenerateEwaybill(); }
    }
}
