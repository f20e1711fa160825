/*
 * Passes one party's monthly sale register request to the caller's GST_AdvanceAdjustmentR2_DALC.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustmentR2_DALC.GetDataGST_SaleRegister, the call the facade reaches under this name.</summary>
    public static class SaleRegisterQuery
    {
        public static DataSet GetDataSaleRegister(GST_AdvanceAdjustmentR2_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, ref BrasatiaException.BrasatiaException webexception)
        {
            // The arguments keep the order Fyear, MonthId, assessee, premise, party, which is the
            // order the data layer takes them in.
            return dalc.GetDataGST_SaleRegister(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, ref webexception);
        }
    }
}
