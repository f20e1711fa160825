/*
 * Forwards to GST_AdvanceAdjustment_DALC.GetAdvanceTaxSaleProc with masterType unchanged. The
 * error object goes through a base-typed local because the DALC takes a WebtelException by ref.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustment_DALC.GetAdvanceTaxSaleProc, the call the facade reaches under this name.</summary>
    public static class AdvanceTaxSaleQuery
    {
        public static DataSet GetAdvanceTaxSaleProc(GST_AdvanceAdjustment_DALC dalc, long Assesseeid, long PremiseId, int Fyear, int MonthId, int masterType, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetAdvanceTaxSaleProc(Assesseeid, PremiseId, Fyear, MonthId, masterType, ref error);
            // The object is copied back only while it is still a BrasatiaException, so a null
            // input returns as the object created above.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
