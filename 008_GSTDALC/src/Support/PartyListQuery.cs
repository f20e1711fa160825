/*
 * Lets a caller that holds a ref WebtelException run a query whose error parameter is a ref
 * BrasatiaException.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>InwsupfromISD_DALC.GetDataPartylistQuarterly, the query the facade reaches under this name.</summary>
    public static class PartyListQuery
    {
        public static DataSet GetDataPartylistQuarterly(InwsupfromISD_DALC dalc, double AssesseeId, double PremiseId, string MonthId, int Fyear, ref WebtelException.WebtelException webexception)
        {
            // The caller's object is reused when it already is a BrasatiaException; otherwise a
            // new one is made.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GetDataPartylistQuarterly(AssesseeId, PremiseId, MonthId, Fyear, ref error);
            // The caller's reference is replaced, so a plain WebtelException that was passed in
            // comes back as the new BrasatiaException.
            webexception = error;
            return result;
        }
    }
}
