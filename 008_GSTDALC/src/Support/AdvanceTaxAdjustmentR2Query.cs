/*
 * Forwards the same adjustment query to the R2 DALC. That method takes no FormType and accepts the
 * BrasatiaException by ref directly, so no conversion step is needed.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustmentR2_DALC.GetDataGST_AdvanceTaxAdjustment, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxAdjustmentR2Query
    {
        public static DataSet GetDataAdvanceTaxAdjustment(GST_AdvanceAdjustmentR2_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGST_AdvanceTaxAdjustment(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, ref webexception);
        }
    }
}
