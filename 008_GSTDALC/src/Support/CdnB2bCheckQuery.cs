/*
 * Passes one period's check query to the given data-access object and bridges the two error-object
 * types.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>InwsupfromISD_DALC.CHECKDATACDNB2B2B, the query the facade reaches under this name.</summary>
    public static class CdnB2bCheckQuery
    {
        public static DataSet CHECKDATACDNB2B2B(InwsupfromISD_DALC dalc, long AssesseeId, long PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception)
        {
            // Null, or any WebtelException that is not a BrasatiaException, becomes a fresh
            // BrasatiaException.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.CHECKDATACDNB2B2B(AssesseeId, PremiseId, Fyear, MonthId, ref error);
            // Whatever the query recorded replaces the caller's reference.
            webexception = error;
            return result;
        }
    }
}
