/*
 * Fetches a month's GSTR-8 data from a GST_GSTR8_DALC, adapting the caller's WebtelException
 * reference to the BrasatiaException the DALC needs.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_GSTR8_DALC.GetCurrentMonthData, the query the facade reaches under this name.</summary>
    public static class Gstr8Query
    {
        public static DataSet GetCurrentMonthData(GST_GSTR8_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // Null or a non-Brasatia exception gets a fresh object; a BrasatiaException is shared.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            // The DALC's exception replaces the caller's reference.
            webexception = error;
            return result;
        }
    }
}
