/*
 * Runs the monthly e-way query on a caller-supplied GST_EwayOutwardSupply_DALC. It adapts the
 * caller's WebtelException reference to the BrasatiaException that the DALC takes.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_EwayOutwardSupply_DALC.GetDataEwayMonthly, the query the facade reaches under this name.</summary>
    public static class EwayMonthlyQuery
    {
        public static DataSet GetDataEwayMonthly(GST_EwayOutwardSupply_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // If the error object is null or is not a BrasatiaException, a new one is made here.
            // The caller then receives that new object back through webexception.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataEwayMonthly(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            webexception = error;
            return result;
        }
    }
}
