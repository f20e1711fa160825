/*
 * Runs a purchase-register query filtered by parties on a caller-supplied
 * GST_AdvanceAdjustmentR2_DALC; PartyIdList is passed as one string without being parsed here, and
 * FormType is passed as given.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustmentR2_DALC.GetDataGST_PurchaseRegisterByPartyList, the call the facade reaches under this name.</summary>
    public static class PurchasePartyListQuery
    {
        public static DataSet GetDataPurchaseRegisterByPartyList(GST_AdvanceAdjustmentR2_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, string PartyIdList, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetDataGST_PurchaseRegisterByPartyList(Fyear, MonthId, Assesseeid, PremiseId, PartyIdList, FormType, ref webexception);
        }
    }
}
