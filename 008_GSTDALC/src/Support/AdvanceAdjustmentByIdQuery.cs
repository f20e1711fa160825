/*
 * Forwards one advance-adjustment lookup to GST_AdvanceAdjustmentR2_DALC. The error object goes by
 * ref, so any object the DALC assigns to it reaches the caller.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustmentR2_DALC.GetDatagst_advanceadjustmentById, the call the facade reaches under this name.</summary>
    public static class AdvanceAdjustmentByIdQuery
    {
        public static DataSet GetDatagst_advanceadjustmentById(GST_AdvanceAdjustmentR2_DALC dalc, double Id, int Fyear, int MonthId, double Assesseeid, double PremiseId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDatagst_advanceadjustmentById(Id, Fyear, MonthId, Assesseeid, PremiseId, ref webexception);
        }
    }
}
