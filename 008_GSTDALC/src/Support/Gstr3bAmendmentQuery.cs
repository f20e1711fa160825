/*
 * Runs an InwsupfromISD_DALC's quarterly GSTR-3B amendment query for a caller that holds a
 * WebtelException reference, converting it to the BrasatiaException the DALC takes and back.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>InwsupfromISD_DALC.GSTR3BAmmendment_DALC_Quarterly, the query the facade reaches under this name.</summary>
    public static class Gstr3bAmendmentQuery
    {
        public static DataSet GSTR3BAmmendment_DALC_Quarterly(InwsupfromISD_DALC dalc, int Fyear, string Month, string ProcName, double AssesseeId, double PremiseId, string PremiseStateCode, ref WebtelException.WebtelException webexception)
        {
            // An existing BrasatiaException is reused; null or any other WebtelException yields a
            // new one.
            BrasatiaException.BrasatiaException error = webexception as BrasatiaException.BrasatiaException ?? new BrasatiaException.BrasatiaException();
            DataSet result = dalc.GSTR3BAmmendment_DALC_Quarterly(Fyear, Month, ProcName, AssesseeId, PremiseId, PremiseStateCode, ref error);
            // Written back every time, so a caller that passed a plain WebtelException or null now
            // holds the DALC's BrasatiaException.
            webexception = error;
            return result;
        }
    }
}
