/*
 * GST_AdvanceAdjustment_DALC takes a WebtelException by ref, so the caller's BrasatiaException is
 * passed through a base-typed local.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustment_DALC.GetDataGST_AdvanceTaxAdjustment, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxAdjustmentQuery
    {
        public static DataSet GetDataAdvanceTaxAdjustment(GST_AdvanceAdjustment_DALC dalc, int Fyear, int MonthId, double Assesseeid, double PremiseId, double PartyMasterId, int FormType, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null error object is replaced with a new one, so the DALC always receives an
            // instance.
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataGST_AdvanceTaxAdjustment(Fyear, MonthId, Assesseeid, PremiseId, PartyMasterId, FormType, ref error);
            // If the DALC left some other WebtelException type, the caller keeps its original
            // reference.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
