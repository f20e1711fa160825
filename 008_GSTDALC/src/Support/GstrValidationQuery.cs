/*
 * Fetches quarterly GSTR-3B validation data from a PurchageRegisterMaster_DALC. The quarter is
 * named by a string month id with the state code.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetGSTR3BValidationDataQuarterly, the query the facade reaches under this name.</summary>
    public static class GstrValidationQuery
    {
        public static DataSet GetGSTR3BValidationDataQuarterly(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, string MonthId, string StateCode, ref WebtelException.WebtelException webexception)
        {
            // The DALC takes only a BrasatiaException, so an existing one is reused and null or
            // any other type is replaced by a new one.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetGSTR3BValidationDataQuarterly(AssesseeId, PremiseId, Fyear, MonthId, StateCode, ref error);
            // The adapted exception always replaces the caller's reference.
            webexception = error;
            return result;
        }
    }
}
