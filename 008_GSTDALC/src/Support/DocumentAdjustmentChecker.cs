/*
 * Asks the given data access whether a document number is adjusted, widening the caller's error
 * type for the call.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustment_DALC.GetDataGST_IsDocumentAdjusted, the call the facade reaches under this name.</summary>
    public static class DocumentAdjustmentChecker
    {
        public static DataSet IsDocumentAdjusted(GST_AdvanceAdjustment_DALC dalc, double Assesseeid, double PremiseId, string DocumentNo, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataGST_IsDocumentAdjusted(Assesseeid, PremiseId, DocumentNo, ref error);
            // If the call left behind an object that is not a BrasatiaException, the caller's
            // reference is kept as it was.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
