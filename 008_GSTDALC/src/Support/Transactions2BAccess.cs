/*
 * Forwards the 2B transaction read for one assessee, premise, year and month to
 * GST_2BTransactions_DALC.Get2BTransData, passing the ReturnType and ReturnModule values and the
 * caller's exception slot through unchanged.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_2BTransactions_DALC.Get2BTransData, the query the facade reaches under this name.</summary>
    public static class Transactions2BAccess
    {
        public static DataSet GST_2BTRANSACTIONS_DALC_Get2BTransData(GST_2BTransactions_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int Monthid, GSTUtility.ReturnType obj_ReturnType, GSTUtility.ReturnModule obj_ReturnModule, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.Get2BTransData(AssesseeId, PremiseId, Fyear, Monthid, obj_ReturnType, obj_ReturnModule, ref webexception);
        }
    }
}
