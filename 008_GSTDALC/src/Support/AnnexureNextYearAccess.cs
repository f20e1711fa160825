/*
 * Forwards the next-year query for an assessee's premise to GST_Annexure_DALC. It uses the same
 * arguments and by-ref error object as the current-year form.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_Annexure_DALC.GetGSTR98ADataNextYear, the query the facade reaches under this name.</summary>
    public static class AnnexureNextYearAccess
    {
        public static DataSet GST_Annexure_DALC_GetGSTR98ADataNextYear(GST_Annexure_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetGSTR98ADataNextYear(AssesseeId, PremiseId, Fyear, ref webexception);
        }
    }
}
