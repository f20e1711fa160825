/*
 * Forwards the current-month data read to the given purchase-register data-access object.
 */
using System.Data;
using GSTDALC;

namespace Support
{
    /// <summary>GST2PurchageRegisterMaster_DALC.GetCurrentMonthData, the call the facade reaches under this name.</summary>
    public static class CurrentMonthDataQuery
    {
        /// <summary>
        /// The period is the Fyear and MonthId passed in; nothing here reads the clock.
        /// </summary>
        public static DataSet GSTR2GetCurrentMonthData(GST2PurchageRegisterMaster_DALC dalc, double AssesseeId, double PremiseId, int Fyear, int MonthId, ref BrasatiaException.BrasatiaException webexception)
        {
            return dalc.GetCurrentMonthData(AssesseeId, PremiseId, Fyear, MonthId, ref webexception);
        }
    }
}
