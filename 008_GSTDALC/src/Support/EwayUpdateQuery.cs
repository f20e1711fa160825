/*
 * Runs the e-way list query on the given GST_EwayOutwardSupply_DALC. The caller's WebtelException
 * reference is converted to the BrasatiaException type the DALC call needs.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_EwayOutwardSupply_DALC.GetDataEwaylist, the query the facade reaches under this name.</summary>
    public static class EwayUpdateQuery
    {
        public static DataSet GetDataEwaylist(GST_EwayOutwardSupply_DALC dalc, long AssesseeId, long PremiseId, int Fyear, int MonthId, ref WebtelException.WebtelException webexception)
        {
            // The caller's object is reused only when it is already a BrasatiaException. Otherwise
            // a fresh one is created and handed back through webexception after the call.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataEwaylist(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            webexception = error;
            return result;
        }
    }
}
