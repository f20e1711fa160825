/*
 * Forwards the monthly 2B DrCr comparison to the given PurchageRegisterMaster2B_DALC. Unlike the
 * invoice comparison, the WebtelException reference goes to the DALC as it is, with no wrapping.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster2B_DALC.Get2BDrCrListMonthlyComparision, the query the facade reaches under this name.</summary>
    public static class Gstr2BDrCrComparisonQuery
    {
        public static DataSet Get2BDrCrListMonthlyComparision(PurchageRegisterMaster2B_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, int IsISD, ref WebtelException.WebtelException webexception, int Carry2BData, int Carry2BDate) { return dalc.Get2BDrCrListMonthlyComparision(AssesseeId, PremiseId, Fyear, MonthId, IsISD, ref webexception, Carry2BData, Carry2BDate); }
    }
}
