/*
 * Reads the year's GSTR-2A IMPG/SEZ data from a caller-supplied PurchageRegisterMaster_DALC. It
 * adapts the WebtelException reference to the BrasatiaException that this DALC expects.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>PurchageRegisterMaster_DALC.GetGSTR2ADataAnnualyIMPGSEZ, the query the facade reaches under this name.</summary>
    public static class Gstr2AAnnualQuery
    {
        public static DataSet GetGSTR2ADataAnnualyIMPGSEZ(PurchageRegisterMaster_DALC dalc, long AssesseeId, long PremiseId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // A null or differently typed error object gives way to a fresh one. The caller then
            // sees that fresh object through webexception.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetGSTR2ADataAnnualyIMPGSEZ(AssesseeId, PremiseId, Fyear, ref error);
            webexception = error;
            return result;
        }
    }
}
