/*
 * DeleteAdjustmentById takes the base WebtelException by ref, so the caller's BrasatiaException
 * goes through a local of the base type.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdvanceAdjustment_DALC.DeleteAdjustmentById, the call the facade reaches under this name.</summary>
    public static class AdvanceAdjustmentDeleter
    {
        public static bool DeletebyId(GST_AdvanceAdjustment_DALC dalc, long AdjustId, ref BrasatiaException.BrasatiaException webexception)
        {
            WebtelException.WebtelException error = webexception ?? new BrasatiaException.BrasatiaException();
            bool result = dalc.DeleteAdjustmentById(AdjustId, ref error);
            // The object is copied back only while it is still a BrasatiaException, so a null
            // input comes back as the object created above.
            webexception = error as BrasatiaException.BrasatiaException ?? webexception;
            return result;
        }
    }
}
