/*
 * Fetches quarterly ITC adjustment data from a GST_AdjustmentOfITC_DALC. The quarter is named by a
 * string month id.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_AdjustmentOfITC_DALC.GetDataQuarterly, the query the facade reaches under this name.</summary>
    public static class ItcAdjustmentQuery
    {
        public static DataSet GetDataQuarterly(GST_AdjustmentOfITC_DALC dalc, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            // The DALC takes only a BrasatiaException, so one passed in is reused and null or any
            // other type is replaced by a new one.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            // Written back every time.
            webexception = error;
            return result;
        }
    }
}
