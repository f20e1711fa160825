/*
 * Forwards the month's advance-adjustment list to GST_AdvanceAdjustmentR2_DALC. The error object
 * goes by ref, so whatever the DALC assigns to it reaches the caller.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustmentR2_DALC.GetDataGST_AdvanceAdjustmentList, the call the facade reaches under this name.</summary>
    public static class AdvanceAdjustmentListQuery
    {
        public static DataSet GetDataGST_AdvanceAdjustmentList(GST_AdvanceAdjustmentR2_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGST_AdvanceAdjustmentList(Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
    }
}
