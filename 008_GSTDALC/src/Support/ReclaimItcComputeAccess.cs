/*
 * Passes a reclaim ITC reverse-compute request straight to the caller's data-layer object, sharing
 * the error holder by reference.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_ReclaimITCReverseCompute_DALC.GetReclaimITCReverseCompute, the query the facade reaches under this name.</summary>
    public static class ReclaimItcComputeAccess
    {
        public static DataSet GST_ReclaimITCReverseCompute_DALC_GetReclaimITCReverseCompute(GST_ReclaimITCReverseCompute_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int Monthid, ref BrasatiaException.BrasatiaException webexception)
        {
            // A null dalc throws NullReferenceException here.
            return dalc.GetReclaimITCReverseCompute(AssesseeId, PremiseId, Fyear, Monthid, ref webexception);
        }
    }
}
