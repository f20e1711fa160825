/*
 * Fetches the quarterly ISD credit list from a GST_ISDCredit_DALC, passing the WebtelException
 * reference and ReturnApplicable straight through without any BrasatiaException conversion.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST_ISDCredit_DALC.GetGSTRISDListQuarterly, the query the facade reaches under this name.</summary>
    public static class IsdCreditQuery
    {
        public static DataSet GetGSTRISDListQuarterly(GST_ISDCredit_DALC dalc, double AssesseeId, double PremiseId, int Fyear, string MonthId, ref WebtelException.WebtelException webexception, int ReturnApplicable) { return dalc.GetGSTRISDListQuarterly(AssesseeId, PremiseId, Fyear, MonthId, ref webexception, ReturnApplicable); }
    }
}
