/*
 * Forwards a premise's monthly advance-tax list to GST_AdvanceTaxR2_DALC.GetAdvancelist, passing
 * assessee, premise, year and month in the caller's order.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceTaxR2_DALC.GetAdvancelist, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxListQuery
    {
        public static DataSet GetAdvanceTaxR2List(GST_AdvanceTaxR2_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetAdvancelist(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
