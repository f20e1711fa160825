/*
 * Fetches the monthly 2B invoice comparison from a caller-supplied PurchageRegisterMaster2B_DALC.
 * It keeps the DALC's argument order, including the two Carry2B flags placed after the error
 * reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2BInvoiceListMonthlyComparision, the query the facade reaches under this name.</summary>
    public static class Gstr2BComparisonQuery
    {
        public static DataSet Get2BInvoiceListMonthlyComparision(PurchageRegisterMaster2B_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int Carry2BData, int Carry2BDate)
        {
            // A null error, or one that is not a BrasatiaException, is swapped for a new object.
            // The caller receives that object back after the call.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.Get2BInvoiceListMonthlyComparision(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref error, Carry2BData, Carry2BDate);
            webexception = error;
            return result;
        }
    }
}
